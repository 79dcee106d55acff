<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCalcV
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCalcV))
        Me.gbINFO = New System.Windows.Forms.GroupBox()
        Me.lblNumeroCalculo = New System.Windows.Forms.Label()
        Me.lblFuncao2 = New System.Windows.Forms.Label()
        Me.lblFuncao1 = New System.Windows.Forms.Label()
        Me.lblAfasta2 = New System.Windows.Forms.Label()
        Me.lblAfasta1 = New System.Windows.Forms.Label()
        Me.lblFerias2 = New System.Windows.Forms.Label()
        Me.lblFerias1 = New System.Windows.Forms.Label()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.lblReg1 = New System.Windows.Forms.Label()
        Me.lblDataDem2 = New System.Windows.Forms.Label()
        Me.lblDataDem1 = New System.Windows.Forms.Label()
        Me.lblDataAdm2 = New System.Windows.Forms.Label()
        Me.lblDataAdm1 = New System.Windows.Forms.Label()
        Me.lblLT2 = New System.Windows.Forms.Label()
        Me.lblLT1 = New System.Windows.Forms.Label()
        Me.lblCC2 = New System.Windows.Forms.Label()
        Me.lblCC1 = New System.Windows.Forms.Label()
        Me.lblFilial2 = New System.Windows.Forms.Label()
        Me.lblFilial1 = New System.Windows.Forms.Label()
        Me.lblNome2 = New System.Windows.Forms.Label()
        Me.lblNome1 = New System.Windows.Forms.Label()
        Me.ListCalc = New System.Windows.Forms.ListBox()
        Me.chkApenasFolha = New System.Windows.Forms.CheckBox()
        Me.chkApenasFerias = New System.Windows.Forms.CheckBox()
        Me.ListTotais = New System.Windows.Forms.ListBox()
        Me.lblFolha1 = New System.Windows.Forms.Label()
        Me.lblFolha2 = New System.Windows.Forms.Label()
        Me.cmdNova = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdProximo = New System.Windows.Forms.Button()
        Me.cmdVolta = New System.Windows.Forms.Button()
        Me.gbINFO.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbINFO
        '
        Me.gbINFO.Controls.Add(Me.lblNumeroCalculo)
        Me.gbINFO.Controls.Add(Me.lblFuncao2)
        Me.gbINFO.Controls.Add(Me.lblFuncao1)
        Me.gbINFO.Controls.Add(Me.lblAfasta2)
        Me.gbINFO.Controls.Add(Me.lblAfasta1)
        Me.gbINFO.Controls.Add(Me.lblFerias2)
        Me.gbINFO.Controls.Add(Me.lblFerias1)
        Me.gbINFO.Controls.Add(Me.lblReg2)
        Me.gbINFO.Controls.Add(Me.lblReg1)
        Me.gbINFO.Controls.Add(Me.lblDataDem2)
        Me.gbINFO.Controls.Add(Me.lblDataDem1)
        Me.gbINFO.Controls.Add(Me.lblDataAdm2)
        Me.gbINFO.Controls.Add(Me.lblDataAdm1)
        Me.gbINFO.Controls.Add(Me.lblLT2)
        Me.gbINFO.Controls.Add(Me.lblLT1)
        Me.gbINFO.Controls.Add(Me.lblCC2)
        Me.gbINFO.Controls.Add(Me.lblCC1)
        Me.gbINFO.Controls.Add(Me.lblFilial2)
        Me.gbINFO.Controls.Add(Me.lblFilial1)
        Me.gbINFO.Controls.Add(Me.lblNome2)
        Me.gbINFO.Controls.Add(Me.lblNome1)
        Me.gbINFO.Location = New System.Drawing.Point(16, 15)
        Me.gbINFO.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbINFO.Name = "gbINFO"
        Me.gbINFO.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbINFO.Size = New System.Drawing.Size(1323, 164)
        Me.gbINFO.TabIndex = 1
        Me.gbINFO.TabStop = False
        Me.gbINFO.Text = "Informações do Funcionário"
        '
        'lblNumeroCalculo
        '
        Me.lblNumeroCalculo.AutoSize = True
        Me.lblNumeroCalculo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumeroCalculo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroCalculo.Location = New System.Drawing.Point(8, 135)
        Me.lblNumeroCalculo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumeroCalculo.Name = "lblNumeroCalculo"
        Me.lblNumeroCalculo.Size = New System.Drawing.Size(88, 19)
        Me.lblNumeroCalculo.TabIndex = 16
        Me.lblNumeroCalculo.Text = "Calculo No."
        '
        'lblFuncao2
        '
        Me.lblFuncao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFuncao2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncao2.Location = New System.Drawing.Point(693, 121)
        Me.lblFuncao2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFuncao2.Name = "lblFuncao2"
        Me.lblFuncao2.Size = New System.Drawing.Size(339, 20)
        Me.lblFuncao2.TabIndex = 19
        '
        'lblFuncao1
        '
        Me.lblFuncao1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncao1.Location = New System.Drawing.Point(573, 121)
        Me.lblFuncao1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFuncao1.Name = "lblFuncao1"
        Me.lblFuncao1.Size = New System.Drawing.Size(113, 20)
        Me.lblFuncao1.TabIndex = 18
        Me.lblFuncao1.Text = "Função"
        '
        'lblAfasta2
        '
        Me.lblAfasta2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAfasta2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfasta2.Location = New System.Drawing.Point(128, 108)
        Me.lblAfasta2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAfasta2.Name = "lblAfasta2"
        Me.lblAfasta2.Size = New System.Drawing.Size(437, 20)
        Me.lblAfasta2.TabIndex = 17
        '
        'lblAfasta1
        '
        Me.lblAfasta1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfasta1.Location = New System.Drawing.Point(8, 108)
        Me.lblAfasta1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAfasta1.Name = "lblAfasta1"
        Me.lblAfasta1.Size = New System.Drawing.Size(107, 20)
        Me.lblAfasta1.TabIndex = 16
        Me.lblAfasta1.Text = "Afastamento"
        '
        'lblFerias2
        '
        Me.lblFerias2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFerias2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFerias2.Location = New System.Drawing.Point(128, 79)
        Me.lblFerias2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFerias2.Name = "lblFerias2"
        Me.lblFerias2.Size = New System.Drawing.Size(437, 20)
        Me.lblFerias2.TabIndex = 15
        '
        'lblFerias1
        '
        Me.lblFerias1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFerias1.Location = New System.Drawing.Point(12, 79)
        Me.lblFerias1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFerias1.Name = "lblFerias1"
        Me.lblFerias1.Size = New System.Drawing.Size(80, 20)
        Me.lblFerias1.TabIndex = 14
        Me.lblFerias1.Text = "Férias"
        '
        'lblReg2
        '
        Me.lblReg2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblReg2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg2.Location = New System.Drawing.Point(12, 47)
        Me.lblReg2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(95, 25)
        Me.lblReg2.TabIndex = 13
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReg1
        '
        Me.lblReg1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg1.Location = New System.Drawing.Point(12, 22)
        Me.lblReg1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReg1.Name = "lblReg1"
        Me.lblReg1.Size = New System.Drawing.Size(80, 20)
        Me.lblReg1.TabIndex = 12
        Me.lblReg1.Text = "Registro"
        '
        'lblDataDem2
        '
        Me.lblDataDem2.BackColor = System.Drawing.Color.White
        Me.lblDataDem2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataDem2.ForeColor = System.Drawing.Color.Red
        Me.lblDataDem2.Location = New System.Drawing.Point(1187, 121)
        Me.lblDataDem2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDataDem2.Name = "lblDataDem2"
        Me.lblDataDem2.Size = New System.Drawing.Size(120, 20)
        Me.lblDataDem2.TabIndex = 11
        Me.lblDataDem2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataDem1
        '
        Me.lblDataDem1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataDem1.Location = New System.Drawing.Point(1053, 121)
        Me.lblDataDem1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDataDem1.Name = "lblDataDem1"
        Me.lblDataDem1.Size = New System.Drawing.Size(125, 20)
        Me.lblDataDem1.TabIndex = 10
        Me.lblDataDem1.Text = "Data Demissão"
        '
        'lblDataAdm2
        '
        Me.lblDataAdm2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDataAdm2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataAdm2.Location = New System.Drawing.Point(1187, 71)
        Me.lblDataAdm2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDataAdm2.Name = "lblDataAdm2"
        Me.lblDataAdm2.Size = New System.Drawing.Size(120, 20)
        Me.lblDataAdm2.TabIndex = 9
        Me.lblDataAdm2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataAdm1
        '
        Me.lblDataAdm1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataAdm1.Location = New System.Drawing.Point(1053, 71)
        Me.lblDataAdm1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDataAdm1.Name = "lblDataAdm1"
        Me.lblDataAdm1.Size = New System.Drawing.Size(125, 20)
        Me.lblDataAdm1.TabIndex = 8
        Me.lblDataAdm1.Text = "Data Admissão"
        '
        'lblLT2
        '
        Me.lblLT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLT2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLT2.Location = New System.Drawing.Point(693, 96)
        Me.lblLT2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLT2.Name = "lblLT2"
        Me.lblLT2.Size = New System.Drawing.Size(339, 20)
        Me.lblLT2.TabIndex = 7
        '
        'lblLT1
        '
        Me.lblLT1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLT1.Location = New System.Drawing.Point(573, 96)
        Me.lblLT1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLT1.Name = "lblLT1"
        Me.lblLT1.Size = New System.Drawing.Size(113, 20)
        Me.lblLT1.TabIndex = 6
        Me.lblLT1.Text = "Local Trab"
        '
        'lblCC2
        '
        Me.lblCC2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCC2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCC2.Location = New System.Drawing.Point(693, 71)
        Me.lblCC2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCC2.Name = "lblCC2"
        Me.lblCC2.Size = New System.Drawing.Size(339, 20)
        Me.lblCC2.TabIndex = 5
        '
        'lblCC1
        '
        Me.lblCC1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCC1.Location = New System.Drawing.Point(573, 71)
        Me.lblCC1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCC1.Name = "lblCC1"
        Me.lblCC1.Size = New System.Drawing.Size(113, 20)
        Me.lblCC1.TabIndex = 4
        Me.lblCC1.Text = "Centro Custo"
        '
        'lblFilial2
        '
        Me.lblFilial2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFilial2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilial2.Location = New System.Drawing.Point(693, 47)
        Me.lblFilial2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilial2.Name = "lblFilial2"
        Me.lblFilial2.Size = New System.Drawing.Size(339, 20)
        Me.lblFilial2.TabIndex = 3
        '
        'lblFilial1
        '
        Me.lblFilial1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilial1.Location = New System.Drawing.Point(573, 47)
        Me.lblFilial1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilial1.Name = "lblFilial1"
        Me.lblFilial1.Size = New System.Drawing.Size(100, 20)
        Me.lblFilial1.TabIndex = 2
        Me.lblFilial1.Text = "Filial"
        '
        'lblNome2
        '
        Me.lblNome2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNome2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome2.Location = New System.Drawing.Point(128, 47)
        Me.lblNome2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNome2.Name = "lblNome2"
        Me.lblNome2.Size = New System.Drawing.Size(437, 25)
        Me.lblNome2.TabIndex = 1
        Me.lblNome2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNome1
        '
        Me.lblNome1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome1.Location = New System.Drawing.Point(128, 22)
        Me.lblNome1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNome1.Name = "lblNome1"
        Me.lblNome1.Size = New System.Drawing.Size(128, 20)
        Me.lblNome1.TabIndex = 0
        Me.lblNome1.Text = "Nome"
        '
        'ListCalc
        '
        Me.ListCalc.BackColor = System.Drawing.Color.White
        Me.ListCalc.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCalc.FormattingEnabled = True
        Me.ListCalc.ItemHeight = 17
        Me.ListCalc.Location = New System.Drawing.Point(16, 186)
        Me.ListCalc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListCalc.Name = "ListCalc"
        Me.ListCalc.Size = New System.Drawing.Size(931, 361)
        Me.ListCalc.TabIndex = 2
        '
        'chkApenasFolha
        '
        Me.chkApenasFolha.AutoSize = True
        Me.chkApenasFolha.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApenasFolha.Location = New System.Drawing.Point(16, 560)
        Me.chkApenasFolha.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkApenasFolha.Name = "chkApenasFolha"
        Me.chkApenasFolha.Size = New System.Drawing.Size(285, 21)
        Me.chkApenasFolha.TabIndex = 3
        Me.chkApenasFolha.Text = "&N - Mostrar Apenas FOLHA NORMAL"
        Me.chkApenasFolha.UseVisualStyleBackColor = True
        '
        'chkApenasFerias
        '
        Me.chkApenasFerias.AutoSize = True
        Me.chkApenasFerias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApenasFerias.Location = New System.Drawing.Point(16, 588)
        Me.chkApenasFerias.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkApenasFerias.Name = "chkApenasFerias"
        Me.chkApenasFerias.Size = New System.Drawing.Size(275, 21)
        Me.chkApenasFerias.TabIndex = 4
        Me.chkApenasFerias.Text = "&F - Mostrar Apenas FOLHA FÉRIAS"
        Me.chkApenasFerias.UseVisualStyleBackColor = True
        '
        'ListTotais
        '
        Me.ListTotais.BackColor = System.Drawing.Color.White
        Me.ListTotais.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTotais.FormattingEnabled = True
        Me.ListTotais.ItemHeight = 17
        Me.ListTotais.Location = New System.Drawing.Point(961, 186)
        Me.ListTotais.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListTotais.Name = "ListTotais"
        Me.ListTotais.Size = New System.Drawing.Size(376, 361)
        Me.ListTotais.TabIndex = 7
        '
        'lblFolha1
        '
        Me.lblFolha1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolha1.Location = New System.Drawing.Point(437, 561)
        Me.lblFolha1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolha1.Name = "lblFolha1"
        Me.lblFolha1.Size = New System.Drawing.Size(125, 20)
        Me.lblFolha1.TabIndex = 13
        Me.lblFolha1.Text = "Ano / Mes"
        Me.lblFolha1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFolha1.Visible = False
        '
        'lblFolha2
        '
        Me.lblFolha2.BackColor = System.Drawing.Color.Red
        Me.lblFolha2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolha2.ForeColor = System.Drawing.Color.White
        Me.lblFolha2.Location = New System.Drawing.Point(319, 588)
        Me.lblFolha2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolha2.Name = "lblFolha2"
        Me.lblFolha2.Size = New System.Drawing.Size(384, 25)
        Me.lblFolha2.TabIndex = 14
        Me.lblFolha2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFolha2.Visible = False
        '
        'cmdNova
        '
        Me.cmdNova.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNova.Image = My.Resources.Resources.administrator1_16x16
        Me.cmdNova.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNova.Location = New System.Drawing.Point(961, 566)
        Me.cmdNova.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdNova.Name = "cmdNova"
        Me.cmdNova.Size = New System.Drawing.Size(160, 49)
        Me.cmdNova.TabIndex = 8
        Me.cmdNova.Text = "&Nova Seleção"
        Me.cmdNova.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNova.UseVisualStyleBackColor = True
        '
        'cmdAnterior
        '
        Me.cmdAnterior.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnterior.Image = My.Resources.Resources.left_16
        Me.cmdAnterior.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAnterior.Location = New System.Drawing.Point(711, 566)
        Me.cmdAnterior.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.Size = New System.Drawing.Size(107, 49)
        Me.cmdAnterior.TabIndex = 6
        Me.cmdAnterior.Text = "&Anterior"
        Me.cmdAnterior.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAnterior.UseVisualStyleBackColor = True
        '
        'cmdProximo
        '
        Me.cmdProximo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProximo.Image = My.Resources.Resources.right_16
        Me.cmdProximo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProximo.Location = New System.Drawing.Point(841, 566)
        Me.cmdProximo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdProximo.Name = "cmdProximo"
        Me.cmdProximo.Size = New System.Drawing.Size(107, 49)
        Me.cmdProximo.TabIndex = 5
        Me.cmdProximo.Text = "&Próximo"
        Me.cmdProximo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProximo.UseVisualStyleBackColor = True
        '
        'cmdVolta
        '
        Me.cmdVolta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVolta.Image = CType(resources.GetObject("cmdVolta.Image"), System.Drawing.Image)
        Me.cmdVolta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVolta.Location = New System.Drawing.Point(1175, 566)
        Me.cmdVolta.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdVolta.Name = "cmdVolta"
        Me.cmdVolta.Size = New System.Drawing.Size(160, 49)
        Me.cmdVolta.TabIndex = 15
        Me.cmdVolta.Text = "&Tela Principal"
        Me.cmdVolta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVolta.UseVisualStyleBackColor = True
        '
        'FrmCalcV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1435, 641)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVolta)
        Me.Controls.Add(Me.lblFolha2)
        Me.Controls.Add(Me.lblFolha1)
        Me.Controls.Add(Me.cmdNova)
        Me.Controls.Add(Me.ListTotais)
        Me.Controls.Add(Me.cmdAnterior)
        Me.Controls.Add(Me.cmdProximo)
        Me.Controls.Add(Me.chkApenasFerias)
        Me.Controls.Add(Me.ListCalc)
        Me.Controls.Add(Me.gbINFO)
        Me.Controls.Add(Me.chkApenasFolha)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FrmCalcV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Visualização do Cálculo"
        Me.gbINFO.ResumeLayout(False)
        Me.gbINFO.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbINFO As Windows.Forms.GroupBox
    Friend WithEvents lblNome2 As Windows.Forms.Label
    Friend WithEvents lblNome1 As Windows.Forms.Label
    Friend WithEvents lblFilial1 As Windows.Forms.Label
    Friend WithEvents lblLT2 As Windows.Forms.Label
    Friend WithEvents lblLT1 As Windows.Forms.Label
    Friend WithEvents lblCC2 As Windows.Forms.Label
    Friend WithEvents lblCC1 As Windows.Forms.Label
    Friend WithEvents lblFilial2 As Windows.Forms.Label
    Friend WithEvents lblDataDem2 As Windows.Forms.Label
    Friend WithEvents lblDataDem1 As Windows.Forms.Label
    Friend WithEvents lblDataAdm2 As Windows.Forms.Label
    Friend WithEvents lblDataAdm1 As Windows.Forms.Label
    Friend WithEvents lblReg2 As Windows.Forms.Label
    Friend WithEvents lblReg1 As Windows.Forms.Label
    Friend WithEvents lblAfasta2 As Windows.Forms.Label
    Friend WithEvents lblAfasta1 As Windows.Forms.Label
    Friend WithEvents lblFerias2 As Windows.Forms.Label
    Friend WithEvents lblFerias1 As Windows.Forms.Label
    Friend WithEvents ListCalc As Windows.Forms.ListBox
    Friend WithEvents lblFuncao2 As Windows.Forms.Label
    Friend WithEvents lblFuncao1 As Windows.Forms.Label
    Friend WithEvents chkApenasFolha As Windows.Forms.CheckBox
    Friend WithEvents chkApenasFerias As Windows.Forms.CheckBox
    Friend WithEvents cmdProximo As Windows.Forms.Button
    Friend WithEvents cmdAnterior As Windows.Forms.Button
    Friend WithEvents ListTotais As Windows.Forms.ListBox
    Friend WithEvents cmdNova As Windows.Forms.Button
    Friend WithEvents lblFolha1 As Windows.Forms.Label
    Friend WithEvents lblFolha2 As Windows.Forms.Label
    Friend WithEvents cmdVolta As Windows.Forms.Button
    Friend WithEvents lblNumeroCalculo As Windows.Forms.Label
End Class
