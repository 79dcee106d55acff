<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmEnderecoCEP
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEnderecoCEP))
        Me.LinkVideo = New System.Windows.Forms.LinkLabel()
        Me.cmdHELP = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.txtCEP = New System.Windows.Forms.TextBox()
        Me.lblCEP = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.cmdBairro = New System.Windows.Forms.Button()
        Me.cmdCidade = New System.Windows.Forms.Button()
        Me.txtUF = New System.Windows.Forms.TextBox()
        Me.lblUF = New System.Windows.Forms.Label()
        Me.lblBairro1 = New System.Windows.Forms.Label()
        Me.lblBairro = New System.Windows.Forms.Label()
        Me.lblCidade1 = New System.Windows.Forms.Label()
        Me.lblCidade = New System.Windows.Forms.Label()
        Me.txtComplemento = New System.Windows.Forms.TextBox()
        Me.lblComplemento = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.txtEndereco = New System.Windows.Forms.TextBox()
        Me.lblEndereco = New System.Windows.Forms.Label()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.txtDDD = New System.Windows.Forms.TextBox()
        Me.lblDDD = New System.Windows.Forms.Label()
        Me.txtFoneCEL = New System.Windows.Forms.TextBox()
        Me.lblFoneCEL = New System.Windows.Forms.Label()
        Me.txtFoneFixo = New System.Windows.Forms.TextBox()
        Me.lblFoneFixo = New System.Windows.Forms.Label()
        Me.lblNome1 = New System.Windows.Forms.Label()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.txteMail = New System.Windows.Forms.TextBox()
        Me.lbleMail = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbForm.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkVideo
        '
        Me.LinkVideo.Location = New System.Drawing.Point(702, 103)
        Me.LinkVideo.Name = "LinkVideo"
        Me.LinkVideo.Size = New System.Drawing.Size(165, 13)
        Me.LinkVideo.TabIndex = 131
        Me.LinkVideo.TabStop = True
        Me.LinkVideo.Text = "https://vimeo.com/81351984"
        Me.LinkVideo.Visible = False
        '
        'cmdHELP
        '
        Me.cmdHELP.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdHELP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHELP.Image = CType(resources.GetObject("cmdHELP.Image"), System.Drawing.Image)
        Me.cmdHELP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHELP.Location = New System.Drawing.Point(705, 37)
        Me.cmdHELP.Name = "cmdHELP"
        Me.cmdHELP.Size = New System.Drawing.Size(165, 50)
        Me.cmdHELP.TabIndex = 130
        Me.cmdHELP.Text = "Duvidas?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Assista " &
    "ao Vídeo"
        Me.cmdHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHELP.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.txtCEP)
        Me.gbForm.Controls.Add(Me.lblCEP)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.gb2)
        Me.gbForm.Controls.Add(Me.lblNome1)
        Me.gbForm.Controls.Add(Me.gb3)
        Me.gbForm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(70, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(597, 399)
        Me.gbForm.TabIndex = 129
        Me.gbForm.TabStop = False
        '
        'txtCEP
        '
        Me.txtCEP.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCEP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCEP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCEP.Location = New System.Drawing.Point(119, 16)
        Me.txtCEP.MaxLength = 8
        Me.txtCEP.Name = "txtCEP"
        Me.txtCEP.Size = New System.Drawing.Size(89, 21)
        Me.txtCEP.TabIndex = 102
        Me.txtCEP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCEP
        '
        Me.lblCEP.Location = New System.Drawing.Point(27, 17)
        Me.lblCEP.Name = "lblCEP"
        Me.lblCEP.Size = New System.Drawing.Size(86, 18)
        Me.lblCEP.TabIndex = 103
        Me.lblCEP.Text = "CEP"
        Me.lblCEP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.cmdBairro)
        Me.gb1.Controls.Add(Me.cmdCidade)
        Me.gb1.Controls.Add(Me.txtUF)
        Me.gb1.Controls.Add(Me.lblUF)
        Me.gb1.Controls.Add(Me.lblBairro1)
        Me.gb1.Controls.Add(Me.lblBairro)
        Me.gb1.Controls.Add(Me.lblCidade1)
        Me.gb1.Controls.Add(Me.lblCidade)
        Me.gb1.Controls.Add(Me.txtComplemento)
        Me.gb1.Controls.Add(Me.lblComplemento)
        Me.gb1.Controls.Add(Me.txtNumero)
        Me.gb1.Controls.Add(Me.lblNumero)
        Me.gb1.Controls.Add(Me.txtEndereco)
        Me.gb1.Controls.Add(Me.lblEndereco)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(21, 80)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(551, 168)
        Me.gb1.TabIndex = 0
        Me.gb1.TabStop = False
        '
        'cmdBairro
        '
        Me.cmdBairro.Location = New System.Drawing.Point(443, 134)
        Me.cmdBairro.Name = "cmdBairro"
        Me.cmdBairro.Size = New System.Drawing.Size(89, 22)
        Me.cmdBairro.TabIndex = 19
        Me.cmdBairro.TabStop = False
        Me.cmdBairro.Text = "Novo Bairro"
        Me.cmdBairro.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBairro.UseVisualStyleBackColor = True
        '
        'cmdCidade
        '
        Me.cmdCidade.Location = New System.Drawing.Point(443, 109)
        Me.cmdCidade.Name = "cmdCidade"
        Me.cmdCidade.Size = New System.Drawing.Size(89, 22)
        Me.cmdCidade.TabIndex = 18
        Me.cmdCidade.TabStop = False
        Me.cmdCidade.Text = "Nova Cidade"
        Me.cmdCidade.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCidade.UseVisualStyleBackColor = True
        '
        'txtUF
        '
        Me.txtUF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtUF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUF.Location = New System.Drawing.Point(293, 82)
        Me.txtUF.MaxLength = 2
        Me.txtUF.Name = "txtUF"
        Me.txtUF.Size = New System.Drawing.Size(36, 21)
        Me.txtUF.TabIndex = 4
        Me.txtUF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUF
        '
        Me.lblUF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUF.Location = New System.Drawing.Point(205, 82)
        Me.lblUF.Name = "lblUF"
        Me.lblUF.Size = New System.Drawing.Size(86, 18)
        Me.lblUF.TabIndex = 17
        Me.lblUF.Text = "Estado "
        Me.lblUF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBairro1
        '
        Me.lblBairro1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBairro1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBairro1.Location = New System.Drawing.Point(110, 138)
        Me.lblBairro1.Name = "lblBairro1"
        Me.lblBairro1.Size = New System.Drawing.Size(327, 18)
        Me.lblBairro1.TabIndex = 5
        Me.lblBairro1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBairro
        '
        Me.lblBairro.Location = New System.Drawing.Point(18, 138)
        Me.lblBairro.Name = "lblBairro"
        Me.lblBairro.Size = New System.Drawing.Size(46, 18)
        Me.lblBairro.TabIndex = 16
        Me.lblBairro.Text = "Bairro"
        Me.lblBairro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCidade1
        '
        Me.lblCidade1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCidade1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCidade1.Location = New System.Drawing.Point(110, 109)
        Me.lblCidade1.Name = "lblCidade1"
        Me.lblCidade1.Size = New System.Drawing.Size(327, 18)
        Me.lblCidade1.TabIndex = 4
        Me.lblCidade1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCidade
        '
        Me.lblCidade.Location = New System.Drawing.Point(18, 109)
        Me.lblCidade.Name = "lblCidade"
        Me.lblCidade.Size = New System.Drawing.Size(86, 18)
        Me.lblCidade.TabIndex = 15
        Me.lblCidade.Text = "Cidade"
        Me.lblCidade.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComplemento
        '
        Me.txtComplemento.BackColor = System.Drawing.Color.Gainsboro
        Me.txtComplemento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtComplemento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplemento.Location = New System.Drawing.Point(293, 56)
        Me.txtComplemento.MaxLength = 20
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Size = New System.Drawing.Size(176, 21)
        Me.txtComplemento.TabIndex = 2
        '
        'lblComplemento
        '
        Me.lblComplemento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplemento.Location = New System.Drawing.Point(200, 55)
        Me.lblComplemento.Name = "lblComplemento"
        Me.lblComplemento.Size = New System.Drawing.Size(88, 18)
        Me.lblComplemento.TabIndex = 13
        Me.lblComplemento.Text = "Complemento"
        Me.lblComplemento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumero
        '
        Me.txtNumero.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNumero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNumero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumero.Location = New System.Drawing.Point(110, 56)
        Me.txtNumero.MaxLength = 6
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(89, 21)
        Me.txtNumero.TabIndex = 1
        Me.txtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNumero
        '
        Me.lblNumero.Location = New System.Drawing.Point(18, 55)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(86, 18)
        Me.lblNumero.TabIndex = 12
        Me.lblNumero.Text = "Número"
        Me.lblNumero.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEndereco
        '
        Me.txtEndereco.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEndereco.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndereco.Location = New System.Drawing.Point(110, 30)
        Me.txtEndereco.MaxLength = 40
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Size = New System.Drawing.Size(359, 21)
        Me.txtEndereco.TabIndex = 0
        '
        'lblEndereco
        '
        Me.lblEndereco.Location = New System.Drawing.Point(18, 29)
        Me.lblEndereco.Name = "lblEndereco"
        Me.lblEndereco.Size = New System.Drawing.Size(86, 18)
        Me.lblEndereco.TabIndex = 11
        Me.lblEndereco.Text = "Rua, Avenida"
        Me.lblEndereco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.txtDDD)
        Me.gb2.Controls.Add(Me.lblDDD)
        Me.gb2.Controls.Add(Me.txtFoneCEL)
        Me.gb2.Controls.Add(Me.lblFoneCEL)
        Me.gb2.Controls.Add(Me.txtFoneFixo)
        Me.gb2.Controls.Add(Me.lblFoneFixo)
        Me.gb2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2.Location = New System.Drawing.Point(21, 255)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(551, 62)
        Me.gb2.TabIndex = 1
        Me.gb2.TabStop = False
        Me.gb2.Text = "Telefones"
        '
        'txtDDD
        '
        Me.txtDDD.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDDD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDDD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDDD.Location = New System.Drawing.Point(45, 24)
        Me.txtDDD.MaxLength = 2
        Me.txtDDD.Name = "txtDDD"
        Me.txtDDD.Size = New System.Drawing.Size(40, 21)
        Me.txtDDD.TabIndex = 5
        Me.txtDDD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDDD
        '
        Me.lblDDD.Location = New System.Drawing.Point(6, 26)
        Me.lblDDD.Name = "lblDDD"
        Me.lblDDD.Size = New System.Drawing.Size(36, 18)
        Me.lblDDD.TabIndex = 19
        Me.lblDDD.Text = "DDD"
        Me.lblDDD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFoneCEL
        '
        Me.txtFoneCEL.BackColor = System.Drawing.Color.Gainsboro
        Me.txtFoneCEL.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFoneCEL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFoneCEL.Location = New System.Drawing.Point(380, 26)
        Me.txtFoneCEL.MaxLength = 9
        Me.txtFoneCEL.Name = "txtFoneCEL"
        Me.txtFoneCEL.Size = New System.Drawing.Size(89, 21)
        Me.txtFoneCEL.TabIndex = 7
        Me.txtFoneCEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFoneCEL
        '
        Me.lblFoneCEL.Location = New System.Drawing.Point(328, 26)
        Me.lblFoneCEL.Name = "lblFoneCEL"
        Me.lblFoneCEL.Size = New System.Drawing.Size(48, 18)
        Me.lblFoneCEL.TabIndex = 17
        Me.lblFoneCEL.Text = "Celular     "
        Me.lblFoneCEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFoneFixo
        '
        Me.txtFoneFixo.BackColor = System.Drawing.Color.Gainsboro
        Me.txtFoneFixo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFoneFixo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFoneFixo.Location = New System.Drawing.Point(198, 26)
        Me.txtFoneFixo.MaxLength = 8
        Me.txtFoneFixo.Name = "txtFoneFixo"
        Me.txtFoneFixo.Size = New System.Drawing.Size(89, 21)
        Me.txtFoneFixo.TabIndex = 6
        Me.txtFoneFixo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFoneFixo
        '
        Me.lblFoneFixo.Location = New System.Drawing.Point(103, 26)
        Me.lblFoneFixo.Name = "lblFoneFixo"
        Me.lblFoneFixo.Size = New System.Drawing.Size(93, 18)
        Me.lblFoneFixo.TabIndex = 15
        Me.lblFoneFixo.Text = "Telefone FIXO"
        Me.lblFoneFixo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNome1
        '
        Me.lblNome1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNome1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNome1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome1.Location = New System.Drawing.Point(21, 46)
        Me.lblNome1.Name = "lblNome1"
        Me.lblNome1.Size = New System.Drawing.Size(551, 20)
        Me.lblNome1.TabIndex = 101
        Me.lblNome1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.txteMail)
        Me.gb3.Controls.Add(Me.lbleMail)
        Me.gb3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb3.Location = New System.Drawing.Point(21, 333)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(551, 59)
        Me.gb3.TabIndex = 2
        Me.gb3.TabStop = False
        Me.gb3.Text = "Endereço Eletronico"
        '
        'txteMail
        '
        Me.txteMail.BackColor = System.Drawing.Color.Gainsboro
        Me.txteMail.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txteMail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteMail.Location = New System.Drawing.Point(73, 26)
        Me.txteMail.MaxLength = 100
        Me.txteMail.Name = "txteMail"
        Me.txteMail.Size = New System.Drawing.Size(412, 21)
        Me.txteMail.TabIndex = 8
        '
        'lbleMail
        '
        Me.lbleMail.Location = New System.Drawing.Point(18, 26)
        Me.lbleMail.Name = "lbleMail"
        Me.lbleMail.Size = New System.Drawing.Size(86, 18)
        Me.lbleMail.TabIndex = 17
        Me.lbleMail.Text = "e-mail"
        Me.lbleMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(70, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(597, 70)
        Me.gbBarra.TabIndex = 128
        Me.gbBarra.TabStop = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = My.Resources.Resources.DISK04
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(452, 16)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 8
        Me.cmdGravar.Text = "  &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(302, 16)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 10
        Me.cmdVoltarcomTeste.Text = "   &OK"
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(21, 16)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 9
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'FrmEnderecoCEP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.LinkVideo)
        Me.Controls.Add(Me.cmdHELP)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEnderecoCEP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Cadastro de Endereços"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gb3.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LinkVideo As LinkLabel
    Friend WithEvents cmdHELP As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents gb1 As GroupBox
    Friend WithEvents cmdBairro As Button
    Friend WithEvents cmdCidade As Button
    Friend WithEvents txtUF As TextBox
    Friend WithEvents lblUF As Label
    Friend WithEvents lblBairro1 As Label
    Friend WithEvents lblBairro As Label
    Friend WithEvents lblCidade1 As Label
    Friend WithEvents lblCidade As Label
    Friend WithEvents txtComplemento As TextBox
    Friend WithEvents lblComplemento As Label
    Friend WithEvents txtNumero As TextBox
    Friend WithEvents lblNumero As Label
    Friend WithEvents txtEndereco As TextBox
    Friend WithEvents lblEndereco As Label
    Friend WithEvents gb2 As GroupBox
    Friend WithEvents txtDDD As TextBox
    Friend WithEvents lblDDD As Label
    Friend WithEvents txtFoneCEL As TextBox
    Friend WithEvents lblFoneCEL As Label
    Friend WithEvents txtFoneFixo As TextBox
    Friend WithEvents lblFoneFixo As Label
    Friend WithEvents lblNome1 As Label
    Friend WithEvents gb3 As GroupBox
    Friend WithEvents txteMail As TextBox
    Friend WithEvents lbleMail As Label
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdGravar As Button
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents txtCEP As TextBox
    Friend WithEvents lblCEP As Label
End Class
