<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAfastaAcidente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAfastaAcidente))
        Me.gbDataHora = New System.Windows.Forms.GroupBox()
        Me.txtHorasTrabAntes = New System.Windows.Forms.TextBox()
        Me.lblHorasTrabAntes = New System.Windows.Forms.Label()
        Me.txtHoraAcidente = New System.Windows.Forms.TextBox()
        Me.lblDataAcidente2 = New System.Windows.Forms.Label()
        Me.lblDataAcidente1 = New System.Windows.Forms.Label()
        Me.lblSituacaoGeradora = New System.Windows.Forms.Label()
        Me.lblTipoLocalAcidente = New System.Windows.Forms.Label()
        Me.gbLocalAcidente = New System.Windows.Forms.GroupBox()
        Me.lblEspecificaLocalAcidente = New System.Windows.Forms.Label()
        Me.chkLocalEmpresa = New System.Windows.Forms.CheckBox()
        Me.lblEnderecoAcidente2 = New System.Windows.Forms.Label()
        Me.lblParteCorpo2 = New System.Windows.Forms.Label()
        Me.lblAgenteCausador2 = New System.Windows.Forms.Label()
        Me.gbAtestadoMedico = New System.Windows.Forms.GroupBox()
        Me.lblCodAcidTrab1 = New System.Windows.Forms.Label()
        Me.lblCodAcidTrab2 = New System.Windows.Forms.Label()
        Me.lblAtestado_Diagnostico1 = New System.Windows.Forms.Label()
        Me.lblAtestado_Natureza_Lesao1 = New System.Windows.Forms.Label()
        Me.lblAfastado = New System.Windows.Forms.Label()
        Me.ListAfastado = New System.Windows.Forms.CheckedListBox()
        Me.lblInternado = New System.Windows.Forms.Label()
        Me.ListInternado = New System.Windows.Forms.CheckedListBox()
        Me.gbMedico = New System.Windows.Forms.GroupBox()
        Me.lblAtestado_Medico_OC_Tipo2 = New System.Windows.Forms.Label()
        Me.lblAtestado_Medico_OC_Tipo = New System.Windows.Forms.Label()
        Me.txtAtestado_Medico_CRM_UF = New System.Windows.Forms.TextBox()
        Me.lblAtestado_Medico_CRM_UF = New System.Windows.Forms.Label()
        Me.txtAtestado_Medico_CRM_Numero = New System.Windows.Forms.TextBox()
        Me.lblAtestado_Medico_CRM_Numero = New System.Windows.Forms.Label()
        Me.txtAtestado_Medico_Nome = New System.Windows.Forms.TextBox()
        Me.lblAtestado_Medico_Nome = New System.Windows.Forms.Label()
        Me.gbAtestado_Unidade_Data = New System.Windows.Forms.GroupBox()
        Me.txtAtestado_Hora = New System.Windows.Forms.TextBox()
        Me.txtAtestado_Data = New System.Windows.Forms.TextBox()
        Me.lblAtestado_Data = New System.Windows.Forms.Label()
        Me.gbDias_CID = New System.Windows.Forms.GroupBox()
        Me.txtAtestado_DiasTratamento = New System.Windows.Forms.TextBox()
        Me.txtAtestado_Codigo_CID = New System.Windows.Forms.TextBox()
        Me.lblAtestado_Codigo_CID = New System.Windows.Forms.Label()
        Me.lblAtestado_DiasTratamento = New System.Windows.Forms.Label()
        Me.lblAtestado_Natureza_Lesao2 = New System.Windows.Forms.Label()
        Me.lblAtestado_Diagnostico2 = New System.Windows.Forms.Label()
        Me.gbCatOrigem = New System.Windows.Forms.GroupBox()
        Me.txtAtestado_CAT_Origem_Numero = New System.Windows.Forms.TextBox()
        Me.lblAtestado_CAT_Origem_Numero = New System.Windows.Forms.Label()
        Me.txtAtestado_CAT_Origem_Data = New System.Windows.Forms.TextBox()
        Me.lblAtestado_CAT_Origem_Data = New System.Windows.Forms.Label()
        Me.gbSituacao_Corpo_Agente = New System.Windows.Forms.GroupBox()
        Me.lblLateralidade = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.ListTipoAcidente = New System.Windows.Forms.CheckedListBox()
        Me.lblTipoAcidente = New System.Windows.Forms.Label()
        Me.lblTipoCAT = New System.Windows.Forms.Label()
        Me.ListTipoCAT = New System.Windows.Forms.CheckedListBox()
        Me.lblCatParcial = New System.Windows.Forms.Label()
        Me.ListCatParcial = New System.Windows.Forms.CheckedListBox()
        Me.lblComunicouPolicia = New System.Windows.Forms.Label()
        Me.ListComunicou = New System.Windows.Forms.CheckedListBox()
        Me.lblTransito = New System.Windows.Forms.Label()
        Me.ListTransito = New System.Windows.Forms.CheckedListBox()
        Me.txtDataObito = New System.Windows.Forms.TextBox()
        Me.lblDataObito = New System.Windows.Forms.Label()
        Me.lblEnderecoAcidente1 = New System.Windows.Forms.Label()
        Me.gbDataHora.SuspendLayout()
        Me.gbLocalAcidente.SuspendLayout()
        Me.gbAtestadoMedico.SuspendLayout()
        Me.gbMedico.SuspendLayout()
        Me.gbAtestado_Unidade_Data.SuspendLayout()
        Me.gbDias_CID.SuspendLayout()
        Me.gbCatOrigem.SuspendLayout()
        Me.gbSituacao_Corpo_Agente.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDataHora
        '
        Me.gbDataHora.Controls.Add(Me.txtHorasTrabAntes)
        Me.gbDataHora.Controls.Add(Me.lblHorasTrabAntes)
        Me.gbDataHora.Controls.Add(Me.txtHoraAcidente)
        Me.gbDataHora.Controls.Add(Me.lblDataAcidente2)
        Me.gbDataHora.Controls.Add(Me.lblDataAcidente1)
        Me.gbDataHora.Location = New System.Drawing.Point(12, 12)
        Me.gbDataHora.Name = "gbDataHora"
        Me.gbDataHora.Size = New System.Drawing.Size(214, 86)
        Me.gbDataHora.TabIndex = 0
        Me.gbDataHora.TabStop = False
        Me.gbDataHora.Text = "Data e Hora do Acidente"
        '
        'txtHorasTrabAntes
        '
        Me.txtHorasTrabAntes.BackColor = System.Drawing.SystemColors.Control
        Me.txtHorasTrabAntes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHorasTrabAntes.Location = New System.Drawing.Point(125, 56)
        Me.txtHorasTrabAntes.MaxLength = 4
        Me.txtHorasTrabAntes.Name = "txtHorasTrabAntes"
        Me.txtHorasTrabAntes.Size = New System.Drawing.Size(51, 21)
        Me.txtHorasTrabAntes.TabIndex = 2
        '
        'lblHorasTrabAntes
        '
        Me.lblHorasTrabAntes.Location = New System.Drawing.Point(6, 60)
        Me.lblHorasTrabAntes.Name = "lblHorasTrabAntes"
        Me.lblHorasTrabAntes.Size = New System.Drawing.Size(116, 17)
        Me.lblHorasTrabAntes.TabIndex = 4
        Me.lblHorasTrabAntes.Text = "Hora Trab Antes:"
        '
        'txtHoraAcidente
        '
        Me.txtHoraAcidente.BackColor = System.Drawing.SystemColors.Control
        Me.txtHoraAcidente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraAcidente.Location = New System.Drawing.Point(164, 23)
        Me.txtHoraAcidente.MaxLength = 4
        Me.txtHoraAcidente.Name = "txtHoraAcidente"
        Me.txtHoraAcidente.Size = New System.Drawing.Size(42, 21)
        Me.txtHoraAcidente.TabIndex = 1
        '
        'lblDataAcidente2
        '
        Me.lblDataAcidente2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDataAcidente2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataAcidente2.Location = New System.Drawing.Point(80, 24)
        Me.lblDataAcidente2.Name = "lblDataAcidente2"
        Me.lblDataAcidente2.Size = New System.Drawing.Size(78, 21)
        Me.lblDataAcidente2.TabIndex = 1
        Me.lblDataAcidente2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataAcidente1
        '
        Me.lblDataAcidente1.Location = New System.Drawing.Point(6, 26)
        Me.lblDataAcidente1.Name = "lblDataAcidente1"
        Me.lblDataAcidente1.Size = New System.Drawing.Size(116, 13)
        Me.lblDataAcidente1.TabIndex = 0
        Me.lblDataAcidente1.Text = "Data/Hora:"
        '
        'lblSituacaoGeradora
        '
        Me.lblSituacaoGeradora.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSituacaoGeradora.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSituacaoGeradora.Location = New System.Drawing.Point(14, 27)
        Me.lblSituacaoGeradora.Name = "lblSituacaoGeradora"
        Me.lblSituacaoGeradora.Size = New System.Drawing.Size(436, 16)
        Me.lblSituacaoGeradora.TabIndex = 17
        Me.lblSituacaoGeradora.Text = "Clique aqui para informar a Situação Geradora do Acidente (Tabela 16)"
        '
        'lblTipoLocalAcidente
        '
        Me.lblTipoLocalAcidente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTipoLocalAcidente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipoLocalAcidente.Location = New System.Drawing.Point(6, 26)
        Me.lblTipoLocalAcidente.Name = "lblTipoLocalAcidente"
        Me.lblTipoLocalAcidente.Size = New System.Drawing.Size(371, 16)
        Me.lblTipoLocalAcidente.TabIndex = 15
        Me.lblTipoLocalAcidente.Text = "Clique aqui para informar o Tipo do Local do Acidente"
        '
        'gbLocalAcidente
        '
        Me.gbLocalAcidente.Controls.Add(Me.lblEspecificaLocalAcidente)
        Me.gbLocalAcidente.Controls.Add(Me.lblTipoLocalAcidente)
        Me.gbLocalAcidente.Location = New System.Drawing.Point(12, 378)
        Me.gbLocalAcidente.Name = "gbLocalAcidente"
        Me.gbLocalAcidente.Size = New System.Drawing.Size(517, 78)
        Me.gbLocalAcidente.TabIndex = 19
        Me.gbLocalAcidente.TabStop = False
        Me.gbLocalAcidente.Text = "Tipo do Local  + Especificação do Local"
        '
        'lblEspecificaLocalAcidente
        '
        Me.lblEspecificaLocalAcidente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEspecificaLocalAcidente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEspecificaLocalAcidente.Location = New System.Drawing.Point(6, 52)
        Me.lblEspecificaLocalAcidente.Name = "lblEspecificaLocalAcidente"
        Me.lblEspecificaLocalAcidente.Size = New System.Drawing.Size(371, 16)
        Me.lblEspecificaLocalAcidente.TabIndex = 16
        Me.lblEspecificaLocalAcidente.Text = "Clique aqui para informar a Especificação do Local do Acidente"
        '
        'chkLocalEmpresa
        '
        Me.chkLocalEmpresa.Location = New System.Drawing.Point(156, 331)
        Me.chkLocalEmpresa.Name = "chkLocalEmpresa"
        Me.chkLocalEmpresa.Size = New System.Drawing.Size(341, 17)
        Me.chkLocalEmpresa.TabIndex = 13
        Me.chkLocalEmpresa.Text = "Na Empresa.  Se for Externo Clique na Linha Abaixo"
        Me.chkLocalEmpresa.UseVisualStyleBackColor = True
        '
        'lblEnderecoAcidente2
        '
        Me.lblEnderecoAcidente2.AutoSize = True
        Me.lblEnderecoAcidente2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEnderecoAcidente2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnderecoAcidente2.Location = New System.Drawing.Point(11, 351)
        Me.lblEnderecoAcidente2.Name = "lblEnderecoAcidente2"
        Me.lblEnderecoAcidente2.Size = New System.Drawing.Size(525, 15)
        Me.lblEnderecoAcidente2.TabIndex = 14
        Me.lblEnderecoAcidente2.Text = "Clique aqui ara informar o Local (Endereço) do Acidente caso NÃO tenha sido na Em" & _
    "presa"
        '
        'lblParteCorpo2
        '
        Me.lblParteCorpo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblParteCorpo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParteCorpo2.Location = New System.Drawing.Point(14, 54)
        Me.lblParteCorpo2.Name = "lblParteCorpo2"
        Me.lblParteCorpo2.Size = New System.Drawing.Size(436, 16)
        Me.lblParteCorpo2.TabIndex = 18
        Me.lblParteCorpo2.Text = "Clique aqui para informar a Parte do Corpo Atingida (Tabela 13)"
        '
        'lblAgenteCausador2
        '
        Me.lblAgenteCausador2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAgenteCausador2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAgenteCausador2.Location = New System.Drawing.Point(14, 108)
        Me.lblAgenteCausador2.Name = "lblAgenteCausador2"
        Me.lblAgenteCausador2.Size = New System.Drawing.Size(436, 16)
        Me.lblAgenteCausador2.TabIndex = 19
        Me.lblAgenteCausador2.Text = "Clique aqui para informar o Agente Causador do Acidente (Tabela 14)"
        '
        'gbAtestadoMedico
        '
        Me.gbAtestadoMedico.Controls.Add(Me.lblCodAcidTrab1)
        Me.gbAtestadoMedico.Controls.Add(Me.lblCodAcidTrab2)
        Me.gbAtestadoMedico.Controls.Add(Me.lblAtestado_Diagnostico1)
        Me.gbAtestadoMedico.Controls.Add(Me.lblAtestado_Natureza_Lesao1)
        Me.gbAtestadoMedico.Controls.Add(Me.lblAfastado)
        Me.gbAtestadoMedico.Controls.Add(Me.ListAfastado)
        Me.gbAtestadoMedico.Controls.Add(Me.lblInternado)
        Me.gbAtestadoMedico.Controls.Add(Me.ListInternado)
        Me.gbAtestadoMedico.Controls.Add(Me.gbMedico)
        Me.gbAtestadoMedico.Controls.Add(Me.gbAtestado_Unidade_Data)
        Me.gbAtestadoMedico.Controls.Add(Me.gbDias_CID)
        Me.gbAtestadoMedico.Controls.Add(Me.lblAtestado_Natureza_Lesao2)
        Me.gbAtestadoMedico.Controls.Add(Me.lblAtestado_Diagnostico2)
        Me.gbAtestadoMedico.Controls.Add(Me.gbCatOrigem)
        Me.gbAtestadoMedico.Location = New System.Drawing.Point(12, 104)
        Me.gbAtestadoMedico.Name = "gbAtestadoMedico"
        Me.gbAtestadoMedico.Size = New System.Drawing.Size(984, 214)
        Me.gbAtestadoMedico.TabIndex = 24
        Me.gbAtestadoMedico.TabStop = False
        Me.gbAtestadoMedico.Text = "Atestado Médico"
        '
        'lblCodAcidTrab1
        '
        Me.lblCodAcidTrab1.Location = New System.Drawing.Point(365, 136)
        Me.lblCodAcidTrab1.Name = "lblCodAcidTrab1"
        Me.lblCodAcidTrab1.Size = New System.Drawing.Size(120, 17)
        Me.lblCodAcidTrab1.TabIndex = 157
        Me.lblCodAcidTrab1.Text = "Código Acid Trab"
        Me.lblCodAcidTrab1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodAcidTrab2
        '
        Me.lblCodAcidTrab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCodAcidTrab2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodAcidTrab2.Location = New System.Drawing.Point(500, 136)
        Me.lblCodAcidTrab2.Name = "lblCodAcidTrab2"
        Me.lblCodAcidTrab2.Size = New System.Drawing.Size(474, 16)
        Me.lblCodAcidTrab2.TabIndex = 156
        Me.lblCodAcidTrab2.Text = "Clique para informar o Codigo do Acidente (Tabela 24)"
        '
        'lblAtestado_Diagnostico1
        '
        Me.lblAtestado_Diagnostico1.Location = New System.Drawing.Point(365, 188)
        Me.lblAtestado_Diagnostico1.Name = "lblAtestado_Diagnostico1"
        Me.lblAtestado_Diagnostico1.Size = New System.Drawing.Size(130, 17)
        Me.lblAtestado_Diagnostico1.TabIndex = 155
        Me.lblAtestado_Diagnostico1.Text = "Diagnóstico Provável"
        Me.lblAtestado_Diagnostico1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAtestado_Natureza_Lesao1
        '
        Me.lblAtestado_Natureza_Lesao1.Location = New System.Drawing.Point(365, 162)
        Me.lblAtestado_Natureza_Lesao1.Name = "lblAtestado_Natureza_Lesao1"
        Me.lblAtestado_Natureza_Lesao1.Size = New System.Drawing.Size(120, 17)
        Me.lblAtestado_Natureza_Lesao1.TabIndex = 154
        Me.lblAtestado_Natureza_Lesao1.Text = "Natureza da Lesão"
        Me.lblAtestado_Natureza_Lesao1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAfastado
        '
        Me.lblAfastado.AutoSize = True
        Me.lblAfastado.Location = New System.Drawing.Point(428, 17)
        Me.lblAfastado.Name = "lblAfastado"
        Me.lblAfastado.Size = New System.Drawing.Size(63, 13)
        Me.lblAfastado.TabIndex = 153
        Me.lblAfastado.Text = "Afastado?"
        '
        'ListAfastado
        '
        Me.ListAfastado.BackColor = System.Drawing.SystemColors.Control
        Me.ListAfastado.CheckOnClick = True
        Me.ListAfastado.FormattingEnabled = True
        Me.ListAfastado.Location = New System.Drawing.Point(425, 33)
        Me.ListAfastado.Name = "ListAfastado"
        Me.ListAfastado.Size = New System.Drawing.Size(73, 68)
        Me.ListAfastado.TabIndex = 152
        '
        'lblInternado
        '
        Me.lblInternado.AutoSize = True
        Me.lblInternado.Location = New System.Drawing.Point(343, 17)
        Me.lblInternado.Name = "lblInternado"
        Me.lblInternado.Size = New System.Drawing.Size(69, 13)
        Me.lblInternado.TabIndex = 151
        Me.lblInternado.Text = "Internado?"
        '
        'ListInternado
        '
        Me.ListInternado.BackColor = System.Drawing.SystemColors.Control
        Me.ListInternado.CheckOnClick = True
        Me.ListInternado.FormattingEnabled = True
        Me.ListInternado.Location = New System.Drawing.Point(346, 33)
        Me.ListInternado.Name = "ListInternado"
        Me.ListInternado.Size = New System.Drawing.Size(73, 68)
        Me.ListInternado.TabIndex = 150
        '
        'gbMedico
        '
        Me.gbMedico.Controls.Add(Me.lblAtestado_Medico_OC_Tipo2)
        Me.gbMedico.Controls.Add(Me.lblAtestado_Medico_OC_Tipo)
        Me.gbMedico.Controls.Add(Me.txtAtestado_Medico_CRM_UF)
        Me.gbMedico.Controls.Add(Me.lblAtestado_Medico_CRM_UF)
        Me.gbMedico.Controls.Add(Me.txtAtestado_Medico_CRM_Numero)
        Me.gbMedico.Controls.Add(Me.lblAtestado_Medico_CRM_Numero)
        Me.gbMedico.Controls.Add(Me.txtAtestado_Medico_Nome)
        Me.gbMedico.Controls.Add(Me.lblAtestado_Medico_Nome)
        Me.gbMedico.Location = New System.Drawing.Point(10, 125)
        Me.gbMedico.Name = "gbMedico"
        Me.gbMedico.Size = New System.Drawing.Size(338, 79)
        Me.gbMedico.TabIndex = 29
        Me.gbMedico.TabStop = False
        Me.gbMedico.Text = "Médico Responsável + Orgão de Classe"
        '
        'lblAtestado_Medico_OC_Tipo2
        '
        Me.lblAtestado_Medico_OC_Tipo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAtestado_Medico_OC_Tipo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtestado_Medico_OC_Tipo2.Location = New System.Drawing.Point(66, 50)
        Me.lblAtestado_Medico_OC_Tipo2.Name = "lblAtestado_Medico_OC_Tipo2"
        Me.lblAtestado_Medico_OC_Tipo2.Size = New System.Drawing.Size(62, 15)
        Me.lblAtestado_Medico_OC_Tipo2.TabIndex = 16
        Me.lblAtestado_Medico_OC_Tipo2.Text = "1 - CRM - Conselho Reginal de Medicina"
        '
        'lblAtestado_Medico_OC_Tipo
        '
        Me.lblAtestado_Medico_OC_Tipo.Location = New System.Drawing.Point(8, 50)
        Me.lblAtestado_Medico_OC_Tipo.Name = "lblAtestado_Medico_OC_Tipo"
        Me.lblAtestado_Medico_OC_Tipo.Size = New System.Drawing.Size(35, 17)
        Me.lblAtestado_Medico_OC_Tipo.TabIndex = 15
        Me.lblAtestado_Medico_OC_Tipo.Text = "Tipo"
        '
        'txtAtestado_Medico_CRM_UF
        '
        Me.txtAtestado_Medico_CRM_UF.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_Medico_CRM_UF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAtestado_Medico_CRM_UF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_Medico_CRM_UF.Location = New System.Drawing.Point(292, 47)
        Me.txtAtestado_Medico_CRM_UF.MaxLength = 2
        Me.txtAtestado_Medico_CRM_UF.Name = "txtAtestado_Medico_CRM_UF"
        Me.txtAtestado_Medico_CRM_UF.Size = New System.Drawing.Size(35, 21)
        Me.txtAtestado_Medico_CRM_UF.TabIndex = 13
        '
        'lblAtestado_Medico_CRM_UF
        '
        Me.lblAtestado_Medico_CRM_UF.Location = New System.Drawing.Point(264, 50)
        Me.lblAtestado_Medico_CRM_UF.Name = "lblAtestado_Medico_CRM_UF"
        Me.lblAtestado_Medico_CRM_UF.Size = New System.Drawing.Size(22, 17)
        Me.lblAtestado_Medico_CRM_UF.TabIndex = 14
        Me.lblAtestado_Medico_CRM_UF.Text = "UF"
        '
        'txtAtestado_Medico_CRM_Numero
        '
        Me.txtAtestado_Medico_CRM_Numero.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_Medico_CRM_Numero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_Medico_CRM_Numero.Location = New System.Drawing.Point(194, 47)
        Me.txtAtestado_Medico_CRM_Numero.MaxLength = 8
        Me.txtAtestado_Medico_CRM_Numero.Name = "txtAtestado_Medico_CRM_Numero"
        Me.txtAtestado_Medico_CRM_Numero.Size = New System.Drawing.Size(64, 21)
        Me.txtAtestado_Medico_CRM_Numero.TabIndex = 11
        Me.txtAtestado_Medico_CRM_Numero.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAtestado_Medico_CRM_Numero
        '
        Me.lblAtestado_Medico_CRM_Numero.Location = New System.Drawing.Point(136, 50)
        Me.lblAtestado_Medico_CRM_Numero.Name = "lblAtestado_Medico_CRM_Numero"
        Me.lblAtestado_Medico_CRM_Numero.Size = New System.Drawing.Size(52, 17)
        Me.lblAtestado_Medico_CRM_Numero.TabIndex = 12
        Me.lblAtestado_Medico_CRM_Numero.Text = "Número"
        '
        'txtAtestado_Medico_Nome
        '
        Me.txtAtestado_Medico_Nome.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_Medico_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAtestado_Medico_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_Medico_Nome.Location = New System.Drawing.Point(66, 22)
        Me.txtAtestado_Medico_Nome.MaxLength = 39
        Me.txtAtestado_Medico_Nome.Name = "txtAtestado_Medico_Nome"
        Me.txtAtestado_Medico_Nome.Size = New System.Drawing.Size(261, 21)
        Me.txtAtestado_Medico_Nome.TabIndex = 9
        '
        'lblAtestado_Medico_Nome
        '
        Me.lblAtestado_Medico_Nome.Location = New System.Drawing.Point(8, 26)
        Me.lblAtestado_Medico_Nome.Name = "lblAtestado_Medico_Nome"
        Me.lblAtestado_Medico_Nome.Size = New System.Drawing.Size(52, 17)
        Me.lblAtestado_Medico_Nome.TabIndex = 10
        Me.lblAtestado_Medico_Nome.Text = "Nome:"
        '
        'gbAtestado_Unidade_Data
        '
        Me.gbAtestado_Unidade_Data.Controls.Add(Me.txtAtestado_Hora)
        Me.gbAtestado_Unidade_Data.Controls.Add(Me.txtAtestado_Data)
        Me.gbAtestado_Unidade_Data.Controls.Add(Me.lblAtestado_Data)
        Me.gbAtestado_Unidade_Data.Location = New System.Drawing.Point(10, 33)
        Me.gbAtestado_Unidade_Data.Name = "gbAtestado_Unidade_Data"
        Me.gbAtestado_Unidade_Data.Size = New System.Drawing.Size(327, 68)
        Me.gbAtestado_Unidade_Data.TabIndex = 28
        Me.gbAtestado_Unidade_Data.TabStop = False
        Me.gbAtestado_Unidade_Data.Text = "Data Hora Atendimento"
        '
        'txtAtestado_Hora
        '
        Me.txtAtestado_Hora.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_Hora.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_Hora.Location = New System.Drawing.Point(260, 31)
        Me.txtAtestado_Hora.MaxLength = 4
        Me.txtAtestado_Hora.Name = "txtAtestado_Hora"
        Me.txtAtestado_Hora.Size = New System.Drawing.Size(53, 21)
        Me.txtAtestado_Hora.TabIndex = 38
        '
        'txtAtestado_Data
        '
        Me.txtAtestado_Data.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_Data.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_Data.Location = New System.Drawing.Point(165, 31)
        Me.txtAtestado_Data.MaxLength = 10
        Me.txtAtestado_Data.Name = "txtAtestado_Data"
        Me.txtAtestado_Data.Size = New System.Drawing.Size(89, 21)
        Me.txtAtestado_Data.TabIndex = 37
        '
        'lblAtestado_Data
        '
        Me.lblAtestado_Data.Location = New System.Drawing.Point(8, 32)
        Me.lblAtestado_Data.Name = "lblAtestado_Data"
        Me.lblAtestado_Data.Size = New System.Drawing.Size(151, 17)
        Me.lblAtestado_Data.TabIndex = 36
        Me.lblAtestado_Data.Text = "Data/Hora Atendimento"
        Me.lblAtestado_Data.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbDias_CID
        '
        Me.gbDias_CID.Controls.Add(Me.txtAtestado_DiasTratamento)
        Me.gbDias_CID.Controls.Add(Me.txtAtestado_Codigo_CID)
        Me.gbDias_CID.Controls.Add(Me.lblAtestado_Codigo_CID)
        Me.gbDias_CID.Controls.Add(Me.lblAtestado_DiasTratamento)
        Me.gbDias_CID.Location = New System.Drawing.Point(510, 20)
        Me.gbDias_CID.Name = "gbDias_CID"
        Me.gbDias_CID.Size = New System.Drawing.Size(190, 81)
        Me.gbDias_CID.TabIndex = 26
        Me.gbDias_CID.TabStop = False
        Me.gbDias_CID.Text = "Dias Tratamento / CID"
        '
        'txtAtestado_DiasTratamento
        '
        Me.txtAtestado_DiasTratamento.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_DiasTratamento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_DiasTratamento.Location = New System.Drawing.Point(114, 20)
        Me.txtAtestado_DiasTratamento.MaxLength = 3
        Me.txtAtestado_DiasTratamento.Name = "txtAtestado_DiasTratamento"
        Me.txtAtestado_DiasTratamento.Size = New System.Drawing.Size(61, 21)
        Me.txtAtestado_DiasTratamento.TabIndex = 12
        '
        'txtAtestado_Codigo_CID
        '
        Me.txtAtestado_Codigo_CID.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_Codigo_CID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_Codigo_CID.Location = New System.Drawing.Point(114, 47)
        Me.txtAtestado_Codigo_CID.MaxLength = 4
        Me.txtAtestado_Codigo_CID.Name = "txtAtestado_Codigo_CID"
        Me.txtAtestado_Codigo_CID.Size = New System.Drawing.Size(61, 21)
        Me.txtAtestado_Codigo_CID.TabIndex = 25
        '
        'lblAtestado_Codigo_CID
        '
        Me.lblAtestado_Codigo_CID.Location = New System.Drawing.Point(15, 51)
        Me.lblAtestado_Codigo_CID.Name = "lblAtestado_Codigo_CID"
        Me.lblAtestado_Codigo_CID.Size = New System.Drawing.Size(75, 17)
        Me.lblAtestado_Codigo_CID.TabIndex = 24
        Me.lblAtestado_Codigo_CID.Text = "Código CID"
        '
        'lblAtestado_DiasTratamento
        '
        Me.lblAtestado_DiasTratamento.Location = New System.Drawing.Point(8, 23)
        Me.lblAtestado_DiasTratamento.Name = "lblAtestado_DiasTratamento"
        Me.lblAtestado_DiasTratamento.Size = New System.Drawing.Size(110, 17)
        Me.lblAtestado_DiasTratamento.TabIndex = 11
        Me.lblAtestado_DiasTratamento.Text = "Dias Tratamento?"
        '
        'lblAtestado_Natureza_Lesao2
        '
        Me.lblAtestado_Natureza_Lesao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAtestado_Natureza_Lesao2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtestado_Natureza_Lesao2.Location = New System.Drawing.Point(500, 162)
        Me.lblAtestado_Natureza_Lesao2.Name = "lblAtestado_Natureza_Lesao2"
        Me.lblAtestado_Natureza_Lesao2.Size = New System.Drawing.Size(474, 16)
        Me.lblAtestado_Natureza_Lesao2.TabIndex = 23
        Me.lblAtestado_Natureza_Lesao2.Text = "Clique para informar a Descrição da Natureza da Lesão (Tabela 17)"
        '
        'lblAtestado_Diagnostico2
        '
        Me.lblAtestado_Diagnostico2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAtestado_Diagnostico2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAtestado_Diagnostico2.Location = New System.Drawing.Point(500, 188)
        Me.lblAtestado_Diagnostico2.Name = "lblAtestado_Diagnostico2"
        Me.lblAtestado_Diagnostico2.Size = New System.Drawing.Size(474, 16)
        Me.lblAtestado_Diagnostico2.TabIndex = 22
        Me.lblAtestado_Diagnostico2.Text = "Clique aqui para informar o Diagnostico Provavel"
        '
        'gbCatOrigem
        '
        Me.gbCatOrigem.Controls.Add(Me.txtAtestado_CAT_Origem_Numero)
        Me.gbCatOrigem.Controls.Add(Me.lblAtestado_CAT_Origem_Numero)
        Me.gbCatOrigem.Controls.Add(Me.txtAtestado_CAT_Origem_Data)
        Me.gbCatOrigem.Controls.Add(Me.lblAtestado_CAT_Origem_Data)
        Me.gbCatOrigem.Location = New System.Drawing.Point(720, 18)
        Me.gbCatOrigem.Name = "gbCatOrigem"
        Me.gbCatOrigem.Size = New System.Drawing.Size(208, 83)
        Me.gbCatOrigem.TabIndex = 21
        Me.gbCatOrigem.TabStop = False
        Me.gbCatOrigem.Text = "CAT de Origem:  Data / Número"
        Me.gbCatOrigem.Visible = False
        '
        'txtAtestado_CAT_Origem_Numero
        '
        Me.txtAtestado_CAT_Origem_Numero.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_CAT_Origem_Numero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_CAT_Origem_Numero.Location = New System.Drawing.Point(64, 45)
        Me.txtAtestado_CAT_Origem_Numero.MaxLength = 15
        Me.txtAtestado_CAT_Origem_Numero.Name = "txtAtestado_CAT_Origem_Numero"
        Me.txtAtestado_CAT_Origem_Numero.Size = New System.Drawing.Size(138, 21)
        Me.txtAtestado_CAT_Origem_Numero.TabIndex = 7
        Me.txtAtestado_CAT_Origem_Numero.Text = "000000000000000"
        '
        'lblAtestado_CAT_Origem_Numero
        '
        Me.lblAtestado_CAT_Origem_Numero.Location = New System.Drawing.Point(6, 49)
        Me.lblAtestado_CAT_Origem_Numero.Name = "lblAtestado_CAT_Origem_Numero"
        Me.lblAtestado_CAT_Origem_Numero.Size = New System.Drawing.Size(52, 17)
        Me.lblAtestado_CAT_Origem_Numero.TabIndex = 8
        Me.lblAtestado_CAT_Origem_Numero.Text = "Número:"
        '
        'txtAtestado_CAT_Origem_Data
        '
        Me.txtAtestado_CAT_Origem_Data.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtestado_CAT_Origem_Data.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtestado_CAT_Origem_Data.Location = New System.Drawing.Point(64, 18)
        Me.txtAtestado_CAT_Origem_Data.MaxLength = 10
        Me.txtAtestado_CAT_Origem_Data.Name = "txtAtestado_CAT_Origem_Data"
        Me.txtAtestado_CAT_Origem_Data.Size = New System.Drawing.Size(88, 21)
        Me.txtAtestado_CAT_Origem_Data.TabIndex = 5
        Me.txtAtestado_CAT_Origem_Data.Text = "0"
        '
        'lblAtestado_CAT_Origem_Data
        '
        Me.lblAtestado_CAT_Origem_Data.Location = New System.Drawing.Point(6, 23)
        Me.lblAtestado_CAT_Origem_Data.Name = "lblAtestado_CAT_Origem_Data"
        Me.lblAtestado_CAT_Origem_Data.Size = New System.Drawing.Size(52, 17)
        Me.lblAtestado_CAT_Origem_Data.TabIndex = 6
        Me.lblAtestado_CAT_Origem_Data.Text = "Data:"
        '
        'gbSituacao_Corpo_Agente
        '
        Me.gbSituacao_Corpo_Agente.Controls.Add(Me.lblLateralidade)
        Me.gbSituacao_Corpo_Agente.Controls.Add(Me.lblSituacaoGeradora)
        Me.gbSituacao_Corpo_Agente.Controls.Add(Me.lblAgenteCausador2)
        Me.gbSituacao_Corpo_Agente.Controls.Add(Me.lblParteCorpo2)
        Me.gbSituacao_Corpo_Agente.Location = New System.Drawing.Point(535, 378)
        Me.gbSituacao_Corpo_Agente.Name = "gbSituacao_Corpo_Agente"
        Me.gbSituacao_Corpo_Agente.Size = New System.Drawing.Size(461, 140)
        Me.gbSituacao_Corpo_Agente.TabIndex = 25
        Me.gbSituacao_Corpo_Agente.TabStop = False
        Me.gbSituacao_Corpo_Agente.Text = "Informações:  Situação Geradora + Parte do Corpo + Agente Causador"
        '
        'lblLateralidade
        '
        Me.lblLateralidade.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLateralidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLateralidade.Location = New System.Drawing.Point(14, 81)
        Me.lblLateralidade.Name = "lblLateralidade"
        Me.lblLateralidade.Size = New System.Drawing.Size(436, 16)
        Me.lblLateralidade.TabIndex = 20
        Me.lblLateralidade.Text = "Clique aqui para informar a Lateralidade"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 455)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(517, 72)
        Me.gbBarra.TabIndex = 143
        Me.gbBarra.TabStop = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(345, 13)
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
        Me.cmdVoltar.Location = New System.Drawing.Point(6, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'ListTipoAcidente
        '
        Me.ListTipoAcidente.BackColor = System.Drawing.SystemColors.Control
        Me.ListTipoAcidente.CheckOnClick = True
        Me.ListTipoAcidente.FormattingEnabled = True
        Me.ListTipoAcidente.Location = New System.Drawing.Point(229, 30)
        Me.ListTipoAcidente.Name = "ListTipoAcidente"
        Me.ListTipoAcidente.Size = New System.Drawing.Size(90, 68)
        Me.ListTipoAcidente.TabIndex = 144
        '
        'lblTipoAcidente
        '
        Me.lblTipoAcidente.AutoSize = True
        Me.lblTipoAcidente.Location = New System.Drawing.Point(234, 12)
        Me.lblTipoAcidente.Name = "lblTipoAcidente"
        Me.lblTipoAcidente.Size = New System.Drawing.Size(84, 13)
        Me.lblTipoAcidente.TabIndex = 145
        Me.lblTipoAcidente.Text = "Tipo Acidente"
        '
        'lblTipoCAT
        '
        Me.lblTipoCAT.AutoSize = True
        Me.lblTipoCAT.Location = New System.Drawing.Point(440, 12)
        Me.lblTipoCAT.Name = "lblTipoCAT"
        Me.lblTipoCAT.Size = New System.Drawing.Size(58, 13)
        Me.lblTipoCAT.TabIndex = 147
        Me.lblTipoCAT.Text = "Tipo CAT"
        '
        'ListTipoCAT
        '
        Me.ListTipoCAT.BackColor = System.Drawing.SystemColors.Control
        Me.ListTipoCAT.CheckOnClick = True
        Me.ListTipoCAT.FormattingEnabled = True
        Me.ListTipoCAT.Location = New System.Drawing.Point(450, 30)
        Me.ListTipoCAT.Name = "ListTipoCAT"
        Me.ListTipoCAT.Size = New System.Drawing.Size(103, 68)
        Me.ListTipoCAT.TabIndex = 146
        '
        'lblCatParcial
        '
        Me.lblCatParcial.AutoSize = True
        Me.lblCatParcial.Location = New System.Drawing.Point(555, 12)
        Me.lblCatParcial.Name = "lblCatParcial"
        Me.lblCatParcial.Size = New System.Drawing.Size(72, 13)
        Me.lblCatParcial.TabIndex = 149
        Me.lblCatParcial.Text = "CAT Parcial"
        '
        'ListCatParcial
        '
        Me.ListCatParcial.BackColor = System.Drawing.SystemColors.Control
        Me.ListCatParcial.CheckOnClick = True
        Me.ListCatParcial.FormattingEnabled = True
        Me.ListCatParcial.Location = New System.Drawing.Point(557, 30)
        Me.ListCatParcial.Name = "ListCatParcial"
        Me.ListCatParcial.Size = New System.Drawing.Size(73, 68)
        Me.ListCatParcial.TabIndex = 148
        '
        'lblComunicouPolicia
        '
        Me.lblComunicouPolicia.Location = New System.Drawing.Point(634, 12)
        Me.lblComunicouPolicia.Name = "lblComunicouPolicia"
        Me.lblComunicouPolicia.Size = New System.Drawing.Size(73, 13)
        Me.lblComunicouPolicia.TabIndex = 151
        Me.lblComunicouPolicia.Text = "Policia?"
        '
        'ListComunicou
        '
        Me.ListComunicou.BackColor = System.Drawing.SystemColors.Control
        Me.ListComunicou.CheckOnClick = True
        Me.ListComunicou.FormattingEnabled = True
        Me.ListComunicou.Location = New System.Drawing.Point(634, 30)
        Me.ListComunicou.Name = "ListComunicou"
        Me.ListComunicou.Size = New System.Drawing.Size(73, 68)
        Me.ListComunicou.TabIndex = 150
        '
        'lblTransito
        '
        Me.lblTransito.AutoSize = True
        Me.lblTransito.Location = New System.Drawing.Point(324, 12)
        Me.lblTransito.Name = "lblTransito"
        Me.lblTransito.Size = New System.Drawing.Size(58, 13)
        Me.lblTransito.TabIndex = 152
        Me.lblTransito.Text = "Trânsito?"
        '
        'ListTransito
        '
        Me.ListTransito.BackColor = System.Drawing.SystemColors.Control
        Me.ListTransito.CheckOnClick = True
        Me.ListTransito.FormattingEnabled = True
        Me.ListTransito.Location = New System.Drawing.Point(322, 30)
        Me.ListTransito.Name = "ListTransito"
        Me.ListTransito.Size = New System.Drawing.Size(124, 68)
        Me.ListTransito.TabIndex = 153
        '
        'txtDataObito
        '
        Me.txtDataObito.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataObito.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataObito.Location = New System.Drawing.Point(732, 32)
        Me.txtDataObito.MaxLength = 10
        Me.txtDataObito.Name = "txtDataObito"
        Me.txtDataObito.Size = New System.Drawing.Size(88, 21)
        Me.txtDataObito.TabIndex = 154
        Me.txtDataObito.Visible = False
        '
        'lblDataObito
        '
        Me.lblDataObito.Location = New System.Drawing.Point(729, 12)
        Me.lblDataObito.Name = "lblDataObito"
        Me.lblDataObito.Size = New System.Drawing.Size(91, 17)
        Me.lblDataObito.TabIndex = 155
        Me.lblDataObito.Text = "Data do Óbito"
        Me.lblDataObito.Visible = False
        '
        'lblEnderecoAcidente1
        '
        Me.lblEnderecoAcidente1.AutoSize = True
        Me.lblEnderecoAcidente1.BackColor = System.Drawing.SystemColors.Control
        Me.lblEnderecoAcidente1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnderecoAcidente1.Location = New System.Drawing.Point(12, 331)
        Me.lblEnderecoAcidente1.Name = "lblEnderecoAcidente1"
        Me.lblEnderecoAcidente1.Size = New System.Drawing.Size(138, 15)
        Me.lblEnderecoAcidente1.TabIndex = 156
        Me.lblEnderecoAcidente1.Text = "Endereço do Acidente:"
        '
        'FrmAfastaAcidente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblEnderecoAcidente1)
        Me.Controls.Add(Me.txtDataObito)
        Me.Controls.Add(Me.chkLocalEmpresa)
        Me.Controls.Add(Me.lblEnderecoAcidente2)
        Me.Controls.Add(Me.lblDataObito)
        Me.Controls.Add(Me.ListTransito)
        Me.Controls.Add(Me.lblTransito)
        Me.Controls.Add(Me.lblComunicouPolicia)
        Me.Controls.Add(Me.ListComunicou)
        Me.Controls.Add(Me.lblCatParcial)
        Me.Controls.Add(Me.ListCatParcial)
        Me.Controls.Add(Me.lblTipoCAT)
        Me.Controls.Add(Me.ListTipoCAT)
        Me.Controls.Add(Me.lblTipoAcidente)
        Me.Controls.Add(Me.ListTipoAcidente)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbSituacao_Corpo_Agente)
        Me.Controls.Add(Me.gbAtestadoMedico)
        Me.Controls.Add(Me.gbLocalAcidente)
        Me.Controls.Add(Me.gbDataHora)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmAfastaAcidente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Informações do Afastamento por ACIDENTE (e-Social)"
        Me.gbDataHora.ResumeLayout(False)
        Me.gbDataHora.PerformLayout()
        Me.gbLocalAcidente.ResumeLayout(False)
        Me.gbAtestadoMedico.ResumeLayout(False)
        Me.gbAtestadoMedico.PerformLayout()
        Me.gbMedico.ResumeLayout(False)
        Me.gbMedico.PerformLayout()
        Me.gbAtestado_Unidade_Data.ResumeLayout(False)
        Me.gbAtestado_Unidade_Data.PerformLayout()
        Me.gbDias_CID.ResumeLayout(False)
        Me.gbDias_CID.PerformLayout()
        Me.gbCatOrigem.ResumeLayout(False)
        Me.gbCatOrigem.PerformLayout()
        Me.gbSituacao_Corpo_Agente.ResumeLayout(False)
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbDataHora As System.Windows.Forms.GroupBox
    Friend WithEvents txtHoraAcidente As System.Windows.Forms.TextBox
    Friend WithEvents lblDataAcidente2 As System.Windows.Forms.Label
    Friend WithEvents lblDataAcidente1 As System.Windows.Forms.Label
    Friend WithEvents txtHorasTrabAntes As System.Windows.Forms.TextBox
    Friend WithEvents lblHorasTrabAntes As System.Windows.Forms.Label
    Friend WithEvents lblSituacaoGeradora As System.Windows.Forms.Label
    Friend WithEvents lblTipoLocalAcidente As System.Windows.Forms.Label
    Friend WithEvents gbLocalAcidente As System.Windows.Forms.GroupBox
    Friend WithEvents chkLocalEmpresa As System.Windows.Forms.CheckBox
    Friend WithEvents lblEnderecoAcidente2 As System.Windows.Forms.Label
    Friend WithEvents lblEspecificaLocalAcidente As System.Windows.Forms.Label
    Friend WithEvents lblParteCorpo2 As System.Windows.Forms.Label
    Friend WithEvents lblAgenteCausador2 As System.Windows.Forms.Label
    Friend WithEvents gbAtestadoMedico As System.Windows.Forms.GroupBox
    Friend WithEvents txtAtestado_Codigo_CID As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_Codigo_CID As System.Windows.Forms.Label
    Friend WithEvents lblAtestado_Natureza_Lesao2 As System.Windows.Forms.Label
    Friend WithEvents lblAtestado_Diagnostico2 As System.Windows.Forms.Label
    Friend WithEvents gbCatOrigem As System.Windows.Forms.GroupBox
    Friend WithEvents txtAtestado_CAT_Origem_Numero As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_CAT_Origem_Numero As System.Windows.Forms.Label
    Friend WithEvents txtAtestado_CAT_Origem_Data As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_CAT_Origem_Data As System.Windows.Forms.Label
    Friend WithEvents txtAtestado_DiasTratamento As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_DiasTratamento As System.Windows.Forms.Label
    Friend WithEvents gbSituacao_Corpo_Agente As System.Windows.Forms.GroupBox
    Friend WithEvents gbDias_CID As System.Windows.Forms.GroupBox
    Friend WithEvents gbMedico As System.Windows.Forms.GroupBox
    Friend WithEvents txtAtestado_Medico_CRM_UF As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_Medico_CRM_UF As System.Windows.Forms.Label
    Friend WithEvents txtAtestado_Medico_CRM_Numero As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_Medico_CRM_Numero As System.Windows.Forms.Label
    Friend WithEvents txtAtestado_Medico_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_Medico_Nome As System.Windows.Forms.Label
    Friend WithEvents gbAtestado_Unidade_Data As System.Windows.Forms.GroupBox
    Friend WithEvents txtAtestado_Hora As System.Windows.Forms.TextBox
    Friend WithEvents txtAtestado_Data As System.Windows.Forms.TextBox
    Friend WithEvents lblAtestado_Data As System.Windows.Forms.Label
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltarcomTeste As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents ListTipoAcidente As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTipoAcidente As System.Windows.Forms.Label
    Friend WithEvents lblTipoCAT As System.Windows.Forms.Label
    Friend WithEvents ListTipoCAT As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblCatParcial As System.Windows.Forms.Label
    Friend WithEvents ListCatParcial As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblComunicouPolicia As System.Windows.Forms.Label
    Friend WithEvents ListComunicou As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAfastado As System.Windows.Forms.Label
    Friend WithEvents ListAfastado As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblInternado As System.Windows.Forms.Label
    Friend WithEvents ListInternado As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAtestado_Diagnostico1 As System.Windows.Forms.Label
    Friend WithEvents lblAtestado_Natureza_Lesao1 As System.Windows.Forms.Label
    Friend WithEvents lblTransito As System.Windows.Forms.Label
    Friend WithEvents ListTransito As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAtestado_Medico_OC_Tipo2 As System.Windows.Forms.Label
    Friend WithEvents lblAtestado_Medico_OC_Tipo As System.Windows.Forms.Label
    Friend WithEvents lblLateralidade As System.Windows.Forms.Label
    Friend WithEvents lblCodAcidTrab1 As System.Windows.Forms.Label
    Friend WithEvents lblCodAcidTrab2 As System.Windows.Forms.Label
    Friend WithEvents txtDataObito As System.Windows.Forms.TextBox
    Friend WithEvents lblDataObito As System.Windows.Forms.Label
    Friend WithEvents lblEnderecoAcidente1 As System.Windows.Forms.Label
End Class
