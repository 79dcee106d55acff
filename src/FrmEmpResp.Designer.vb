<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmpResp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEmpResp))
        Me.gb_RespEmp = New System.Windows.Forms.GroupBox()
        Me.chk_CaepfTipo3 = New System.Windows.Forms.CheckBox()
        Me.chk_CaepfTipo2 = New System.Windows.Forms.CheckBox()
        Me.chk_CaepfTipo1 = New System.Windows.Forms.CheckBox()
        Me.lblRespEmp_CAEPF_Tipo = New System.Windows.Forms.Label()
        Me.txtRespEmp_CAEPF = New System.Windows.Forms.TextBox()
        Me.lblRespEmp_CAEPF = New System.Windows.Forms.Label()
        Me.txtRespEmp_CPF = New System.Windows.Forms.TextBox()
        Me.lblRespEmp_CPF = New System.Windows.Forms.Label()
        Me.txtRespEmp_Nome = New System.Windows.Forms.TextBox()
        Me.lblRespEmp_Nome = New System.Windows.Forms.Label()
        Me.gb_RespRH = New System.Windows.Forms.GroupBox()
        Me.txtRespRH_CPF = New System.Windows.Forms.TextBox()
        Me.lblRespRH_CPF = New System.Windows.Forms.Label()
        Me.txtRespRH_Nome = New System.Windows.Forms.TextBox()
        Me.lblRespRH_Nome = New System.Windows.Forms.Label()
        Me.gb_RespMedico = New System.Windows.Forms.GroupBox()
        Me.txtRespMedico_CRM = New System.Windows.Forms.TextBox()
        Me.lblRespMedico_CRM = New System.Windows.Forms.Label()
        Me.txtRespMedico_CPF = New System.Windows.Forms.TextBox()
        Me.lblRespMedico_CPF = New System.Windows.Forms.Label()
        Me.txtRespMedico_Nome = New System.Windows.Forms.TextBox()
        Me.lblRespMedico_Nome = New System.Windows.Forms.Label()
        Me.gb_RespEngenheiro = New System.Windows.Forms.GroupBox()
        Me.txtRespEngenheiro_CREA = New System.Windows.Forms.TextBox()
        Me.lblRespEngenheiro_CREA = New System.Windows.Forms.Label()
        Me.txtRespEngenheiro_CPF = New System.Windows.Forms.TextBox()
        Me.lblRespEngenheiro_CPF = New System.Windows.Forms.Label()
        Me.txtRespEngenheiro_Nome = New System.Windows.Forms.TextBox()
        Me.lblRespEngenheiro_Nome = New System.Windows.Forms.Label()
        Me.gb_RespContador = New System.Windows.Forms.GroupBox()
        Me.txtRespContador_CRC = New System.Windows.Forms.TextBox()
        Me.lblRespContador_CRC = New System.Windows.Forms.Label()
        Me.txtRespContador_CPF = New System.Windows.Forms.TextBox()
        Me.lblRespContador_CPF = New System.Windows.Forms.Label()
        Me.txtRespContador_Nome = New System.Windows.Forms.TextBox()
        Me.lblRespContador_Nome = New System.Windows.Forms.Label()
        Me.lblDataInicio = New System.Windows.Forms.Label()
        Me.txtDataInicio = New System.Windows.Forms.TextBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.chkDeixarBranco = New System.Windows.Forms.CheckBox()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.gb_RespEmp.SuspendLayout
        Me.gb_RespRH.SuspendLayout
        Me.gb_RespMedico.SuspendLayout
        Me.gb_RespEngenheiro.SuspendLayout
        Me.gb_RespContador.SuspendLayout
        Me.gbBarra.SuspendLayout
        Me.gbForm.SuspendLayout
        Me.SuspendLayout
        '
        'gb_RespEmp
        '
        Me.gb_RespEmp.Controls.Add(Me.chk_CaepfTipo3)
        Me.gb_RespEmp.Controls.Add(Me.chk_CaepfTipo2)
        Me.gb_RespEmp.Controls.Add(Me.chk_CaepfTipo1)
        Me.gb_RespEmp.Controls.Add(Me.lblRespEmp_CAEPF_Tipo)
        Me.gb_RespEmp.Controls.Add(Me.txtRespEmp_CAEPF)
        Me.gb_RespEmp.Controls.Add(Me.lblRespEmp_CAEPF)
        Me.gb_RespEmp.Controls.Add(Me.txtRespEmp_CPF)
        Me.gb_RespEmp.Controls.Add(Me.lblRespEmp_CPF)
        Me.gb_RespEmp.Controls.Add(Me.txtRespEmp_Nome)
        Me.gb_RespEmp.Controls.Add(Me.lblRespEmp_Nome)
        Me.gb_RespEmp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gb_RespEmp.Location = New System.Drawing.Point(19, 36)
        Me.gb_RespEmp.Name = "gb_RespEmp"
        Me.gb_RespEmp.Size = New System.Drawing.Size(914, 77)
        Me.gb_RespEmp.TabIndex = 0
        Me.gb_RespEmp.TabStop = false
        Me.gb_RespEmp.Text = "Responsável pela Empresa"
        '
        'chk_CaepfTipo3
        '
        Me.chk_CaepfTipo3.AutoSize = true
        Me.chk_CaepfTipo3.Location = New System.Drawing.Point(774, 49)
        Me.chk_CaepfTipo3.Name = "chk_CaepfTipo3"
        Me.chk_CaepfTipo3.Size = New System.Drawing.Size(143, 17)
        Me.chk_CaepfTipo3.TabIndex = 8
        Me.chk_CaepfTipo3.Text = "&3-Segurado Especial"
        Me.chk_CaepfTipo3.UseVisualStyleBackColor = true
        Me.chk_CaepfTipo3.Visible = false
        '
        'chk_CaepfTipo2
        '
        Me.chk_CaepfTipo2.AutoSize = true
        Me.chk_CaepfTipo2.Location = New System.Drawing.Point(774, 32)
        Me.chk_CaepfTipo2.Name = "chk_CaepfTipo2"
        Me.chk_CaepfTipo2.Size = New System.Drawing.Size(121, 17)
        Me.chk_CaepfTipo2.TabIndex = 7
        Me.chk_CaepfTipo2.Text = "&2-Produtor Rural"
        Me.chk_CaepfTipo2.UseVisualStyleBackColor = true
        Me.chk_CaepfTipo2.Visible = false
        '
        'chk_CaepfTipo1
        '
        Me.chk_CaepfTipo1.AutoSize = true
        Me.chk_CaepfTipo1.Location = New System.Drawing.Point(774, 15)
        Me.chk_CaepfTipo1.Name = "chk_CaepfTipo1"
        Me.chk_CaepfTipo1.Size = New System.Drawing.Size(125, 17)
        Me.chk_CaepfTipo1.TabIndex = 6
        Me.chk_CaepfTipo1.Text = "&1-Cont Individual"
        Me.chk_CaepfTipo1.UseVisualStyleBackColor = true
        Me.chk_CaepfTipo1.Visible = false
        '
        'lblRespEmp_CAEPF_Tipo
        '
        Me.lblRespEmp_CAEPF_Tipo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespEmp_CAEPF_Tipo.Location = New System.Drawing.Point(678, 34)
        Me.lblRespEmp_CAEPF_Tipo.Name = "lblRespEmp_CAEPF_Tipo"
        Me.lblRespEmp_CAEPF_Tipo.Size = New System.Drawing.Size(90, 15)
        Me.lblRespEmp_CAEPF_Tipo.TabIndex = 5
        Me.lblRespEmp_CAEPF_Tipo.Text = "Tipo CAEPF ->"
        Me.lblRespEmp_CAEPF_Tipo.Visible = false
        '
        'txtRespEmp_CAEPF
        '
        Me.txtRespEmp_CAEPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespEmp_CAEPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespEmp_CAEPF.Location = New System.Drawing.Point(516, 41)
        Me.txtRespEmp_CAEPF.MaxLength = 14
        Me.txtRespEmp_CAEPF.Name = "txtRespEmp_CAEPF"
        Me.txtRespEmp_CAEPF.Size = New System.Drawing.Size(146, 21)
        Me.txtRespEmp_CAEPF.TabIndex = 4
        Me.txtRespEmp_CAEPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespEmp_CAEPF
        '
        Me.lblRespEmp_CAEPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespEmp_CAEPF.Location = New System.Drawing.Point(513, 21)
        Me.lblRespEmp_CAEPF.Name = "lblRespEmp_CAEPF"
        Me.lblRespEmp_CAEPF.Size = New System.Drawing.Size(149, 15)
        Me.lblRespEmp_CAEPF.TabIndex = 3
        Me.lblRespEmp_CAEPF.Text = "CAEPF"
        '
        'txtRespEmp_CPF
        '
        Me.txtRespEmp_CPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespEmp_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespEmp_CPF.Location = New System.Drawing.Point(350, 41)
        Me.txtRespEmp_CPF.MaxLength = 14
        Me.txtRespEmp_CPF.Name = "txtRespEmp_CPF"
        Me.txtRespEmp_CPF.Size = New System.Drawing.Size(150, 21)
        Me.txtRespEmp_CPF.TabIndex = 2
        Me.txtRespEmp_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespEmp_CPF
        '
        Me.lblRespEmp_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespEmp_CPF.Location = New System.Drawing.Point(347, 21)
        Me.lblRespEmp_CPF.Name = "lblRespEmp_CPF"
        Me.lblRespEmp_CPF.Size = New System.Drawing.Size(171, 15)
        Me.lblRespEmp_CPF.TabIndex = 2
        Me.lblRespEmp_CPF.Text = "CPF Resp. Empresa(*)"
        '
        'txtRespEmp_Nome
        '
        Me.txtRespEmp_Nome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespEmp_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespEmp_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespEmp_Nome.Location = New System.Drawing.Point(12, 41)
        Me.txtRespEmp_Nome.MaxLength = 30
        Me.txtRespEmp_Nome.Name = "txtRespEmp_Nome"
        Me.txtRespEmp_Nome.Size = New System.Drawing.Size(307, 21)
        Me.txtRespEmp_Nome.TabIndex = 1
        '
        'lblRespEmp_Nome
        '
        Me.lblRespEmp_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespEmp_Nome.Location = New System.Drawing.Point(12, 21)
        Me.lblRespEmp_Nome.Name = "lblRespEmp_Nome"
        Me.lblRespEmp_Nome.Size = New System.Drawing.Size(224, 16)
        Me.lblRespEmp_Nome.TabIndex = 0
        Me.lblRespEmp_Nome.Text = "Nome Responsável pela Empresa(*)"
        '
        'gb_RespRH
        '
        Me.gb_RespRH.Controls.Add(Me.txtRespRH_CPF)
        Me.gb_RespRH.Controls.Add(Me.lblRespRH_CPF)
        Me.gb_RespRH.Controls.Add(Me.txtRespRH_Nome)
        Me.gb_RespRH.Controls.Add(Me.lblRespRH_Nome)
        Me.gb_RespRH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gb_RespRH.Location = New System.Drawing.Point(19, 119)
        Me.gb_RespRH.Name = "gb_RespRH"
        Me.gb_RespRH.Size = New System.Drawing.Size(662, 67)
        Me.gb_RespRH.TabIndex = 1
        Me.gb_RespRH.TabStop = false
        Me.gb_RespRH.Text = "Responsável pelo RH/Depto Pessoal"
        '
        'txtRespRH_CPF
        '
        Me.txtRespRH_CPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespRH_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespRH_CPF.Location = New System.Drawing.Point(350, 41)
        Me.txtRespRH_CPF.MaxLength = 14
        Me.txtRespRH_CPF.Name = "txtRespRH_CPF"
        Me.txtRespRH_CPF.Size = New System.Drawing.Size(150, 21)
        Me.txtRespRH_CPF.TabIndex = 4
        Me.txtRespRH_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespRH_CPF
        '
        Me.lblRespRH_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespRH_CPF.Location = New System.Drawing.Point(350, 23)
        Me.lblRespRH_CPF.Name = "lblRespRH_CPF"
        Me.lblRespRH_CPF.Size = New System.Drawing.Size(168, 15)
        Me.lblRespRH_CPF.TabIndex = 2
        Me.lblRespRH_CPF.Text = "CPF Responsável RH/DP(*)"
        '
        'txtRespRH_Nome
        '
        Me.txtRespRH_Nome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespRH_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespRH_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespRH_Nome.Location = New System.Drawing.Point(12, 41)
        Me.txtRespRH_Nome.MaxLength = 30
        Me.txtRespRH_Nome.Name = "txtRespRH_Nome"
        Me.txtRespRH_Nome.Size = New System.Drawing.Size(307, 21)
        Me.txtRespRH_Nome.TabIndex = 3
        '
        'lblRespRH_Nome
        '
        Me.lblRespRH_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespRH_Nome.Location = New System.Drawing.Point(12, 21)
        Me.lblRespRH_Nome.Name = "lblRespRH_Nome"
        Me.lblRespRH_Nome.Size = New System.Drawing.Size(262, 15)
        Me.lblRespRH_Nome.TabIndex = 0
        Me.lblRespRH_Nome.Text = "Nome Responsável pelo RH/DP(*)"
        '
        'gb_RespMedico
        '
        Me.gb_RespMedico.Controls.Add(Me.txtRespMedico_CRM)
        Me.gb_RespMedico.Controls.Add(Me.lblRespMedico_CRM)
        Me.gb_RespMedico.Controls.Add(Me.txtRespMedico_CPF)
        Me.gb_RespMedico.Controls.Add(Me.lblRespMedico_CPF)
        Me.gb_RespMedico.Controls.Add(Me.txtRespMedico_Nome)
        Me.gb_RespMedico.Controls.Add(Me.lblRespMedico_Nome)
        Me.gb_RespMedico.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gb_RespMedico.Location = New System.Drawing.Point(19, 192)
        Me.gb_RespMedico.Name = "gb_RespMedico"
        Me.gb_RespMedico.Size = New System.Drawing.Size(662, 67)
        Me.gb_RespMedico.TabIndex = 2
        Me.gb_RespMedico.TabStop = false
        Me.gb_RespMedico.Text = "Médico do Trabalho"
        '
        'txtRespMedico_CRM
        '
        Me.txtRespMedico_CRM.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespMedico_CRM.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespMedico_CRM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespMedico_CRM.Location = New System.Drawing.Point(516, 40)
        Me.txtRespMedico_CRM.MaxLength = 16
        Me.txtRespMedico_CRM.Name = "txtRespMedico_CRM"
        Me.txtRespMedico_CRM.Size = New System.Drawing.Size(106, 21)
        Me.txtRespMedico_CRM.TabIndex = 7
        Me.txtRespMedico_CRM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespMedico_CRM
        '
        Me.lblRespMedico_CRM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespMedico_CRM.Location = New System.Drawing.Point(516, 21)
        Me.lblRespMedico_CRM.Name = "lblRespMedico_CRM"
        Me.lblRespMedico_CRM.Size = New System.Drawing.Size(106, 16)
        Me.lblRespMedico_CRM.TabIndex = 4
        Me.lblRespMedico_CRM.Text = "CRM do Médico"
        '
        'txtRespMedico_CPF
        '
        Me.txtRespMedico_CPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespMedico_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespMedico_CPF.Location = New System.Drawing.Point(350, 41)
        Me.txtRespMedico_CPF.MaxLength = 14
        Me.txtRespMedico_CPF.Name = "txtRespMedico_CPF"
        Me.txtRespMedico_CPF.Size = New System.Drawing.Size(150, 21)
        Me.txtRespMedico_CPF.TabIndex = 6
        Me.txtRespMedico_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespMedico_CPF
        '
        Me.lblRespMedico_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespMedico_CPF.Location = New System.Drawing.Point(350, 21)
        Me.lblRespMedico_CPF.Name = "lblRespMedico_CPF"
        Me.lblRespMedico_CPF.Size = New System.Drawing.Size(168, 16)
        Me.lblRespMedico_CPF.TabIndex = 2
        Me.lblRespMedico_CPF.Text = "CPF do Médico"
        '
        'txtRespMedico_Nome
        '
        Me.txtRespMedico_Nome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespMedico_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespMedico_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespMedico_Nome.Location = New System.Drawing.Point(12, 41)
        Me.txtRespMedico_Nome.MaxLength = 30
        Me.txtRespMedico_Nome.Name = "txtRespMedico_Nome"
        Me.txtRespMedico_Nome.Size = New System.Drawing.Size(307, 21)
        Me.txtRespMedico_Nome.TabIndex = 5
        '
        'lblRespMedico_Nome
        '
        Me.lblRespMedico_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespMedico_Nome.Location = New System.Drawing.Point(12, 21)
        Me.lblRespMedico_Nome.Name = "lblRespMedico_Nome"
        Me.lblRespMedico_Nome.Size = New System.Drawing.Size(184, 16)
        Me.lblRespMedico_Nome.TabIndex = 0
        Me.lblRespMedico_Nome.Text = "Nome do Médico do Trabalho"
        '
        'gb_RespEngenheiro
        '
        Me.gb_RespEngenheiro.Controls.Add(Me.txtRespEngenheiro_CREA)
        Me.gb_RespEngenheiro.Controls.Add(Me.lblRespEngenheiro_CREA)
        Me.gb_RespEngenheiro.Controls.Add(Me.txtRespEngenheiro_CPF)
        Me.gb_RespEngenheiro.Controls.Add(Me.lblRespEngenheiro_CPF)
        Me.gb_RespEngenheiro.Controls.Add(Me.txtRespEngenheiro_Nome)
        Me.gb_RespEngenheiro.Controls.Add(Me.lblRespEngenheiro_Nome)
        Me.gb_RespEngenheiro.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gb_RespEngenheiro.Location = New System.Drawing.Point(19, 265)
        Me.gb_RespEngenheiro.Name = "gb_RespEngenheiro"
        Me.gb_RespEngenheiro.Size = New System.Drawing.Size(662, 67)
        Me.gb_RespEngenheiro.TabIndex = 3
        Me.gb_RespEngenheiro.TabStop = false
        Me.gb_RespEngenheiro.Text = "Engenheiro de Segurança"
        '
        'txtRespEngenheiro_CREA
        '
        Me.txtRespEngenheiro_CREA.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespEngenheiro_CREA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespEngenheiro_CREA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespEngenheiro_CREA.Location = New System.Drawing.Point(516, 39)
        Me.txtRespEngenheiro_CREA.MaxLength = 16
        Me.txtRespEngenheiro_CREA.Name = "txtRespEngenheiro_CREA"
        Me.txtRespEngenheiro_CREA.Size = New System.Drawing.Size(106, 21)
        Me.txtRespEngenheiro_CREA.TabIndex = 10
        Me.txtRespEngenheiro_CREA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespEngenheiro_CREA
        '
        Me.lblRespEngenheiro_CREA.Location = New System.Drawing.Point(516, 19)
        Me.lblRespEngenheiro_CREA.Name = "lblRespEngenheiro_CREA"
        Me.lblRespEngenheiro_CREA.Size = New System.Drawing.Size(106, 15)
        Me.lblRespEngenheiro_CREA.TabIndex = 6
        Me.lblRespEngenheiro_CREA.Text = "CREA Engenheiro"
        '
        'txtRespEngenheiro_CPF
        '
        Me.txtRespEngenheiro_CPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespEngenheiro_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespEngenheiro_CPF.Location = New System.Drawing.Point(350, 41)
        Me.txtRespEngenheiro_CPF.MaxLength = 14
        Me.txtRespEngenheiro_CPF.Name = "txtRespEngenheiro_CPF"
        Me.txtRespEngenheiro_CPF.Size = New System.Drawing.Size(150, 21)
        Me.txtRespEngenheiro_CPF.TabIndex = 9
        Me.txtRespEngenheiro_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespEngenheiro_CPF
        '
        Me.lblRespEngenheiro_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespEngenheiro_CPF.Location = New System.Drawing.Point(350, 21)
        Me.lblRespEngenheiro_CPF.Name = "lblRespEngenheiro_CPF"
        Me.lblRespEngenheiro_CPF.Size = New System.Drawing.Size(168, 15)
        Me.lblRespEngenheiro_CPF.TabIndex = 2
        Me.lblRespEngenheiro_CPF.Text = "CPF do Engenheiro"
        '
        'txtRespEngenheiro_Nome
        '
        Me.txtRespEngenheiro_Nome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespEngenheiro_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespEngenheiro_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespEngenheiro_Nome.Location = New System.Drawing.Point(12, 41)
        Me.txtRespEngenheiro_Nome.MaxLength = 30
        Me.txtRespEngenheiro_Nome.Name = "txtRespEngenheiro_Nome"
        Me.txtRespEngenheiro_Nome.Size = New System.Drawing.Size(307, 21)
        Me.txtRespEngenheiro_Nome.TabIndex = 8
        '
        'lblRespEngenheiro_Nome
        '
        Me.lblRespEngenheiro_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRespEngenheiro_Nome.Location = New System.Drawing.Point(12, 21)
        Me.lblRespEngenheiro_Nome.Name = "lblRespEngenheiro_Nome"
        Me.lblRespEngenheiro_Nome.Size = New System.Drawing.Size(184, 15)
        Me.lblRespEngenheiro_Nome.TabIndex = 0
        Me.lblRespEngenheiro_Nome.Text = "Nome do Engenheiro"
        '
        'gb_RespContador
        '
        Me.gb_RespContador.Controls.Add(Me.txtRespContador_CRC)
        Me.gb_RespContador.Controls.Add(Me.lblRespContador_CRC)
        Me.gb_RespContador.Controls.Add(Me.txtRespContador_CPF)
        Me.gb_RespContador.Controls.Add(Me.lblRespContador_CPF)
        Me.gb_RespContador.Controls.Add(Me.txtRespContador_Nome)
        Me.gb_RespContador.Controls.Add(Me.lblRespContador_Nome)
        Me.gb_RespContador.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gb_RespContador.Location = New System.Drawing.Point(19, 338)
        Me.gb_RespContador.Name = "gb_RespContador"
        Me.gb_RespContador.Size = New System.Drawing.Size(662, 67)
        Me.gb_RespContador.TabIndex = 4
        Me.gb_RespContador.TabStop = false
        Me.gb_RespContador.Text = "Contador"
        '
        'txtRespContador_CRC
        '
        Me.txtRespContador_CRC.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespContador_CRC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespContador_CRC.Location = New System.Drawing.Point(516, 41)
        Me.txtRespContador_CRC.MaxLength = 16
        Me.txtRespContador_CRC.Name = "txtRespContador_CRC"
        Me.txtRespContador_CRC.Size = New System.Drawing.Size(106, 21)
        Me.txtRespContador_CRC.TabIndex = 13
        Me.txtRespContador_CRC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespContador_CRC
        '
        Me.lblRespContador_CRC.Location = New System.Drawing.Point(513, 21)
        Me.lblRespContador_CRC.Name = "lblRespContador_CRC"
        Me.lblRespContador_CRC.Size = New System.Drawing.Size(114, 16)
        Me.lblRespContador_CRC.TabIndex = 6
        Me.lblRespContador_CRC.Text = "CRC Contador(*)"
        '
        'txtRespContador_CPF
        '
        Me.txtRespContador_CPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespContador_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespContador_CPF.Location = New System.Drawing.Point(350, 41)
        Me.txtRespContador_CPF.MaxLength = 14
        Me.txtRespContador_CPF.Name = "txtRespContador_CPF"
        Me.txtRespContador_CPF.Size = New System.Drawing.Size(150, 21)
        Me.txtRespContador_CPF.TabIndex = 12
        Me.txtRespContador_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRespContador_CPF
        '
        Me.lblRespContador_CPF.Location = New System.Drawing.Point(350, 21)
        Me.lblRespContador_CPF.Name = "lblRespContador_CPF"
        Me.lblRespContador_CPF.Size = New System.Drawing.Size(168, 16)
        Me.lblRespContador_CPF.TabIndex = 2
        Me.lblRespContador_CPF.Text = "CPF do Contador(*)"
        '
        'txtRespContador_Nome
        '
        Me.txtRespContador_Nome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtRespContador_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRespContador_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtRespContador_Nome.Location = New System.Drawing.Point(12, 41)
        Me.txtRespContador_Nome.MaxLength = 30
        Me.txtRespContador_Nome.Name = "txtRespContador_Nome"
        Me.txtRespContador_Nome.Size = New System.Drawing.Size(307, 21)
        Me.txtRespContador_Nome.TabIndex = 11
        '
        'lblRespContador_Nome
        '
        Me.lblRespContador_Nome.Location = New System.Drawing.Point(12, 21)
        Me.lblRespContador_Nome.Name = "lblRespContador_Nome"
        Me.lblRespContador_Nome.Size = New System.Drawing.Size(184, 16)
        Me.lblRespContador_Nome.TabIndex = 0
        Me.lblRespContador_Nome.Text = "Nome do Contador(*)"
        '
        'lblDataInicio
        '
        Me.lblDataInicio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDataInicio.Location = New System.Drawing.Point(27, 12)
        Me.lblDataInicio.Name = "lblDataInicio"
        Me.lblDataInicio.Size = New System.Drawing.Size(152, 16)
        Me.lblDataInicio.TabIndex = 5
        Me.lblDataInicio.Text = "Data Início deste Quadro"
        Me.lblDataInicio.Visible = false
        '
        'txtDataInicio
        '
        Me.txtDataInicio.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataInicio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDataInicio.Location = New System.Drawing.Point(188, 9)
        Me.txtDataInicio.Name = "txtDataInicio"
        Me.txtDataInicio.Size = New System.Drawing.Size(149, 21)
        Me.txtDataInicio.TabIndex = 0
        Me.txtDataInicio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataInicio.Visible = false
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Location = New System.Drawing.Point(42, 454)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(681, 64)
        Me.gbBarra.TabIndex = 124
        Me.gbBarra.TabStop = false
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"),System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(471, 18)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 44
        Me.cmdVoltarcomTeste.Text = "   &OK"
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = false
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"),System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(61, 472)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = false
        '
        'chkDeixarBranco
        '
        Me.chkDeixarBranco.AutoSize = true
        Me.chkDeixarBranco.ForeColor = System.Drawing.Color.Red
        Me.chkDeixarBranco.Location = New System.Drawing.Point(42, 17)
        Me.chkDeixarBranco.Name = "chkDeixarBranco"
        Me.chkDeixarBranco.Size = New System.Drawing.Size(385, 17)
        Me.chkDeixarBranco.TabIndex = 7
        Me.chkDeixarBranco.Text = "&B  =  Deixar Tudo em Branco para Preencher depois ( Precisa para eSocial )"
        Me.chkDeixarBranco.UseVisualStyleBackColor = true
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblAviso)
        Me.gbForm.Controls.Add(Me.gb_RespEmp)
        Me.gbForm.Controls.Add(Me.gb_RespRH)
        Me.gbForm.Controls.Add(Me.txtDataInicio)
        Me.gbForm.Controls.Add(Me.gb_RespMedico)
        Me.gbForm.Controls.Add(Me.lblDataInicio)
        Me.gbForm.Controls.Add(Me.gb_RespEngenheiro)
        Me.gbForm.Controls.Add(Me.gb_RespContador)
        Me.gbForm.Location = New System.Drawing.Point(42, 40)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(950, 408)
        Me.gbForm.TabIndex = 125
        Me.gbForm.TabStop = false
        '
        'lblAviso
        '
        Me.lblAviso.Location = New System.Drawing.Point(343, 12)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(142, 16)
        Me.lblAviso.TabIndex = 6
        Me.lblAviso.Text = "(*) Deveria Preencher"
        '
        'FrmEmpResp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = false
        Me.Controls.Add(Me.chkDeixarBranco)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEmpResp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Empresa - RESPONSÁVEIS"
        Me.gb_RespEmp.ResumeLayout(false)
        Me.gb_RespEmp.PerformLayout
        Me.gb_RespRH.ResumeLayout(false)
        Me.gb_RespRH.PerformLayout
        Me.gb_RespMedico.ResumeLayout(false)
        Me.gb_RespMedico.PerformLayout
        Me.gb_RespEngenheiro.ResumeLayout(false)
        Me.gb_RespEngenheiro.PerformLayout
        Me.gb_RespContador.ResumeLayout(false)
        Me.gb_RespContador.PerformLayout
        Me.gbBarra.ResumeLayout(false)
        Me.gbForm.ResumeLayout(false)
        Me.gbForm.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents gb_RespEmp As System.Windows.Forms.GroupBox
    Friend WithEvents lblRespEmp_Nome As System.Windows.Forms.Label
    Friend WithEvents lblRespEmp_CPF As System.Windows.Forms.Label
    Friend WithEvents txtRespEmp_Nome As System.Windows.Forms.TextBox
    Friend WithEvents gb_RespRH As System.Windows.Forms.GroupBox
    Friend WithEvents lblRespRH_CPF As System.Windows.Forms.Label
    Friend WithEvents txtRespRH_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblRespRH_Nome As System.Windows.Forms.Label
    Friend WithEvents gb_RespMedico As System.Windows.Forms.GroupBox
    Friend WithEvents txtRespMedico_CPF As System.Windows.Forms.TextBox
    Friend WithEvents lblRespMedico_CPF As System.Windows.Forms.Label
    Friend WithEvents txtRespMedico_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblRespMedico_Nome As System.Windows.Forms.Label
    Friend WithEvents gb_RespEngenheiro As System.Windows.Forms.GroupBox
    Friend WithEvents txtRespEngenheiro_CPF As System.Windows.Forms.TextBox
    Friend WithEvents lblRespEngenheiro_CPF As System.Windows.Forms.Label
    Friend WithEvents txtRespEngenheiro_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblRespEngenheiro_Nome As System.Windows.Forms.Label
    Friend WithEvents gb_RespContador As System.Windows.Forms.GroupBox
    Friend WithEvents txtRespContador_CPF As System.Windows.Forms.TextBox
    Friend WithEvents lblRespContador_CPF As System.Windows.Forms.Label
    Friend WithEvents txtRespContador_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblRespContador_Nome As System.Windows.Forms.Label
    Friend WithEvents lblRespMedico_CRM As System.Windows.Forms.Label
    Friend WithEvents txtRespMedico_CRM As System.Windows.Forms.TextBox
    Friend WithEvents txtRespEngenheiro_CREA As System.Windows.Forms.TextBox
    Friend WithEvents lblRespEngenheiro_CREA As System.Windows.Forms.Label
    Friend WithEvents txtRespContador_CRC As System.Windows.Forms.TextBox
    Friend WithEvents lblRespContador_CRC As System.Windows.Forms.Label
    Friend WithEvents lblDataInicio As System.Windows.Forms.Label
    Friend WithEvents txtDataInicio As System.Windows.Forms.TextBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltarcomTeste As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents txtRespEmp_CPF As System.Windows.Forms.TextBox
    Friend WithEvents txtRespRH_CPF As System.Windows.Forms.TextBox
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents txtRespEmp_CAEPF As System.Windows.Forms.TextBox
    Friend WithEvents lblRespEmp_CAEPF As System.Windows.Forms.Label
    Friend WithEvents chk_CaepfTipo2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_CaepfTipo1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblRespEmp_CAEPF_Tipo As System.Windows.Forms.Label
    Friend WithEvents chk_CaepfTipo3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeixarBranco As System.Windows.Forms.CheckBox
End Class
