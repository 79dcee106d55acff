<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmpESocial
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEmpESocial))
        Me.gbIndicador = New System.Windows.Forms.GroupBox()
        Me.chkDesonera = New System.Windows.Forms.CheckBox()
        Me.txtIdeTransmissor = New System.Windows.Forms.TextBox()
        Me.lblIdeTransmissor = New System.Windows.Forms.Label()
        Me.chkIdeTransmissor = New System.Windows.Forms.CheckBox()
        Me.txtCNPJaprendiz = New System.Windows.Forms.TextBox()
        Me.lblCNPJaprendiz = New System.Windows.Forms.Label()
        Me.lblIndAprendiz = New System.Windows.Forms.Label()
        Me.chkIndAprendiz = New System.Windows.Forms.CheckBox()
        Me.lblIsento = New System.Windows.Forms.Label()
        Me.chkEmpresaIsenta = New System.Windows.Forms.CheckBox()
        Me.lblIndEntidadeEducativa = New System.Windows.Forms.Label()
        Me.lblIndTrabTemporario = New System.Windows.Forms.Label()
        Me.chkIndTrabTemporario = New System.Windows.Forms.CheckBox()
        Me.chkIndEntidadeEducativa = New System.Windows.Forms.CheckBox()
        Me.lblIndRegEletronico = New System.Windows.Forms.Label()
        Me.chkIndRegEletronico = New System.Windows.Forms.CheckBox()
        Me.lblIndDesoneracao2 = New System.Windows.Forms.Label()
        Me.lblIndConstrutora = New System.Windows.Forms.Label()
        Me.lblIndCooperativa = New System.Windows.Forms.Label()
        Me.chkIndConstrutora = New System.Windows.Forms.CheckBox()
        Me.chkIndCooperativa = New System.Windows.Forms.CheckBox()
        Me.lblEsocial_Tabela_Natureza_Juridica2 = New System.Windows.Forms.Label()
        Me.lblEsocial_Tabela_Natureza_Juridica1 = New System.Windows.Forms.Label()
        Me.lblEsocial_Tab08_ClassTrib2 = New System.Windows.Forms.Label()
        Me.lblEsocial_Tab08_ClassTrib1 = New System.Windows.Forms.Label()
        Me.gb_Processos = New System.Windows.Forms.GroupBox()
        Me.lblProcessoFAP = New System.Windows.Forms.Label()
        Me.lblProcessoRAT = New System.Windows.Forms.Label()
        Me.chkProcessoFAP = New System.Windows.Forms.CheckBox()
        Me.chkProcessoRAT = New System.Windows.Forms.CheckBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.txtDataInfo = New System.Windows.Forms.TextBox()
        Me.lblDataInfo = New System.Windows.Forms.Label()
        Me.lblAmbiente = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.gbIndicador.SuspendLayout()
        Me.gb_Processos.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbIndicador
        '
        Me.gbIndicador.Controls.Add(Me.chkDesonera)
        Me.gbIndicador.Controls.Add(Me.txtIdeTransmissor)
        Me.gbIndicador.Controls.Add(Me.lblIdeTransmissor)
        Me.gbIndicador.Controls.Add(Me.chkIdeTransmissor)
        Me.gbIndicador.Controls.Add(Me.txtCNPJaprendiz)
        Me.gbIndicador.Controls.Add(Me.lblCNPJaprendiz)
        Me.gbIndicador.Controls.Add(Me.lblIndAprendiz)
        Me.gbIndicador.Controls.Add(Me.chkIndAprendiz)
        Me.gbIndicador.Controls.Add(Me.lblIsento)
        Me.gbIndicador.Controls.Add(Me.chkEmpresaIsenta)
        Me.gbIndicador.Controls.Add(Me.lblIndEntidadeEducativa)
        Me.gbIndicador.Controls.Add(Me.lblIndTrabTemporario)
        Me.gbIndicador.Controls.Add(Me.chkIndTrabTemporario)
        Me.gbIndicador.Controls.Add(Me.chkIndEntidadeEducativa)
        Me.gbIndicador.Controls.Add(Me.lblIndRegEletronico)
        Me.gbIndicador.Controls.Add(Me.chkIndRegEletronico)
        Me.gbIndicador.Controls.Add(Me.lblIndDesoneracao2)
        Me.gbIndicador.Controls.Add(Me.lblIndConstrutora)
        Me.gbIndicador.Controls.Add(Me.lblIndCooperativa)
        Me.gbIndicador.Controls.Add(Me.chkIndConstrutora)
        Me.gbIndicador.Controls.Add(Me.chkIndCooperativa)
        Me.gbIndicador.Location = New System.Drawing.Point(26, 85)
        Me.gbIndicador.Name = "gbIndicador"
        Me.gbIndicador.Size = New System.Drawing.Size(1029, 245)
        Me.gbIndicador.TabIndex = 135
        Me.gbIndicador.TabStop = False
        Me.gbIndicador.Text = "Indicadores:"
        '
        'chkDesonera
        '
        Me.chkDesonera.Location = New System.Drawing.Point(8, 60)
        Me.chkDesonera.Name = "chkDesonera"
        Me.chkDesonera.Size = New System.Drawing.Size(303, 17)
        Me.chkDesonera.TabIndex = 149
        Me.chkDesonera.Text = "Esta Empresa tem Desoneração na Folha"
        Me.chkDesonera.UseVisualStyleBackColor = True
        '
        'txtIdeTransmissor
        '
        Me.txtIdeTransmissor.BackColor = System.Drawing.SystemColors.Menu
        Me.txtIdeTransmissor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdeTransmissor.Location = New System.Drawing.Point(550, 186)
        Me.txtIdeTransmissor.MaxLength = 14
        Me.txtIdeTransmissor.Name = "txtIdeTransmissor"
        Me.txtIdeTransmissor.Size = New System.Drawing.Size(172, 21)
        Me.txtIdeTransmissor.TabIndex = 148
        Me.txtIdeTransmissor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtIdeTransmissor.Visible = False
        '
        'lblIdeTransmissor
        '
        Me.lblIdeTransmissor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdeTransmissor.Location = New System.Drawing.Point(343, 185)
        Me.lblIdeTransmissor.Name = "lblIdeTransmissor"
        Me.lblIdeTransmissor.Size = New System.Drawing.Size(200, 16)
        Me.lblIdeTransmissor.TabIndex = 147
        Me.lblIdeTransmissor.Text = "CNPJ ou CPF do Transmissor"
        Me.lblIdeTransmissor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIdeTransmissor.Visible = False
        '
        'chkIdeTransmissor
        '
        Me.chkIdeTransmissor.Location = New System.Drawing.Point(8, 186)
        Me.chkIdeTransmissor.Name = "chkIdeTransmissor"
        Me.chkIdeTransmissor.Size = New System.Drawing.Size(320, 17)
        Me.chkIdeTransmissor.TabIndex = 146
        Me.chkIdeTransmissor.Text = "Certificado Digital de Terceiro (Transmissor)"
        Me.chkIdeTransmissor.UseVisualStyleBackColor = True
        '
        'txtCNPJaprendiz
        '
        Me.txtCNPJaprendiz.BackColor = System.Drawing.SystemColors.Menu
        Me.txtCNPJaprendiz.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJaprendiz.Location = New System.Drawing.Point(799, 161)
        Me.txtCNPJaprendiz.MaxLength = 14
        Me.txtCNPJaprendiz.Name = "txtCNPJaprendiz"
        Me.txtCNPJaprendiz.Size = New System.Drawing.Size(172, 21)
        Me.txtCNPJaprendiz.TabIndex = 145
        Me.txtCNPJaprendiz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCNPJaprendiz
        '
        Me.lblCNPJaprendiz.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCNPJaprendiz.Location = New System.Drawing.Point(681, 162)
        Me.lblCNPJaprendiz.Name = "lblCNPJaprendiz"
        Me.lblCNPJaprendiz.Size = New System.Drawing.Size(111, 16)
        Me.lblCNPJaprendiz.TabIndex = 144
        Me.lblCNPJaprendiz.Text = "CNPJ Aprendiz"
        Me.lblCNPJaprendiz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIndAprendiz
        '
        Me.lblIndAprendiz.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndAprendiz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndAprendiz.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndAprendiz.Location = New System.Drawing.Point(343, 164)
        Me.lblIndAprendiz.Name = "lblIndAprendiz"
        Me.lblIndAprendiz.Size = New System.Drawing.Size(331, 16)
        Me.lblIndAprendiz.TabIndex = 143
        Me.lblIndAprendiz.Text = "0 - Dispensado de Acordo com a Lei"
        Me.lblIndAprendiz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkIndAprendiz
        '
        Me.chkIndAprendiz.Location = New System.Drawing.Point(8, 163)
        Me.chkIndAprendiz.Name = "chkIndAprendiz"
        Me.chkIndAprendiz.Size = New System.Drawing.Size(303, 17)
        Me.chkIndAprendiz.TabIndex = 142
        Me.chkIndAprendiz.Text = "Esta Empresa Contrata Aprendiz?"
        Me.chkIndAprendiz.UseVisualStyleBackColor = True
        '
        'lblIsento
        '
        Me.lblIsento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIsento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsento.Location = New System.Drawing.Point(154, 139)
        Me.lblIsento.Name = "lblIsento"
        Me.lblIsento.Size = New System.Drawing.Size(817, 16)
        Me.lblIsento.TabIndex = 141
        Me.lblIsento.Text = "NÃO tem Processo para Redução da RAT (Risco do INSS)"
        Me.lblIsento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEmpresaIsenta
        '
        Me.chkEmpresaIsenta.Location = New System.Drawing.Point(8, 140)
        Me.chkEmpresaIsenta.Name = "chkEmpresaIsenta"
        Me.chkEmpresaIsenta.Size = New System.Drawing.Size(139, 17)
        Me.chkEmpresaIsenta.TabIndex = 1
        Me.chkEmpresaIsenta.Text = "Empresa Isenta?"
        Me.chkEmpresaIsenta.UseVisualStyleBackColor = True
        '
        'lblIndEntidadeEducativa
        '
        Me.lblIndEntidadeEducativa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndEntidadeEducativa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndEntidadeEducativa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndEntidadeEducativa.Location = New System.Drawing.Point(446, 99)
        Me.lblIndEntidadeEducativa.Name = "lblIndEntidadeEducativa"
        Me.lblIndEntidadeEducativa.Size = New System.Drawing.Size(49, 16)
        Me.lblIndEntidadeEducativa.TabIndex = 140
        Me.lblIndEntidadeEducativa.Text = "NÃO"
        Me.lblIndEntidadeEducativa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIndTrabTemporario
        '
        Me.lblIndTrabTemporario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndTrabTemporario.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndTrabTemporario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndTrabTemporario.Location = New System.Drawing.Point(446, 120)
        Me.lblIndTrabTemporario.Name = "lblIndTrabTemporario"
        Me.lblIndTrabTemporario.Size = New System.Drawing.Size(49, 16)
        Me.lblIndTrabTemporario.TabIndex = 139
        Me.lblIndTrabTemporario.Text = "NÃO"
        Me.lblIndTrabTemporario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkIndTrabTemporario
        '
        Me.chkIndTrabTemporario.Location = New System.Drawing.Point(8, 120)
        Me.chkIndTrabTemporario.Name = "chkIndTrabTemporario"
        Me.chkIndTrabTemporario.Size = New System.Drawing.Size(432, 17)
        Me.chkIndTrabTemporario.TabIndex = 138
        Me.chkIndTrabTemporario.Text = "Esta Empresa é de Trabalho Temporário com Registro no MT?"
        Me.chkIndTrabTemporario.UseVisualStyleBackColor = True
        '
        'chkIndEntidadeEducativa
        '
        Me.chkIndEntidadeEducativa.Location = New System.Drawing.Point(8, 100)
        Me.chkIndEntidadeEducativa.Name = "chkIndEntidadeEducativa"
        Me.chkIndEntidadeEducativa.Size = New System.Drawing.Size(443, 17)
        Me.chkIndEntidadeEducativa.TabIndex = 137
        Me.chkIndEntidadeEducativa.Text = "Esta Empresa é uma Entidade Educativa sem Fins Lucrativos?"
        Me.chkIndEntidadeEducativa.UseVisualStyleBackColor = True
        '
        'lblIndRegEletronico
        '
        Me.lblIndRegEletronico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndRegEletronico.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndRegEletronico.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndRegEletronico.Location = New System.Drawing.Point(343, 80)
        Me.lblIndRegEletronico.Name = "lblIndRegEletronico"
        Me.lblIndRegEletronico.Size = New System.Drawing.Size(629, 16)
        Me.lblIndRegEletronico.TabIndex = 135
        Me.lblIndRegEletronico.Text = "0 - Não optou pelo Ponto Eletronico de Funcionários"
        Me.lblIndRegEletronico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkIndRegEletronico
        '
        Me.chkIndRegEletronico.Location = New System.Drawing.Point(8, 80)
        Me.chkIndRegEletronico.Name = "chkIndRegEletronico"
        Me.chkIndRegEletronico.Size = New System.Drawing.Size(346, 17)
        Me.chkIndRegEletronico.TabIndex = 134
        Me.chkIndRegEletronico.Text = "Esta Empresa tem Registro Eletronico?"
        Me.chkIndRegEletronico.UseVisualStyleBackColor = True
        '
        'lblIndDesoneracao2
        '
        Me.lblIndDesoneracao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndDesoneracao2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndDesoneracao2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndDesoneracao2.Location = New System.Drawing.Point(343, 60)
        Me.lblIndDesoneracao2.Name = "lblIndDesoneracao2"
        Me.lblIndDesoneracao2.Size = New System.Drawing.Size(629, 16)
        Me.lblIndDesoneracao2.TabIndex = 133
        Me.lblIndDesoneracao2.Text = "0 - NÃO Tem Desoneração"
        Me.lblIndDesoneracao2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIndConstrutora
        '
        Me.lblIndConstrutora.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndConstrutora.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndConstrutora.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndConstrutora.Location = New System.Drawing.Point(343, 40)
        Me.lblIndConstrutora.Name = "lblIndConstrutora"
        Me.lblIndConstrutora.Size = New System.Drawing.Size(629, 16)
        Me.lblIndConstrutora.TabIndex = 131
        Me.lblIndConstrutora.Text = "0 - NÃO É CONSTRUTORA"
        Me.lblIndConstrutora.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIndCooperativa
        '
        Me.lblIndCooperativa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIndCooperativa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndCooperativa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndCooperativa.Location = New System.Drawing.Point(343, 20)
        Me.lblIndCooperativa.Name = "lblIndCooperativa"
        Me.lblIndCooperativa.Size = New System.Drawing.Size(629, 16)
        Me.lblIndCooperativa.TabIndex = 130
        Me.lblIndCooperativa.Text = "0 - NÃO É COOPERATIVA"
        Me.lblIndCooperativa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkIndConstrutora
        '
        Me.chkIndConstrutora.Location = New System.Drawing.Point(8, 40)
        Me.chkIndConstrutora.Name = "chkIndConstrutora"
        Me.chkIndConstrutora.Size = New System.Drawing.Size(278, 17)
        Me.chkIndConstrutora.TabIndex = 1
        Me.chkIndConstrutora.Text = "Esta Empresa é uma CONSTRUTORA?"
        Me.chkIndConstrutora.UseVisualStyleBackColor = True
        '
        'chkIndCooperativa
        '
        Me.chkIndCooperativa.Location = New System.Drawing.Point(8, 20)
        Me.chkIndCooperativa.Name = "chkIndCooperativa"
        Me.chkIndCooperativa.Size = New System.Drawing.Size(273, 17)
        Me.chkIndCooperativa.TabIndex = 0
        Me.chkIndCooperativa.Text = "Esta Empresa é uma COOPERATIVA?"
        Me.chkIndCooperativa.UseVisualStyleBackColor = True
        '
        'lblEsocial_Tabela_Natureza_Juridica2
        '
        Me.lblEsocial_Tabela_Natureza_Juridica2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsocial_Tabela_Natureza_Juridica2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEsocial_Tabela_Natureza_Juridica2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tabela_Natureza_Juridica2.Location = New System.Drawing.Point(224, 55)
        Me.lblEsocial_Tabela_Natureza_Juridica2.Name = "lblEsocial_Tabela_Natureza_Juridica2"
        Me.lblEsocial_Tabela_Natureza_Juridica2.Size = New System.Drawing.Size(831, 16)
        Me.lblEsocial_Tabela_Natureza_Juridica2.TabIndex = 134
        Me.lblEsocial_Tabela_Natureza_Juridica2.Text = "Clique aqui para Informar a Natureza Jurídica da Empresa"
        Me.lblEsocial_Tabela_Natureza_Juridica2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEsocial_Tabela_Natureza_Juridica1
        '
        Me.lblEsocial_Tabela_Natureza_Juridica1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tabela_Natureza_Juridica1.Location = New System.Drawing.Point(224, 40)
        Me.lblEsocial_Tabela_Natureza_Juridica1.Name = "lblEsocial_Tabela_Natureza_Juridica1"
        Me.lblEsocial_Tabela_Natureza_Juridica1.Size = New System.Drawing.Size(387, 16)
        Me.lblEsocial_Tabela_Natureza_Juridica1.TabIndex = 133
        Me.lblEsocial_Tabela_Natureza_Juridica1.Text = "Tabela de Natureza Jurídica da Empresa"
        Me.lblEsocial_Tabela_Natureza_Juridica1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEsocial_Tab08_ClassTrib2
        '
        Me.lblEsocial_Tab08_ClassTrib2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsocial_Tab08_ClassTrib2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEsocial_Tab08_ClassTrib2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tab08_ClassTrib2.Location = New System.Drawing.Point(224, 20)
        Me.lblEsocial_Tab08_ClassTrib2.Name = "lblEsocial_Tab08_ClassTrib2"
        Me.lblEsocial_Tab08_ClassTrib2.Size = New System.Drawing.Size(831, 16)
        Me.lblEsocial_Tab08_ClassTrib2.TabIndex = 132
        Me.lblEsocial_Tab08_ClassTrib2.Text = "Clique aqui para Informar a Classificação Tributária"
        Me.lblEsocial_Tab08_ClassTrib2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEsocial_Tab08_ClassTrib1
        '
        Me.lblEsocial_Tab08_ClassTrib1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tab08_ClassTrib1.Location = New System.Drawing.Point(224, 5)
        Me.lblEsocial_Tab08_ClassTrib1.Name = "lblEsocial_Tab08_ClassTrib1"
        Me.lblEsocial_Tab08_ClassTrib1.Size = New System.Drawing.Size(387, 16)
        Me.lblEsocial_Tab08_ClassTrib1.TabIndex = 131
        Me.lblEsocial_Tab08_ClassTrib1.Text = "Tabela de Classificação Tributária"
        Me.lblEsocial_Tab08_ClassTrib1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb_Processos
        '
        Me.gb_Processos.Controls.Add(Me.lblProcessoFAP)
        Me.gb_Processos.Controls.Add(Me.lblProcessoRAT)
        Me.gb_Processos.Controls.Add(Me.chkProcessoFAP)
        Me.gb_Processos.Controls.Add(Me.chkProcessoRAT)
        Me.gb_Processos.Location = New System.Drawing.Point(26, 336)
        Me.gb_Processos.Name = "gb_Processos"
        Me.gb_Processos.Size = New System.Drawing.Size(1029, 75)
        Me.gb_Processos.TabIndex = 136
        Me.gb_Processos.TabStop = False
        Me.gb_Processos.Text = "Processos:  Redução RAT  e/ou  Suspensão FAP"
        '
        'lblProcessoFAP
        '
        Me.lblProcessoFAP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProcessoFAP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProcessoFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessoFAP.Location = New System.Drawing.Point(340, 50)
        Me.lblProcessoFAP.Name = "lblProcessoFAP"
        Me.lblProcessoFAP.Size = New System.Drawing.Size(683, 16)
        Me.lblProcessoFAP.TabIndex = 132
        Me.lblProcessoFAP.Text = "NÃO tem Processo para Suspensão da FAP (Fator Previdenciário)"
        Me.lblProcessoFAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProcessoRAT
        '
        Me.lblProcessoRAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProcessoRAT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProcessoRAT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessoRAT.Location = New System.Drawing.Point(340, 27)
        Me.lblProcessoRAT.Name = "lblProcessoRAT"
        Me.lblProcessoRAT.Size = New System.Drawing.Size(683, 16)
        Me.lblProcessoRAT.TabIndex = 131
        Me.lblProcessoRAT.Text = "NÃO tem Processo para Redução da RAT (Risco do INSS)"
        Me.lblProcessoRAT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkProcessoFAP
        '
        Me.chkProcessoFAP.AutoSize = True
        Me.chkProcessoFAP.Location = New System.Drawing.Point(8, 50)
        Me.chkProcessoFAP.Name = "chkProcessoFAP"
        Me.chkProcessoFAP.Size = New System.Drawing.Size(285, 17)
        Me.chkProcessoFAP.TabIndex = 1
        Me.chkProcessoFAP.Text = "Tem Processo para Suspensão da FAP ?"
        Me.chkProcessoFAP.UseVisualStyleBackColor = True
        '
        'chkProcessoRAT
        '
        Me.chkProcessoRAT.AutoSize = True
        Me.chkProcessoRAT.Location = New System.Drawing.Point(8, 27)
        Me.chkProcessoRAT.Name = "chkProcessoRAT"
        Me.chkProcessoRAT.Size = New System.Drawing.Size(270, 17)
        Me.chkProcessoRAT.TabIndex = 0
        Me.chkProcessoRAT.Text = "Tem Processo para Redução da RAT ?"
        Me.chkProcessoRAT.UseVisualStyleBackColor = True
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.Label1)
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(134, 439)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(921, 56)
        Me.gbBarra.TabIndex = 139
        Me.gbBarra.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-526, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(427, 16)
        Me.Label1.TabIndex = 133
        Me.Label1.Text = "Clique aqui para Informar a Classificação Tributária"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(564, 12)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 44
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
        Me.cmdVoltar.Location = New System.Drawing.Point(3, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'txtDataInfo
        '
        Me.txtDataInfo.BackColor = System.Drawing.SystemColors.Menu
        Me.txtDataInfo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataInfo.Location = New System.Drawing.Point(26, 50)
        Me.txtDataInfo.MaxLength = 10
        Me.txtDataInfo.Name = "txtDataInfo"
        Me.txtDataInfo.Size = New System.Drawing.Size(192, 21)
        Me.txtDataInfo.TabIndex = 141
        Me.txtDataInfo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataInfo
        '
        Me.lblDataInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataInfo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInfo.Location = New System.Drawing.Point(26, 15)
        Me.lblDataInfo.Name = "lblDataInfo"
        Me.lblDataInfo.Size = New System.Drawing.Size(192, 32)
        Me.lblDataInfo.TabIndex = 140
        Me.lblDataInfo.Text = "Data para Registro no eSocial"
        Me.lblDataInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmbiente
        '
        Me.lblAmbiente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAmbiente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbiente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmbiente.Location = New System.Drawing.Point(26, 497)
        Me.lblAmbiente.Name = "lblAmbiente"
        Me.lblAmbiente.Size = New System.Drawing.Size(85, 21)
        Me.lblAmbiente.TabIndex = 132
        Me.lblAmbiente.Text = "1 - Produção - Ambiente destinado para processamento e apuração das informações d" & _
    "o empregador que produz todos os efeitos jurídicos."
        Me.lblAmbiente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAmbiente.Visible = False
        '
        'lblMensagem
        '
        Me.lblMensagem.AutoSize = True
        Me.lblMensagem.BackColor = System.Drawing.Color.Red
        Me.lblMensagem.ForeColor = System.Drawing.Color.White
        Me.lblMensagem.Location = New System.Drawing.Point(23, 417)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(680, 13)
        Me.lblMensagem.TabIndex = 142
        Me.lblMensagem.Text = "Atenção eSocial:  Alterações nesta Tela gera nova remessa do s1000 e s1020 - Cons" & _
    "ulte nosso Suporte"
        '
        'FrmEmpESocial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.lblAmbiente)
        Me.Controls.Add(Me.txtDataInfo)
        Me.Controls.Add(Me.lblDataInfo)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbIndicador)
        Me.Controls.Add(Me.lblEsocial_Tabela_Natureza_Juridica2)
        Me.Controls.Add(Me.gb_Processos)
        Me.Controls.Add(Me.lblEsocial_Tabela_Natureza_Juridica1)
        Me.Controls.Add(Me.lblEsocial_Tab08_ClassTrib2)
        Me.Controls.Add(Me.lblEsocial_Tab08_ClassTrib1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEmpESocial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro da Empresa - Informações do e-Social"
        Me.gbIndicador.ResumeLayout(False)
        Me.gbIndicador.PerformLayout()
        Me.gb_Processos.ResumeLayout(False)
        Me.gb_Processos.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbIndicador As GroupBox
    Friend WithEvents lblIndConstrutora As Label
    Friend WithEvents lblIndCooperativa As Label
    Friend WithEvents chkIndConstrutora As CheckBox
    Friend WithEvents chkIndCooperativa As CheckBox
    Friend WithEvents lblEsocial_Tabela_Natureza_Juridica2 As Label
    Friend WithEvents lblEsocial_Tabela_Natureza_Juridica1 As Label
    Friend WithEvents lblEsocial_Tab08_ClassTrib2 As Label
    Friend WithEvents lblEsocial_Tab08_ClassTrib1 As Label
    Friend WithEvents chkEmpresaIsenta As CheckBox
    Friend WithEvents gb_Processos As GroupBox
    Friend WithEvents lblProcessoFAP As Label
    Friend WithEvents lblProcessoRAT As Label
    Friend WithEvents chkProcessoFAP As CheckBox
    Friend WithEvents chkProcessoRAT As CheckBox
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents txtDataInfo As TextBox
    Friend WithEvents lblDataInfo As Label
    Friend WithEvents lblIndRegEletronico As Label
    Friend WithEvents chkIndRegEletronico As CheckBox
    Friend WithEvents lblIndDesoneracao2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblAmbiente As Label
    Friend WithEvents lblIndEntidadeEducativa As Label
    Friend WithEvents lblIndTrabTemporario As Label
    Friend WithEvents chkIndTrabTemporario As CheckBox
    Friend WithEvents chkIndEntidadeEducativa As CheckBox
    Friend WithEvents lblIsento As Label
    Friend WithEvents lblIndAprendiz As Label
    Friend WithEvents chkIndAprendiz As CheckBox
    Friend WithEvents txtCNPJaprendiz As TextBox
    Friend WithEvents lblCNPJaprendiz As Label
    Friend WithEvents txtIdeTransmissor As TextBox
    Friend WithEvents lblIdeTransmissor As Label
    Friend WithEvents chkIdeTransmissor As CheckBox
    Friend WithEvents lblMensagem As Label
    Friend WithEvents chkDesonera As CheckBox
End Class
