<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEstagio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEstagio))
        Me.lblNome1 = New System.Windows.Forms.Label()
        Me.chkNat_Obriga = New System.Windows.Forms.CheckBox()
        Me.chkNat_NAO = New System.Windows.Forms.CheckBox()
        Me.gb_Natureza = New System.Windows.Forms.GroupBox()
        Me.gb_Nivel = New System.Windows.Forms.GroupBox()
        Me.chkNivel_MaeSocial = New System.Windows.Forms.CheckBox()
        Me.chkNivel_Especial = New System.Windows.Forms.CheckBox()
        Me.chkNivel_Superior = New System.Windows.Forms.CheckBox()
        Me.chkNivel_Forma = New System.Windows.Forms.CheckBox()
        Me.chkNivel_Funda = New System.Windows.Forms.CheckBox()
        Me.chkNivel_Medio = New System.Windows.Forms.CheckBox()
        Me.txtDataTermino = New System.Windows.Forms.TextBox()
        Me.lblDataTermino = New System.Windows.Forms.Label()
        Me.txtEnsino_CNPJ = New System.Windows.Forms.TextBox()
        Me.lblEnsino_CNPJ = New System.Windows.Forms.Label()
        Me.txtEnsino_RazaoSocial = New System.Windows.Forms.TextBox()
        Me.lblEnsino_RazaoSocial = New System.Windows.Forms.Label()
        Me.gb_Ensino = New System.Windows.Forms.GroupBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gb_Natureza.SuspendLayout()
        Me.gb_Nivel.SuspendLayout()
        Me.gb_Ensino.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNome1
        '
        Me.lblNome1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNome1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNome1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome1.Location = New System.Drawing.Point(76, 35)
        Me.lblNome1.Name = "lblNome1"
        Me.lblNome1.Size = New System.Drawing.Size(872, 20)
        Me.lblNome1.TabIndex = 102
        Me.lblNome1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkNat_Obriga
        '
        Me.chkNat_Obriga.AutoSize = True
        Me.chkNat_Obriga.Location = New System.Drawing.Point(6, 20)
        Me.chkNat_Obriga.Name = "chkNat_Obriga"
        Me.chkNat_Obriga.Size = New System.Drawing.Size(90, 17)
        Me.chkNat_Obriga.TabIndex = 104
        Me.chkNat_Obriga.Text = "O&brigatório"
        Me.chkNat_Obriga.UseVisualStyleBackColor = True
        '
        'chkNat_NAO
        '
        Me.chkNat_NAO.AutoSize = True
        Me.chkNat_NAO.Location = New System.Drawing.Point(6, 43)
        Me.chkNat_NAO.Name = "chkNat_NAO"
        Me.chkNat_NAO.Size = New System.Drawing.Size(51, 17)
        Me.chkNat_NAO.TabIndex = 105
        Me.chkNat_NAO.Text = "&NÃO"
        Me.chkNat_NAO.UseVisualStyleBackColor = True
        '
        'gb_Natureza
        '
        Me.gb_Natureza.Controls.Add(Me.chkNat_Obriga)
        Me.gb_Natureza.Controls.Add(Me.chkNat_NAO)
        Me.gb_Natureza.Location = New System.Drawing.Point(76, 157)
        Me.gb_Natureza.Name = "gb_Natureza"
        Me.gb_Natureza.Size = New System.Drawing.Size(102, 91)
        Me.gb_Natureza.TabIndex = 1
        Me.gb_Natureza.TabStop = False
        Me.gb_Natureza.Text = "Natureza"
        '
        'gb_Nivel
        '
        Me.gb_Nivel.Controls.Add(Me.chkNivel_MaeSocial)
        Me.gb_Nivel.Controls.Add(Me.chkNivel_Especial)
        Me.gb_Nivel.Controls.Add(Me.chkNivel_Superior)
        Me.gb_Nivel.Controls.Add(Me.chkNivel_Forma)
        Me.gb_Nivel.Controls.Add(Me.chkNivel_Funda)
        Me.gb_Nivel.Controls.Add(Me.chkNivel_Medio)
        Me.gb_Nivel.Location = New System.Drawing.Point(203, 104)
        Me.gb_Nivel.Name = "gb_Nivel"
        Me.gb_Nivel.Size = New System.Drawing.Size(192, 144)
        Me.gb_Nivel.TabIndex = 2
        Me.gb_Nivel.TabStop = False
        Me.gb_Nivel.Text = "Nível"
        '
        'chkNivel_MaeSocial
        '
        Me.chkNivel_MaeSocial.AutoSize = True
        Me.chkNivel_MaeSocial.Location = New System.Drawing.Point(6, 120)
        Me.chkNivel_MaeSocial.Name = "chkNivel_MaeSocial"
        Me.chkNivel_MaeSocial.Size = New System.Drawing.Size(103, 17)
        Me.chkNivel_MaeSocial.TabIndex = 109
        Me.chkNivel_MaeSocial.Text = "&9- Mãe Social"
        Me.chkNivel_MaeSocial.UseVisualStyleBackColor = True
        '
        'chkNivel_Especial
        '
        Me.chkNivel_Especial.AutoSize = True
        Me.chkNivel_Especial.Location = New System.Drawing.Point(6, 100)
        Me.chkNivel_Especial.Name = "chkNivel_Especial"
        Me.chkNivel_Especial.Size = New System.Drawing.Size(93, 17)
        Me.chkNivel_Especial.TabIndex = 108
        Me.chkNivel_Especial.Text = "&8- Especial;"
        Me.chkNivel_Especial.UseVisualStyleBackColor = True
        '
        'chkNivel_Superior
        '
        Me.chkNivel_Superior.AutoSize = True
        Me.chkNivel_Superior.Location = New System.Drawing.Point(6, 80)
        Me.chkNivel_Superior.Name = "chkNivel_Superior"
        Me.chkNivel_Superior.Size = New System.Drawing.Size(96, 17)
        Me.chkNivel_Superior.TabIndex = 107
        Me.chkNivel_Superior.Text = "&4- Superior;"
        Me.chkNivel_Superior.UseVisualStyleBackColor = True
        '
        'chkNivel_Forma
        '
        Me.chkNivel_Forma.AutoSize = True
        Me.chkNivel_Forma.Location = New System.Drawing.Point(6, 60)
        Me.chkNivel_Forma.Name = "chkNivel_Forma"
        Me.chkNivel_Forma.Size = New System.Drawing.Size(167, 17)
        Me.chkNivel_Forma.TabIndex = 106
        Me.chkNivel_Forma.Text = "&3- Formação Profissional"
        Me.chkNivel_Forma.UseVisualStyleBackColor = True
        '
        'chkNivel_Funda
        '
        Me.chkNivel_Funda.AutoSize = True
        Me.chkNivel_Funda.Location = New System.Drawing.Point(6, 20)
        Me.chkNivel_Funda.Name = "chkNivel_Funda"
        Me.chkNivel_Funda.Size = New System.Drawing.Size(120, 17)
        Me.chkNivel_Funda.TabIndex = 104
        Me.chkNivel_Funda.Text = "&1- Fundamental;"
        Me.chkNivel_Funda.UseVisualStyleBackColor = True
        '
        'chkNivel_Medio
        '
        Me.chkNivel_Medio.AutoSize = True
        Me.chkNivel_Medio.Location = New System.Drawing.Point(6, 40)
        Me.chkNivel_Medio.Name = "chkNivel_Medio"
        Me.chkNivel_Medio.Size = New System.Drawing.Size(80, 17)
        Me.chkNivel_Medio.TabIndex = 105
        Me.chkNivel_Medio.Text = "&2- Médio;"
        Me.chkNivel_Medio.UseVisualStyleBackColor = True
        '
        'txtDataTermino
        '
        Me.txtDataTermino.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataTermino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataTermino.Location = New System.Drawing.Point(76, 120)
        Me.txtDataTermino.MaxLength = 10
        Me.txtDataTermino.Name = "txtDataTermino"
        Me.txtDataTermino.Size = New System.Drawing.Size(96, 21)
        Me.txtDataTermino.TabIndex = 0
        Me.txtDataTermino.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataTermino
        '
        Me.lblDataTermino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataTermino.Location = New System.Drawing.Point(73, 102)
        Me.lblDataTermino.Name = "lblDataTermino"
        Me.lblDataTermino.Size = New System.Drawing.Size(94, 16)
        Me.lblDataTermino.TabIndex = 109
        Me.lblDataTermino.Text = "Data Término"
        Me.lblDataTermino.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEnsino_CNPJ
        '
        Me.txtEnsino_CNPJ.BackColor = System.Drawing.SystemColors.Control
        Me.txtEnsino_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnsino_CNPJ.Location = New System.Drawing.Point(18, 46)
        Me.txtEnsino_CNPJ.MaxLength = 14
        Me.txtEnsino_CNPJ.Name = "txtEnsino_CNPJ"
        Me.txtEnsino_CNPJ.Size = New System.Drawing.Size(149, 21)
        Me.txtEnsino_CNPJ.TabIndex = 3
        Me.txtEnsino_CNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEnsino_CNPJ
        '
        Me.lblEnsino_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnsino_CNPJ.Location = New System.Drawing.Point(18, 26)
        Me.lblEnsino_CNPJ.Name = "lblEnsino_CNPJ"
        Me.lblEnsino_CNPJ.Size = New System.Drawing.Size(149, 16)
        Me.lblEnsino_CNPJ.TabIndex = 111
        Me.lblEnsino_CNPJ.Text = "CNPJ Entidade Ensino"
        Me.lblEnsino_CNPJ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEnsino_RazaoSocial
        '
        Me.txtEnsino_RazaoSocial.BackColor = System.Drawing.SystemColors.Control
        Me.txtEnsino_RazaoSocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnsino_RazaoSocial.Location = New System.Drawing.Point(18, 90)
        Me.txtEnsino_RazaoSocial.MaxLength = 60
        Me.txtEnsino_RazaoSocial.Name = "txtEnsino_RazaoSocial"
        Me.txtEnsino_RazaoSocial.Size = New System.Drawing.Size(504, 21)
        Me.txtEnsino_RazaoSocial.TabIndex = 4
        '
        'lblEnsino_RazaoSocial
        '
        Me.lblEnsino_RazaoSocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnsino_RazaoSocial.Location = New System.Drawing.Point(18, 70)
        Me.lblEnsino_RazaoSocial.Name = "lblEnsino_RazaoSocial"
        Me.lblEnsino_RazaoSocial.Size = New System.Drawing.Size(231, 16)
        Me.lblEnsino_RazaoSocial.TabIndex = 113
        Me.lblEnsino_RazaoSocial.Text = "Razão Social da Entidade Ensino"
        Me.lblEnsino_RazaoSocial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb_Ensino
        '
        Me.gb_Ensino.Controls.Add(Me.txtEnsino_RazaoSocial)
        Me.gb_Ensino.Controls.Add(Me.lblEnsino_CNPJ)
        Me.gb_Ensino.Controls.Add(Me.lblEnsino_RazaoSocial)
        Me.gb_Ensino.Controls.Add(Me.txtEnsino_CNPJ)
        Me.gb_Ensino.Location = New System.Drawing.Point(403, 104)
        Me.gb_Ensino.Name = "gb_Ensino"
        Me.gb_Ensino.Size = New System.Drawing.Size(545, 144)
        Me.gb_Ensino.TabIndex = 114
        Me.gb_Ensino.TabStop = False
        Me.gb_Ensino.Text = "Entidade de Ensino"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(76, 435)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(872, 64)
        Me.gbBarra.TabIndex = 126
        Me.gbBarra.TabStop = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(671, 17)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 44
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
        Me.cmdVoltar.Location = New System.Drawing.Point(25, 17)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'FrmEstagio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gb_Ensino)
        Me.Controls.Add(Me.txtDataTermino)
        Me.Controls.Add(Me.lblDataTermino)
        Me.Controls.Add(Me.gb_Nivel)
        Me.Controls.Add(Me.gb_Natureza)
        Me.Controls.Add(Me.lblNome1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEstagio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro Complementar de Estagiário"
        Me.gb_Natureza.ResumeLayout(False)
        Me.gb_Natureza.PerformLayout()
        Me.gb_Nivel.ResumeLayout(False)
        Me.gb_Nivel.PerformLayout()
        Me.gb_Ensino.ResumeLayout(False)
        Me.gb_Ensino.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblNome1 As Label
    Friend WithEvents chkNat_Obriga As CheckBox
    Friend WithEvents chkNat_NAO As CheckBox
    Friend WithEvents gb_Natureza As GroupBox
    Friend WithEvents gb_Nivel As GroupBox
    Friend WithEvents chkNivel_MaeSocial As CheckBox
    Friend WithEvents chkNivel_Especial As CheckBox
    Friend WithEvents chkNivel_Superior As CheckBox
    Friend WithEvents chkNivel_Forma As CheckBox
    Friend WithEvents chkNivel_Funda As CheckBox
    Friend WithEvents chkNivel_Medio As CheckBox
    Friend WithEvents txtDataTermino As TextBox
    Friend WithEvents lblDataTermino As Label
    Friend WithEvents txtEnsino_CNPJ As TextBox
    Friend WithEvents lblEnsino_CNPJ As Label
    Friend WithEvents txtEnsino_RazaoSocial As TextBox
    Friend WithEvents lblEnsino_RazaoSocial As Label
    Friend WithEvents gb_Ensino As GroupBox
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
End Class
