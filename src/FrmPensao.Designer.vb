<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmPensao
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPensao))
        Me.lblREG1 = New System.Windows.Forms.Label()
        Me.lblData1 = New System.Windows.Forms.Label()
        Me.lblREG2 = New System.Windows.Forms.Label()
        Me.lblBanco1 = New System.Windows.Forms.Label()
        Me.lblPensao_Agencia = New System.Windows.Forms.Label()
        Me.txtPensao_Agencia = New System.Windows.Forms.TextBox()
        Me.txtPensao_Conta = New System.Windows.Forms.TextBox()
        Me.lblPensao_Conta = New System.Windows.Forms.Label()
        Me.lblPensao_Nome = New System.Windows.Forms.Label()
        Me.txtPensao_Nome = New System.Windows.Forms.TextBox()
        Me.txtPensao_CPF = New System.Windows.Forms.TextBox()
        Me.lblPensao_CPF = New System.Windows.Forms.Label()
        Me.txtPensao_DataInicio = New System.Windows.Forms.TextBox()
        Me.lblPensao_TipoConta = New System.Windows.Forms.Label()
        Me.ListTiposConta = New System.Windows.Forms.ListBox()
        Me.ListBancos = New System.Windows.Forms.ListBox()
        Me.lblPensao_Formula = New System.Windows.Forms.Label()
        Me.ListFormula = New System.Windows.Forms.ListBox()
        Me.txtPensao_ValorFixo = New System.Windows.Forms.TextBox()
        Me.lblPensao_ValorFixo = New System.Windows.Forms.Label()
        Me.txtPensao_Qtd_SM = New System.Windows.Forms.TextBox()
        Me.lblPensao_Qtd_SM = New System.Windows.Forms.Label()
        Me.txtPensao_Desconto = New System.Windows.Forms.TextBox()
        Me.lblPensao_Desconto = New System.Windows.Forms.Label()
        Me.Gb1 = New System.Windows.Forms.GroupBox()
        Me.chkPensao_13Sal = New System.Windows.Forms.CheckBox()
        Me.chkPensao_Ferias = New System.Windows.Forms.CheckBox()
        Me.lblPensao_Outras = New System.Windows.Forms.Label()
        Me.ListOutras = New System.Windows.Forms.ListBox()
        Me.txtPensao_DataFinal = New System.Windows.Forms.TextBox()
        Me.lblPensao_DataFinal = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdHELP = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.ListRelacionamento = New System.Windows.Forms.CheckedListBox()
        Me.lblRelacionamento = New System.Windows.Forms.Label()
        Me.txtPensao_DataNascimento = New System.Windows.Forms.TextBox()
        Me.lblPensao_DataNascimento = New System.Windows.Forms.Label()
        Me.gbBanco = New System.Windows.Forms.GroupBox()
        Me.Gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.gbBanco.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblREG1
        '
        Me.lblREG1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREG1.Location = New System.Drawing.Point(36, 30)
        Me.lblREG1.Name = "lblREG1"
        Me.lblREG1.Size = New System.Drawing.Size(846, 16)
        Me.lblREG1.TabIndex = 8
        Me.lblREG1.Text = "Funcionário que vai pagar a Pensão"
        Me.lblREG1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblData1
        '
        Me.lblData1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData1.Location = New System.Drawing.Point(662, 81)
        Me.lblData1.Name = "lblData1"
        Me.lblData1.Size = New System.Drawing.Size(120, 16)
        Me.lblData1.TabIndex = 5
        Me.lblData1.Text = "Data Início Pensão"
        Me.lblData1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblREG2
        '
        Me.lblREG2.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblREG2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblREG2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREG2.Location = New System.Drawing.Point(36, 50)
        Me.lblREG2.Name = "lblREG2"
        Me.lblREG2.Size = New System.Drawing.Size(876, 21)
        Me.lblREG2.TabIndex = 9
        Me.lblREG2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBanco1
        '
        Me.lblBanco1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBanco1.Location = New System.Drawing.Point(17, 17)
        Me.lblBanco1.Name = "lblBanco1"
        Me.lblBanco1.Size = New System.Drawing.Size(176, 16)
        Me.lblBanco1.TabIndex = 10
        Me.lblBanco1.Text = "Banco para Depositar"
        Me.lblBanco1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBanco1.Visible = False
        '
        'lblPensao_Agencia
        '
        Me.lblPensao_Agencia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Agencia.Location = New System.Drawing.Point(201, 17)
        Me.lblPensao_Agencia.Name = "lblPensao_Agencia"
        Me.lblPensao_Agencia.Size = New System.Drawing.Size(98, 16)
        Me.lblPensao_Agencia.TabIndex = 12
        Me.lblPensao_Agencia.Text = "Agencia Banco"
        Me.lblPensao_Agencia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPensao_Agencia.Visible = False
        '
        'txtPensao_Agencia
        '
        Me.txtPensao_Agencia.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_Agencia.Enabled = False
        Me.txtPensao_Agencia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_Agencia.Location = New System.Drawing.Point(201, 36)
        Me.txtPensao_Agencia.MaxLength = 6
        Me.txtPensao_Agencia.Name = "txtPensao_Agencia"
        Me.txtPensao_Agencia.Size = New System.Drawing.Size(88, 21)
        Me.txtPensao_Agencia.TabIndex = 4
        Me.txtPensao_Agencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPensao_Agencia.Visible = False
        '
        'txtPensao_Conta
        '
        Me.txtPensao_Conta.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_Conta.Enabled = False
        Me.txtPensao_Conta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_Conta.Location = New System.Drawing.Point(305, 36)
        Me.txtPensao_Conta.Name = "txtPensao_Conta"
        Me.txtPensao_Conta.Size = New System.Drawing.Size(96, 21)
        Me.txtPensao_Conta.TabIndex = 5
        Me.txtPensao_Conta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPensao_Conta.Visible = False
        '
        'lblPensao_Conta
        '
        Me.lblPensao_Conta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Conta.Location = New System.Drawing.Point(305, 17)
        Me.lblPensao_Conta.Name = "lblPensao_Conta"
        Me.lblPensao_Conta.Size = New System.Drawing.Size(88, 16)
        Me.lblPensao_Conta.TabIndex = 14
        Me.lblPensao_Conta.Text = "Conta"
        Me.lblPensao_Conta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPensao_Conta.Visible = False
        '
        'lblPensao_Nome
        '
        Me.lblPensao_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Nome.Location = New System.Drawing.Point(36, 81)
        Me.lblPensao_Nome.Name = "lblPensao_Nome"
        Me.lblPensao_Nome.Size = New System.Drawing.Size(340, 16)
        Me.lblPensao_Nome.TabIndex = 16
        Me.lblPensao_Nome.Text = "Nome da Pensionista"
        Me.lblPensao_Nome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPensao_Nome
        '
        Me.txtPensao_Nome.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPensao_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_Nome.Location = New System.Drawing.Point(36, 101)
        Me.txtPensao_Nome.MaxLength = 40
        Me.txtPensao_Nome.Name = "txtPensao_Nome"
        Me.txtPensao_Nome.Size = New System.Drawing.Size(341, 21)
        Me.txtPensao_Nome.TabIndex = 0
        '
        'txtPensao_CPF
        '
        Me.txtPensao_CPF.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_CPF.Location = New System.Drawing.Point(385, 101)
        Me.txtPensao_CPF.MaxLength = 11
        Me.txtPensao_CPF.Name = "txtPensao_CPF"
        Me.txtPensao_CPF.Size = New System.Drawing.Size(144, 21)
        Me.txtPensao_CPF.TabIndex = 1
        Me.txtPensao_CPF.Tag = "1"
        Me.txtPensao_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPensao_CPF
        '
        Me.lblPensao_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_CPF.Location = New System.Drawing.Point(385, 81)
        Me.lblPensao_CPF.Name = "lblPensao_CPF"
        Me.lblPensao_CPF.Size = New System.Drawing.Size(140, 16)
        Me.lblPensao_CPF.TabIndex = 18
        Me.lblPensao_CPF.Text = "CPF da Pensionista"
        Me.lblPensao_CPF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPensao_DataInicio
        '
        Me.txtPensao_DataInicio.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_DataInicio.Enabled = False
        Me.txtPensao_DataInicio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_DataInicio.Location = New System.Drawing.Point(662, 101)
        Me.txtPensao_DataInicio.Name = "txtPensao_DataInicio"
        Me.txtPensao_DataInicio.Size = New System.Drawing.Size(120, 21)
        Me.txtPensao_DataInicio.TabIndex = 2
        Me.txtPensao_DataInicio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPensao_TipoConta
        '
        Me.lblPensao_TipoConta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_TipoConta.Location = New System.Drawing.Point(417, 17)
        Me.lblPensao_TipoConta.Name = "lblPensao_TipoConta"
        Me.lblPensao_TipoConta.Size = New System.Drawing.Size(152, 16)
        Me.lblPensao_TipoConta.TabIndex = 25
        Me.lblPensao_TipoConta.Text = "Tipo Conta"
        Me.lblPensao_TipoConta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPensao_TipoConta.Visible = False
        '
        'ListTiposConta
        '
        Me.ListTiposConta.BackColor = System.Drawing.Color.Azure
        Me.ListTiposConta.Enabled = False
        Me.ListTiposConta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTiposConta.Location = New System.Drawing.Point(417, 36)
        Me.ListTiposConta.Name = "ListTiposConta"
        Me.ListTiposConta.Size = New System.Drawing.Size(152, 17)
        Me.ListTiposConta.TabIndex = 6
        Me.ListTiposConta.Visible = False
        '
        'ListBancos
        '
        Me.ListBancos.BackColor = System.Drawing.SystemColors.Control
        Me.ListBancos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBancos.Location = New System.Drawing.Point(17, 36)
        Me.ListBancos.Name = "ListBancos"
        Me.ListBancos.Size = New System.Drawing.Size(176, 17)
        Me.ListBancos.TabIndex = 3
        Me.ListBancos.Visible = False
        '
        'lblPensao_Formula
        '
        Me.lblPensao_Formula.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Formula.Location = New System.Drawing.Point(33, 247)
        Me.lblPensao_Formula.Name = "lblPensao_Formula"
        Me.lblPensao_Formula.Size = New System.Drawing.Size(192, 16)
        Me.lblPensao_Formula.TabIndex = 29
        Me.lblPensao_Formula.Text = "Formula para Cálculo da Pensão"
        Me.lblPensao_Formula.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListFormula
        '
        Me.ListFormula.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.ListFormula.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFormula.Location = New System.Drawing.Point(33, 266)
        Me.ListFormula.Name = "ListFormula"
        Me.ListFormula.ScrollAlwaysVisible = True
        Me.ListFormula.Size = New System.Drawing.Size(832, 17)
        Me.ListFormula.TabIndex = 7
        '
        'txtPensao_ValorFixo
        '
        Me.txtPensao_ValorFixo.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_ValorFixo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_ValorFixo.Location = New System.Drawing.Point(145, 330)
        Me.txtPensao_ValorFixo.MaxLength = 6
        Me.txtPensao_ValorFixo.Name = "txtPensao_ValorFixo"
        Me.txtPensao_ValorFixo.Size = New System.Drawing.Size(96, 21)
        Me.txtPensao_ValorFixo.TabIndex = 9
        Me.txtPensao_ValorFixo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensao_ValorFixo.Visible = False
        '
        'lblPensao_ValorFixo
        '
        Me.lblPensao_ValorFixo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_ValorFixo.Location = New System.Drawing.Point(145, 314)
        Me.lblPensao_ValorFixo.Name = "lblPensao_ValorFixo"
        Me.lblPensao_ValorFixo.Size = New System.Drawing.Size(96, 16)
        Me.lblPensao_ValorFixo.TabIndex = 32
        Me.lblPensao_ValorFixo.Text = "Valor Fixo"
        Me.lblPensao_ValorFixo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPensao_ValorFixo.Visible = False
        '
        'txtPensao_Qtd_SM
        '
        Me.txtPensao_Qtd_SM.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_Qtd_SM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_Qtd_SM.Location = New System.Drawing.Point(257, 330)
        Me.txtPensao_Qtd_SM.MaxLength = 6
        Me.txtPensao_Qtd_SM.Name = "txtPensao_Qtd_SM"
        Me.txtPensao_Qtd_SM.Size = New System.Drawing.Size(96, 21)
        Me.txtPensao_Qtd_SM.TabIndex = 10
        Me.txtPensao_Qtd_SM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensao_Qtd_SM.Visible = False
        '
        'lblPensao_Qtd_SM
        '
        Me.lblPensao_Qtd_SM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Qtd_SM.Location = New System.Drawing.Point(257, 314)
        Me.lblPensao_Qtd_SM.Name = "lblPensao_Qtd_SM"
        Me.lblPensao_Qtd_SM.Size = New System.Drawing.Size(104, 16)
        Me.lblPensao_Qtd_SM.TabIndex = 34
        Me.lblPensao_Qtd_SM.Text = "Qtd Sal Minimos"
        Me.lblPensao_Qtd_SM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPensao_Qtd_SM.Visible = False
        '
        'txtPensao_Desconto
        '
        Me.txtPensao_Desconto.AcceptsTab = True
        Me.txtPensao_Desconto.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_Desconto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_Desconto.Location = New System.Drawing.Point(33, 330)
        Me.txtPensao_Desconto.MaxLength = 6
        Me.txtPensao_Desconto.Name = "txtPensao_Desconto"
        Me.txtPensao_Desconto.Size = New System.Drawing.Size(96, 21)
        Me.txtPensao_Desconto.TabIndex = 8
        Me.txtPensao_Desconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensao_Desconto.Visible = False
        '
        'lblPensao_Desconto
        '
        Me.lblPensao_Desconto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Desconto.Location = New System.Drawing.Point(33, 314)
        Me.lblPensao_Desconto.Name = "lblPensao_Desconto"
        Me.lblPensao_Desconto.Size = New System.Drawing.Size(96, 16)
        Me.lblPensao_Desconto.TabIndex = 36
        Me.lblPensao_Desconto.Text = "% Desconto"
        Me.lblPensao_Desconto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPensao_Desconto.Visible = False
        '
        'Gb1
        '
        Me.Gb1.Controls.Add(Me.chkPensao_13Sal)
        Me.Gb1.Controls.Add(Me.chkPensao_Ferias)
        Me.Gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gb1.Location = New System.Drawing.Point(377, 298)
        Me.Gb1.Name = "Gb1"
        Me.Gb1.Size = New System.Drawing.Size(184, 75)
        Me.Gb1.TabIndex = 37
        Me.Gb1.TabStop = False
        Me.Gb1.Text = "Incidências"
        Me.Gb1.Visible = False
        '
        'chkPensao_13Sal
        '
        Me.chkPensao_13Sal.Checked = True
        Me.chkPensao_13Sal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPensao_13Sal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPensao_13Sal.Location = New System.Drawing.Point(8, 46)
        Me.chkPensao_13Sal.Name = "chkPensao_13Sal"
        Me.chkPensao_13Sal.Size = New System.Drawing.Size(160, 16)
        Me.chkPensao_13Sal.TabIndex = 1
        Me.chkPensao_13Sal.Tag = "Indica se a Pensão vai ser descontada no 13o. Salario"
        Me.chkPensao_13Sal.Text = "no 13o.Salário"
        '
        'chkPensao_Ferias
        '
        Me.chkPensao_Ferias.Checked = True
        Me.chkPensao_Ferias.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPensao_Ferias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPensao_Ferias.Location = New System.Drawing.Point(8, 24)
        Me.chkPensao_Ferias.Name = "chkPensao_Ferias"
        Me.chkPensao_Ferias.Size = New System.Drawing.Size(160, 16)
        Me.chkPensao_Ferias.TabIndex = 0
        Me.chkPensao_Ferias.Tag = "Indica se a Pensão será descontada tambem no Cálculo das Férias"
        Me.chkPensao_Ferias.Text = "nas FÉRIAS"
        '
        'lblPensao_Outras
        '
        Me.lblPensao_Outras.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_Outras.Location = New System.Drawing.Point(577, 286)
        Me.lblPensao_Outras.Name = "lblPensao_Outras"
        Me.lblPensao_Outras.Size = New System.Drawing.Size(280, 16)
        Me.lblPensao_Outras.TabIndex = 38
        Me.lblPensao_Outras.Text = "Pensionistas deste Funcionário"
        '
        'ListOutras
        '
        Me.ListOutras.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.ListOutras.Enabled = False
        Me.ListOutras.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListOutras.Location = New System.Drawing.Point(577, 304)
        Me.ListOutras.Name = "ListOutras"
        Me.ListOutras.Size = New System.Drawing.Size(280, 69)
        Me.ListOutras.TabIndex = 39
        '
        'txtPensao_DataFinal
        '
        Me.txtPensao_DataFinal.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_DataFinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_DataFinal.Location = New System.Drawing.Point(792, 101)
        Me.txtPensao_DataFinal.Name = "txtPensao_DataFinal"
        Me.txtPensao_DataFinal.Size = New System.Drawing.Size(120, 21)
        Me.txtPensao_DataFinal.TabIndex = 41
        Me.txtPensao_DataFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPensao_DataFinal.Visible = False
        '
        'lblPensao_DataFinal
        '
        Me.lblPensao_DataFinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_DataFinal.Location = New System.Drawing.Point(792, 81)
        Me.lblPensao_DataFinal.Name = "lblPensao_DataFinal"
        Me.lblPensao_DataFinal.Size = New System.Drawing.Size(120, 16)
        Me.lblPensao_DataFinal.TabIndex = 42
        Me.lblPensao_DataFinal.Text = "Data Final Pensão"
        Me.lblPensao_DataFinal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPensao_DataFinal.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdHELP)
        Me.gbBarra.Controls.Add(Me.cmdImprimir)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(56, 444)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(929, 64)
        Me.gbBarra.TabIndex = 52
        Me.gbBarra.TabStop = False
        '
        'cmdHELP
        '
        Me.cmdHELP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHELP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHELP.Image = CType(resources.GetObject("cmdHELP.Image"), System.Drawing.Image)
        Me.cmdHELP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHELP.Location = New System.Drawing.Point(757, 15)
        Me.cmdHELP.Name = "cmdHELP"
        Me.cmdHELP.Size = New System.Drawing.Size(120, 40)
        Me.cmdHELP.TabIndex = 48
        Me.cmdHELP.Text = "Duvidas?" & vbCrLf & "Vídeo" & vbCrLf & vbCrLf
        Me.cmdHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHELP.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(529, 15)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(120, 40)
        Me.cmdImprimir.TabIndex = 47
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(16, 15)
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
        Me.cmdGravar.Location = New System.Drawing.Point(253, 15)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.ListRelacionamento)
        Me.gbForm.Controls.Add(Me.lblRelacionamento)
        Me.gbForm.Controls.Add(Me.txtPensao_DataNascimento)
        Me.gbForm.Controls.Add(Me.lblPensao_DataNascimento)
        Me.gbForm.Controls.Add(Me.gbBanco)
        Me.gbForm.Controls.Add(Me.lblREG1)
        Me.gbForm.Controls.Add(Me.lblData1)
        Me.gbForm.Controls.Add(Me.txtPensao_DataFinal)
        Me.gbForm.Controls.Add(Me.lblREG2)
        Me.gbForm.Controls.Add(Me.lblPensao_DataFinal)
        Me.gbForm.Controls.Add(Me.lblPensao_Formula)
        Me.gbForm.Controls.Add(Me.ListOutras)
        Me.gbForm.Controls.Add(Me.lblPensao_Outras)
        Me.gbForm.Controls.Add(Me.Gb1)
        Me.gbForm.Controls.Add(Me.lblPensao_Nome)
        Me.gbForm.Controls.Add(Me.txtPensao_Desconto)
        Me.gbForm.Controls.Add(Me.lblPensao_CPF)
        Me.gbForm.Controls.Add(Me.lblPensao_Desconto)
        Me.gbForm.Controls.Add(Me.txtPensao_Qtd_SM)
        Me.gbForm.Controls.Add(Me.txtPensao_ValorFixo)
        Me.gbForm.Controls.Add(Me.txtPensao_DataInicio)
        Me.gbForm.Controls.Add(Me.txtPensao_CPF)
        Me.gbForm.Controls.Add(Me.ListFormula)
        Me.gbForm.Controls.Add(Me.txtPensao_Nome)
        Me.gbForm.Controls.Add(Me.lblPensao_ValorFixo)
        Me.gbForm.Controls.Add(Me.lblPensao_Qtd_SM)
        Me.gbForm.Location = New System.Drawing.Point(56, 26)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(929, 389)
        Me.gbForm.TabIndex = 53
        Me.gbForm.TabStop = False
        '
        'ListRelacionamento
        '
        Me.ListRelacionamento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListRelacionamento.FormattingEnabled = True
        Me.ListRelacionamento.Location = New System.Drawing.Point(36, 147)
        Me.ListRelacionamento.Name = "ListRelacionamento"
        Me.ListRelacionamento.Size = New System.Drawing.Size(226, 68)
        Me.ListRelacionamento.TabIndex = 48
        '
        'lblRelacionamento
        '
        Me.lblRelacionamento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelacionamento.Location = New System.Drawing.Point(36, 128)
        Me.lblRelacionamento.Name = "lblRelacionamento"
        Me.lblRelacionamento.Size = New System.Drawing.Size(178, 16)
        Me.lblRelacionamento.TabIndex = 47
        Me.lblRelacionamento.Text = "Relacionamento"
        Me.lblRelacionamento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPensao_DataNascimento
        '
        Me.txtPensao_DataNascimento.BackColor = System.Drawing.SystemColors.Control
        Me.txtPensao_DataNascimento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao_DataNascimento.Location = New System.Drawing.Point(536, 101)
        Me.txtPensao_DataNascimento.Name = "txtPensao_DataNascimento"
        Me.txtPensao_DataNascimento.Size = New System.Drawing.Size(120, 21)
        Me.txtPensao_DataNascimento.TabIndex = 44
        Me.txtPensao_DataNascimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPensao_DataNascimento
        '
        Me.lblPensao_DataNascimento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPensao_DataNascimento.Location = New System.Drawing.Point(536, 81)
        Me.lblPensao_DataNascimento.Name = "lblPensao_DataNascimento"
        Me.lblPensao_DataNascimento.Size = New System.Drawing.Size(120, 16)
        Me.lblPensao_DataNascimento.TabIndex = 45
        Me.lblPensao_DataNascimento.Text = "Data Nascimento"
        Me.lblPensao_DataNascimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbBanco
        '
        Me.gbBanco.Controls.Add(Me.lblBanco1)
        Me.gbBanco.Controls.Add(Me.lblPensao_Agencia)
        Me.gbBanco.Controls.Add(Me.lblPensao_Conta)
        Me.gbBanco.Controls.Add(Me.lblPensao_TipoConta)
        Me.gbBanco.Controls.Add(Me.ListTiposConta)
        Me.gbBanco.Controls.Add(Me.ListBancos)
        Me.gbBanco.Controls.Add(Me.txtPensao_Conta)
        Me.gbBanco.Controls.Add(Me.txtPensao_Agencia)
        Me.gbBanco.Location = New System.Drawing.Point(292, 128)
        Me.gbBanco.Name = "gbBanco"
        Me.gbBanco.Size = New System.Drawing.Size(620, 71)
        Me.gbBanco.TabIndex = 43
        Me.gbBanco.TabStop = False
        Me.gbBanco.Text = "Conta Banco da Pensionista"
        Me.gbBanco.Visible = False
        '
        'FrmPensao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPensao"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Pensionista"
        Me.Gb1.ResumeLayout(False)
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gbBanco.ResumeLayout(False)
        Me.gbBanco.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblData1 As System.Windows.Forms.Label
    Friend WithEvents lblBanco1 As System.Windows.Forms.Label
    Friend WithEvents lblPensao_Agencia As System.Windows.Forms.Label
    Friend WithEvents txtPensao_Agencia As System.Windows.Forms.TextBox
    Friend WithEvents txtPensao_Conta As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_Conta As System.Windows.Forms.Label
    Friend WithEvents lblPensao_Nome As System.Windows.Forms.Label
    Friend WithEvents txtPensao_CPF As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_CPF As System.Windows.Forms.Label
    Friend WithEvents txtPensao_DataInicio As System.Windows.Forms.TextBox
    Friend WithEvents txtPensao_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_TipoConta As System.Windows.Forms.Label
    Friend WithEvents lblREG1 As System.Windows.Forms.Label
    Friend WithEvents lblREG2 As System.Windows.Forms.Label
    Friend WithEvents ListBancos As System.Windows.Forms.ListBox
    Friend WithEvents ListTiposConta As System.Windows.Forms.ListBox
    Friend WithEvents lblPensao_Formula As System.Windows.Forms.Label
    Friend WithEvents ListFormula As System.Windows.Forms.ListBox
    Friend WithEvents txtPensao_ValorFixo As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_ValorFixo As System.Windows.Forms.Label
    Friend WithEvents txtPensao_Qtd_SM As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_Qtd_SM As System.Windows.Forms.Label
    Friend WithEvents txtPensao_Desconto As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_Desconto As System.Windows.Forms.Label
    Friend WithEvents Gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPensao_Ferias As System.Windows.Forms.CheckBox
    Friend WithEvents chkPensao_13Sal As System.Windows.Forms.CheckBox
    Friend WithEvents lblPensao_Outras As System.Windows.Forms.Label
    Friend WithEvents ListOutras As System.Windows.Forms.ListBox
    Friend WithEvents txtPensao_DataFinal As System.Windows.Forms.TextBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdHELP As System.Windows.Forms.Button
    Friend WithEvents gbBanco As System.Windows.Forms.GroupBox
    Friend WithEvents txtPensao_DataNascimento As System.Windows.Forms.TextBox
    Friend WithEvents lblPensao_DataNascimento As System.Windows.Forms.Label
    Friend WithEvents lblRelacionamento As System.Windows.Forms.Label
    Friend WithEvents ListRelacionamento As CheckedListBox
    Friend WithEvents lblPensao_DataFinal As Label
End Class
