<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmRescisao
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
        Me.GB_REG = New System.Windows.Forms.GroupBox()
        Me.cmdCalculoTodos = New System.Windows.Forms.Button()
        Me.cmdCalculo1a1 = New System.Windows.Forms.Button()
        Me.ListREG = New System.Windows.Forms.ListBox()
        Me.GB_DATAS = New System.Windows.Forms.GroupBox()
        Me.ListPensao = New System.Windows.Forms.ListBox()
        Me.lblPensao1 = New System.Windows.Forms.Label()
        Me.lblDataAvisoP2 = New System.Windows.Forms.Label()
        Me.lblDataAvisoP1 = New System.Windows.Forms.Label()
        Me.lblMotivo2 = New System.Windows.Forms.Label()
        Me.lblMotivo1 = New System.Windows.Forms.Label()
        Me.lbldatademissao2 = New System.Windows.Forms.Label()
        Me.lbldatademissao1 = New System.Windows.Forms.Label()
        Me.lblDataAdmissao2 = New System.Windows.Forms.Label()
        Me.lblDataAdmissao1 = New System.Windows.Forms.Label()
        Me.GB_MaiorRemuneracao = New System.Windows.Forms.GroupBox()
        Me.cmdAlterarMaiorRem13 = New System.Windows.Forms.Button()
        Me.cmdAlterarMaiorRem = New System.Windows.Forms.Button()
        Me.lblMaiorRem131 = New System.Windows.Forms.Label()
        Me.lblMaiorRem132 = New System.Windows.Forms.Label()
        Me.lblMaiorRem1 = New System.Windows.Forms.Label()
        Me.lblMaiorRem2 = New System.Windows.Forms.Label()
        Me.GB_Ferias = New System.Windows.Forms.GroupBox()
        Me.lblFeriasPG1 = New System.Windows.Forms.Label()
        Me.lblFeriasPG2 = New System.Windows.Forms.Label()
        Me.lblFeriasPA1 = New System.Windows.Forms.Label()
        Me.lblFeriasPA2 = New System.Windows.Forms.Label()
        Me.gb_Proventos = New System.Windows.Forms.GroupBox()
        Me.cmdApagaProv = New System.Windows.Forms.Button()
        Me.lblTotalProv2 = New System.Windows.Forms.Label()
        Me.lblTotalProv1 = New System.Windows.Forms.Label()
        Me.ListProventos = New System.Windows.Forms.ListBox()
        Me.gb_Descontos = New System.Windows.Forms.GroupBox()
        Me.cmdApagaDesc = New System.Windows.Forms.Button()
        Me.lblTotalDesc2 = New System.Windows.Forms.Label()
        Me.lblTotalDesc1 = New System.Windows.Forms.Label()
        Me.ListDescontos = New System.Windows.Forms.ListBox()
        Me.gb_Bases = New System.Windows.Forms.GroupBox()
        Me.lblLiquido2 = New System.Windows.Forms.Label()
        Me.lblLiquido1 = New System.Windows.Forms.Label()
        Me.ListBases = New System.Windows.Forms.ListBox()
        Me.lblGravada = New System.Windows.Forms.Label()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdMemo = New System.Windows.Forms.Button()
        Me.cmdCalcular = New System.Windows.Forms.Button()
        Me.cmdVerba = New System.Windows.Forms.Button()
        Me.cmdSele = New System.Windows.Forms.Button()
        Me.GB_REG.SuspendLayout()
        Me.GB_DATAS.SuspendLayout()
        Me.GB_MaiorRemuneracao.SuspendLayout()
        Me.GB_Ferias.SuspendLayout()
        Me.gb_Proventos.SuspendLayout()
        Me.gb_Descontos.SuspendLayout()
        Me.gb_Bases.SuspendLayout()
        Me.SuspendLayout()
        '
        'GB_REG
        '
        Me.GB_REG.Controls.Add(Me.cmdCalculoTodos)
        Me.GB_REG.Controls.Add(Me.cmdCalculo1a1)
        Me.GB_REG.Controls.Add(Me.ListREG)
        Me.GB_REG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_REG.Location = New System.Drawing.Point(6, 10)
        Me.GB_REG.Name = "GB_REG"
        Me.GB_REG.Size = New System.Drawing.Size(1000, 86)
        Me.GB_REG.TabIndex = 0
        Me.GB_REG.TabStop = False
        Me.GB_REG.Text = "Funcionário(s) para Calcular a Rescisão"
        '
        'cmdCalculoTodos
        '
        Me.cmdCalculoTodos.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdCalculoTodos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalculoTodos.Location = New System.Drawing.Point(812, 49)
        Me.cmdCalculoTodos.Name = "cmdCalculoTodos"
        Me.cmdCalculoTodos.Size = New System.Drawing.Size(185, 24)
        Me.cmdCalculoTodos.TabIndex = 7
        Me.cmdCalculoTodos.Text = "Calcular &TODOS de uma vez"
        Me.cmdCalculoTodos.UseVisualStyleBackColor = False
        '
        'cmdCalculo1a1
        '
        Me.cmdCalculo1a1.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdCalculo1a1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalculo1a1.Location = New System.Drawing.Point(812, 19)
        Me.cmdCalculo1a1.Name = "cmdCalculo1a1"
        Me.cmdCalculo1a1.Size = New System.Drawing.Size(185, 24)
        Me.cmdCalculo1a1.TabIndex = 6
        Me.cmdCalculo1a1.Text = "Calcular &1 a 1 "
        Me.cmdCalculo1a1.UseVisualStyleBackColor = False
        '
        'ListREG
        '
        Me.ListREG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREG.Enabled = False
        Me.ListREG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListREG.ItemHeight = 14
        Me.ListREG.Location = New System.Drawing.Point(6, 19)
        Me.ListREG.Name = "ListREG"
        Me.ListREG.Size = New System.Drawing.Size(800, 60)
        Me.ListREG.TabIndex = 5
        '
        'GB_DATAS
        '
        Me.GB_DATAS.Controls.Add(Me.ListPensao)
        Me.GB_DATAS.Controls.Add(Me.lblPensao1)
        Me.GB_DATAS.Controls.Add(Me.lblDataAvisoP2)
        Me.GB_DATAS.Controls.Add(Me.lblDataAvisoP1)
        Me.GB_DATAS.Controls.Add(Me.lblMotivo2)
        Me.GB_DATAS.Controls.Add(Me.lblMotivo1)
        Me.GB_DATAS.Controls.Add(Me.lbldatademissao2)
        Me.GB_DATAS.Controls.Add(Me.lbldatademissao1)
        Me.GB_DATAS.Controls.Add(Me.lblDataAdmissao2)
        Me.GB_DATAS.Controls.Add(Me.lblDataAdmissao1)
        Me.GB_DATAS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_DATAS.Location = New System.Drawing.Point(6, 108)
        Me.GB_DATAS.Name = "GB_DATAS"
        Me.GB_DATAS.Size = New System.Drawing.Size(1000, 56)
        Me.GB_DATAS.TabIndex = 1
        Me.GB_DATAS.TabStop = False
        Me.GB_DATAS.Text = "Informações sobre o Funcionário"
        Me.GB_DATAS.Visible = False
        '
        'ListPensao
        '
        Me.ListPensao.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListPensao.FormattingEnabled = True
        Me.ListPensao.Location = New System.Drawing.Point(738, 32)
        Me.ListPensao.Name = "ListPensao"
        Me.ListPensao.Size = New System.Drawing.Size(237, 17)
        Me.ListPensao.TabIndex = 9
        '
        'lblPensao1
        '
        Me.lblPensao1.Location = New System.Drawing.Point(738, 16)
        Me.lblPensao1.Name = "lblPensao1"
        Me.lblPensao1.Size = New System.Drawing.Size(237, 16)
        Me.lblPensao1.TabIndex = 8
        Me.lblPensao1.Text = "Pensão Alimenticia"
        '
        'lblDataAvisoP2
        '
        Me.lblDataAvisoP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDataAvisoP2.Location = New System.Drawing.Point(214, 32)
        Me.lblDataAvisoP2.Name = "lblDataAvisoP2"
        Me.lblDataAvisoP2.Size = New System.Drawing.Size(172, 16)
        Me.lblDataAvisoP2.TabIndex = 7
        Me.lblDataAvisoP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDataAvisoP1
        '
        Me.lblDataAvisoP1.Location = New System.Drawing.Point(214, 16)
        Me.lblDataAvisoP1.Name = "lblDataAvisoP1"
        Me.lblDataAvisoP1.Size = New System.Drawing.Size(139, 16)
        Me.lblDataAvisoP1.TabIndex = 6
        Me.lblDataAvisoP1.Text = "Aviso Prévio"
        '
        'lblMotivo2
        '
        Me.lblMotivo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivo2.Location = New System.Drawing.Point(396, 32)
        Me.lblMotivo2.Name = "lblMotivo2"
        Me.lblMotivo2.Size = New System.Drawing.Size(332, 16)
        Me.lblMotivo2.TabIndex = 5
        Me.lblMotivo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMotivo1
        '
        Me.lblMotivo1.Location = New System.Drawing.Point(396, 16)
        Me.lblMotivo1.Name = "lblMotivo1"
        Me.lblMotivo1.Size = New System.Drawing.Size(261, 16)
        Me.lblMotivo1.TabIndex = 4
        Me.lblMotivo1.Text = "Motivo"
        '
        'lbldatademissao2
        '
        Me.lbldatademissao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbldatademissao2.Location = New System.Drawing.Point(110, 32)
        Me.lbldatademissao2.Name = "lbldatademissao2"
        Me.lbldatademissao2.Size = New System.Drawing.Size(94, 16)
        Me.lbldatademissao2.TabIndex = 3
        Me.lbldatademissao2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldatademissao1
        '
        Me.lbldatademissao1.Location = New System.Drawing.Point(110, 16)
        Me.lbldatademissao1.Name = "lbldatademissao1"
        Me.lbldatademissao1.Size = New System.Drawing.Size(94, 16)
        Me.lbldatademissao1.TabIndex = 2
        Me.lbldatademissao1.Text = "Data Demissão"
        '
        'lblDataAdmissao2
        '
        Me.lblDataAdmissao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDataAdmissao2.Location = New System.Drawing.Point(6, 32)
        Me.lblDataAdmissao2.Name = "lblDataAdmissao2"
        Me.lblDataAdmissao2.Size = New System.Drawing.Size(94, 16)
        Me.lblDataAdmissao2.TabIndex = 1
        Me.lblDataAdmissao2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataAdmissao1
        '
        Me.lblDataAdmissao1.Location = New System.Drawing.Point(6, 16)
        Me.lblDataAdmissao1.Name = "lblDataAdmissao1"
        Me.lblDataAdmissao1.Size = New System.Drawing.Size(94, 16)
        Me.lblDataAdmissao1.TabIndex = 0
        Me.lblDataAdmissao1.Text = "Data Admissão"
        '
        'GB_MaiorRemuneracao
        '
        Me.GB_MaiorRemuneracao.Controls.Add(Me.cmdAlterarMaiorRem13)
        Me.GB_MaiorRemuneracao.Controls.Add(Me.cmdAlterarMaiorRem)
        Me.GB_MaiorRemuneracao.Controls.Add(Me.lblMaiorRem131)
        Me.GB_MaiorRemuneracao.Controls.Add(Me.lblMaiorRem132)
        Me.GB_MaiorRemuneracao.Controls.Add(Me.lblMaiorRem1)
        Me.GB_MaiorRemuneracao.Controls.Add(Me.lblMaiorRem2)
        Me.GB_MaiorRemuneracao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_MaiorRemuneracao.Location = New System.Drawing.Point(6, 175)
        Me.GB_MaiorRemuneracao.Name = "GB_MaiorRemuneracao"
        Me.GB_MaiorRemuneracao.Size = New System.Drawing.Size(304, 83)
        Me.GB_MaiorRemuneracao.TabIndex = 19
        Me.GB_MaiorRemuneracao.TabStop = False
        Me.GB_MaiorRemuneracao.Text = "Maior Remuneração (Base Cálculo)"
        Me.GB_MaiorRemuneracao.Visible = False
        '
        'cmdAlterarMaiorRem13
        '
        Me.cmdAlterarMaiorRem13.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdAlterarMaiorRem13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlterarMaiorRem13.Location = New System.Drawing.Point(244, 49)
        Me.cmdAlterarMaiorRem13.Name = "cmdAlterarMaiorRem13"
        Me.cmdAlterarMaiorRem13.Size = New System.Drawing.Size(54, 23)
        Me.cmdAlterarMaiorRem13.TabIndex = 33
        Me.cmdAlterarMaiorRem13.Text = "Alterar"
        Me.cmdAlterarMaiorRem13.UseVisualStyleBackColor = False
        '
        'cmdAlterarMaiorRem
        '
        Me.cmdAlterarMaiorRem.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdAlterarMaiorRem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlterarMaiorRem.Location = New System.Drawing.Point(244, 23)
        Me.cmdAlterarMaiorRem.Name = "cmdAlterarMaiorRem"
        Me.cmdAlterarMaiorRem.Size = New System.Drawing.Size(54, 23)
        Me.cmdAlterarMaiorRem.TabIndex = 32
        Me.cmdAlterarMaiorRem.Text = "Alterar"
        Me.cmdAlterarMaiorRem.UseVisualStyleBackColor = False
        '
        'lblMaiorRem131
        '
        Me.lblMaiorRem131.Location = New System.Drawing.Point(10, 54)
        Me.lblMaiorRem131.Name = "lblMaiorRem131"
        Me.lblMaiorRem131.Size = New System.Drawing.Size(122, 16)
        Me.lblMaiorRem131.TabIndex = 11
        Me.lblMaiorRem131.Text = "Maior Rem 13o Sal."
        '
        'lblMaiorRem132
        '
        Me.lblMaiorRem132.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMaiorRem132.Location = New System.Drawing.Point(136, 52)
        Me.lblMaiorRem132.Name = "lblMaiorRem132"
        Me.lblMaiorRem132.Size = New System.Drawing.Size(90, 16)
        Me.lblMaiorRem132.TabIndex = 10
        Me.lblMaiorRem132.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMaiorRem1
        '
        Me.lblMaiorRem1.Location = New System.Drawing.Point(8, 28)
        Me.lblMaiorRem1.Name = "lblMaiorRem1"
        Me.lblMaiorRem1.Size = New System.Drawing.Size(122, 16)
        Me.lblMaiorRem1.TabIndex = 9
        Me.lblMaiorRem1.Text = "Maior Remuneração"
        '
        'lblMaiorRem2
        '
        Me.lblMaiorRem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMaiorRem2.Location = New System.Drawing.Point(136, 26)
        Me.lblMaiorRem2.Name = "lblMaiorRem2"
        Me.lblMaiorRem2.Size = New System.Drawing.Size(90, 16)
        Me.lblMaiorRem2.TabIndex = 8
        Me.lblMaiorRem2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_Ferias
        '
        Me.GB_Ferias.Controls.Add(Me.lblFeriasPG1)
        Me.GB_Ferias.Controls.Add(Me.lblFeriasPG2)
        Me.GB_Ferias.Controls.Add(Me.lblFeriasPA1)
        Me.GB_Ferias.Controls.Add(Me.lblFeriasPA2)
        Me.GB_Ferias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Ferias.Location = New System.Drawing.Point(316, 175)
        Me.GB_Ferias.Name = "GB_Ferias"
        Me.GB_Ferias.Size = New System.Drawing.Size(335, 83)
        Me.GB_Ferias.TabIndex = 20
        Me.GB_Ferias.TabStop = False
        Me.GB_Ferias.Text = "Informações sobre as Últimas Férias"
        Me.GB_Ferias.Visible = False
        '
        'lblFeriasPG1
        '
        Me.lblFeriasPG1.Location = New System.Drawing.Point(10, 54)
        Me.lblFeriasPG1.Name = "lblFeriasPG1"
        Me.lblFeriasPG1.Size = New System.Drawing.Size(149, 16)
        Me.lblFeriasPG1.TabIndex = 11
        Me.lblFeriasPG1.Text = "Último Período Gozo"
        '
        'lblFeriasPG2
        '
        Me.lblFeriasPG2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFeriasPG2.Location = New System.Drawing.Point(160, 52)
        Me.lblFeriasPG2.Name = "lblFeriasPG2"
        Me.lblFeriasPG2.Size = New System.Drawing.Size(165, 16)
        Me.lblFeriasPG2.TabIndex = 10
        Me.lblFeriasPG2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFeriasPA1
        '
        Me.lblFeriasPA1.Location = New System.Drawing.Point(10, 28)
        Me.lblFeriasPA1.Name = "lblFeriasPA1"
        Me.lblFeriasPA1.Size = New System.Drawing.Size(149, 16)
        Me.lblFeriasPA1.TabIndex = 9
        Me.lblFeriasPA1.Text = "Último Período Aquisitivo"
        '
        'lblFeriasPA2
        '
        Me.lblFeriasPA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFeriasPA2.Location = New System.Drawing.Point(160, 26)
        Me.lblFeriasPA2.Name = "lblFeriasPA2"
        Me.lblFeriasPA2.Size = New System.Drawing.Size(165, 16)
        Me.lblFeriasPA2.TabIndex = 8
        Me.lblFeriasPA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gb_Proventos
        '
        Me.gb_Proventos.Controls.Add(Me.cmdApagaProv)
        Me.gb_Proventos.Controls.Add(Me.lblTotalProv2)
        Me.gb_Proventos.Controls.Add(Me.lblTotalProv1)
        Me.gb_Proventos.Controls.Add(Me.ListProventos)
        Me.gb_Proventos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Proventos.Location = New System.Drawing.Point(6, 262)
        Me.gb_Proventos.Name = "gb_Proventos"
        Me.gb_Proventos.Size = New System.Drawing.Size(345, 214)
        Me.gb_Proventos.TabIndex = 21
        Me.gb_Proventos.TabStop = False
        Me.gb_Proventos.Text = "Proventos"
        Me.gb_Proventos.Visible = False
        '
        'cmdApagaProv
        '
        Me.cmdApagaProv.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApagaProv.Location = New System.Drawing.Point(9, 180)
        Me.cmdApagaProv.Name = "cmdApagaProv"
        Me.cmdApagaProv.Size = New System.Drawing.Size(113, 23)
        Me.cmdApagaProv.TabIndex = 29
        Me.cmdApagaProv.Text = "&Excluir Provento "
        Me.cmdApagaProv.UseVisualStyleBackColor = True
        '
        'lblTotalProv2
        '
        Me.lblTotalProv2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalProv2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalProv2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalProv2.Location = New System.Drawing.Point(239, 192)
        Me.lblTotalProv2.Name = "lblTotalProv2"
        Me.lblTotalProv2.Size = New System.Drawing.Size(100, 15)
        Me.lblTotalProv2.TabIndex = 25
        Me.lblTotalProv2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalProv1
        '
        Me.lblTotalProv1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalProv1.Location = New System.Drawing.Point(131, 192)
        Me.lblTotalProv1.Name = "lblTotalProv1"
        Me.lblTotalProv1.Size = New System.Drawing.Size(102, 15)
        Me.lblTotalProv1.TabIndex = 24
        Me.lblTotalProv1.Text = "Total Proventos"
        '
        'ListProventos
        '
        Me.ListProventos.BackColor = System.Drawing.SystemColors.Control
        Me.ListProventos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListProventos.FormattingEnabled = True
        Me.ListProventos.ItemHeight = 14
        Me.ListProventos.Location = New System.Drawing.Point(9, 19)
        Me.ListProventos.Name = "ListProventos"
        Me.ListProventos.Size = New System.Drawing.Size(330, 158)
        Me.ListProventos.TabIndex = 0
        '
        'gb_Descontos
        '
        Me.gb_Descontos.Controls.Add(Me.cmdApagaDesc)
        Me.gb_Descontos.Controls.Add(Me.lblTotalDesc2)
        Me.gb_Descontos.Controls.Add(Me.lblTotalDesc1)
        Me.gb_Descontos.Controls.Add(Me.ListDescontos)
        Me.gb_Descontos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Descontos.Location = New System.Drawing.Point(359, 262)
        Me.gb_Descontos.Name = "gb_Descontos"
        Me.gb_Descontos.Size = New System.Drawing.Size(345, 214)
        Me.gb_Descontos.TabIndex = 22
        Me.gb_Descontos.TabStop = False
        Me.gb_Descontos.Text = "Descontos"
        Me.gb_Descontos.Visible = False
        '
        'cmdApagaDesc
        '
        Me.cmdApagaDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApagaDesc.Location = New System.Drawing.Point(9, 180)
        Me.cmdApagaDesc.Name = "cmdApagaDesc"
        Me.cmdApagaDesc.Size = New System.Drawing.Size(111, 23)
        Me.cmdApagaDesc.TabIndex = 28
        Me.cmdApagaDesc.Text = "Excluir Desconto"
        Me.cmdApagaDesc.UseVisualStyleBackColor = True
        '
        'lblTotalDesc2
        '
        Me.lblTotalDesc2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalDesc2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDesc2.Location = New System.Drawing.Point(236, 192)
        Me.lblTotalDesc2.Name = "lblTotalDesc2"
        Me.lblTotalDesc2.Size = New System.Drawing.Size(100, 15)
        Me.lblTotalDesc2.TabIndex = 27
        Me.lblTotalDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalDesc1
        '
        Me.lblTotalDesc1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDesc1.Location = New System.Drawing.Point(132, 192)
        Me.lblTotalDesc1.Name = "lblTotalDesc1"
        Me.lblTotalDesc1.Size = New System.Drawing.Size(106, 15)
        Me.lblTotalDesc1.TabIndex = 26
        Me.lblTotalDesc1.Text = "Total Descontos"
        '
        'ListDescontos
        '
        Me.ListDescontos.BackColor = System.Drawing.SystemColors.Control
        Me.ListDescontos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDescontos.FormattingEnabled = True
        Me.ListDescontos.ItemHeight = 14
        Me.ListDescontos.Location = New System.Drawing.Point(9, 19)
        Me.ListDescontos.Name = "ListDescontos"
        Me.ListDescontos.Size = New System.Drawing.Size(330, 158)
        Me.ListDescontos.TabIndex = 1
        '
        'gb_Bases
        '
        Me.gb_Bases.Controls.Add(Me.lblLiquido2)
        Me.gb_Bases.Controls.Add(Me.lblLiquido1)
        Me.gb_Bases.Controls.Add(Me.ListBases)
        Me.gb_Bases.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Bases.Location = New System.Drawing.Point(713, 262)
        Me.gb_Bases.Name = "gb_Bases"
        Me.gb_Bases.Size = New System.Drawing.Size(290, 214)
        Me.gb_Bases.TabIndex = 23
        Me.gb_Bases.TabStop = False
        Me.gb_Bases.Text = "Valores Bases"
        Me.gb_Bases.Visible = False
        '
        'lblLiquido2
        '
        Me.lblLiquido2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLiquido2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLiquido2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiquido2.Location = New System.Drawing.Point(154, 192)
        Me.lblLiquido2.Name = "lblLiquido2"
        Me.lblLiquido2.Size = New System.Drawing.Size(100, 15)
        Me.lblLiquido2.TabIndex = 29
        Me.lblLiquido2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLiquido1
        '
        Me.lblLiquido1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiquido1.Location = New System.Drawing.Point(9, 193)
        Me.lblLiquido1.Name = "lblLiquido1"
        Me.lblLiquido1.Size = New System.Drawing.Size(139, 15)
        Me.lblLiquido1.TabIndex = 28
        Me.lblLiquido1.Text = "Líquido Rescisão"
        Me.lblLiquido1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListBases
        '
        Me.ListBases.BackColor = System.Drawing.SystemColors.Control
        Me.ListBases.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBases.FormattingEnabled = True
        Me.ListBases.ItemHeight = 14
        Me.ListBases.Location = New System.Drawing.Point(9, 19)
        Me.ListBases.Name = "ListBases"
        Me.ListBases.Size = New System.Drawing.Size(275, 158)
        Me.ListBases.TabIndex = 1
        '
        'lblGravada
        '
        Me.lblGravada.BackColor = System.Drawing.Color.Red
        Me.lblGravada.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGravada.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGravada.ForeColor = System.Drawing.Color.White
        Me.lblGravada.Location = New System.Drawing.Point(818, 229)
        Me.lblGravada.Name = "lblGravada"
        Me.lblGravada.Size = New System.Drawing.Size(182, 24)
        Me.lblGravada.TabIndex = 29
        Me.lblGravada.Text = "Rescisão ainda NÃO gravada"
        Me.lblGravada.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGravada.Visible = False
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.Color.Azure
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.ForeColor = System.Drawing.Color.Black
        Me.cmdSaida.Image = My.Resources.Resources.left_32
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaida.Location = New System.Drawing.Point(6, 480)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(140, 40)
        Me.cmdSaida.TabIndex = 30
        Me.cmdSaida.Text = "&Cancelar"
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = False
        Me.cmdSaida.Visible = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.Color.Black
        Me.cmdImprimir.Image = My.Resources.Resources.print_321
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(863, 480)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(140, 40)
        Me.cmdImprimir.TabIndex = 28
        Me.cmdImprimir.Text = "IM&PRIMIR        "
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdImprimir.Visible = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.ForeColor = System.Drawing.Color.Black
        Me.cmdGravar.Image = My.Resources.Resources.save_321
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(564, 480)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(140, 40)
        Me.cmdGravar.TabIndex = 27
        Me.cmdGravar.Text = "&G R A V A R           "
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'cmdMemo
        '
        Me.cmdMemo.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdMemo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMemo.Image = My.Resources.Resources.report1_16x161
        Me.cmdMemo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMemo.Location = New System.Drawing.Point(657, 175)
        Me.cmdMemo.Name = "cmdMemo"
        Me.cmdMemo.Size = New System.Drawing.Size(140, 39)
        Me.cmdMemo.TabIndex = 26
        Me.cmdMemo.Text = "Mostrar &Memória"
        Me.cmdMemo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMemo.UseVisualStyleBackColor = False
        Me.cmdMemo.Visible = False
        '
        'cmdCalcular
        '
        Me.cmdCalcular.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdCalcular.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalcular.Image = My.Resources.Resources.CALC2
        Me.cmdCalcular.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCalcular.Location = New System.Drawing.Point(817, 174)
        Me.cmdCalcular.Name = "cmdCalcular"
        Me.cmdCalcular.Size = New System.Drawing.Size(180, 40)
        Me.cmdCalcular.TabIndex = 25
        Me.cmdCalcular.Text = "&C A L C U L A R          "
        Me.cmdCalcular.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCalcular.UseVisualStyleBackColor = False
        Me.cmdCalcular.Visible = False
        '
        'cmdVerba
        '
        Me.cmdVerba.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVerba.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerba.Image = My.Resources.Resources.plus_16
        Me.cmdVerba.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVerba.Location = New System.Drawing.Point(657, 219)
        Me.cmdVerba.Name = "cmdVerba"
        Me.cmdVerba.Size = New System.Drawing.Size(140, 39)
        Me.cmdVerba.TabIndex = 24
        Me.cmdVerba.Text = "&Incluir Provento/Desconto"
        Me.cmdVerba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVerba.UseVisualStyleBackColor = False
        Me.cmdVerba.Visible = False
        '
        'cmdSele
        '
        Me.cmdSele.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdSele.Image = My.Resources.Resources.arrow_up_32
        Me.cmdSele.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSele.Location = New System.Drawing.Point(175, 480)
        Me.cmdSele.Name = "cmdSele"
        Me.cmdSele.Size = New System.Drawing.Size(170, 40)
        Me.cmdSele.TabIndex = 18
        Me.cmdSele.Text = "Cancelar e Fazer Nova" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " &Seleção de Funcionários"
        Me.cmdSele.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSele.UseVisualStyleBackColor = False
        '
        'FrmRescisao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdSaida)
        Me.Controls.Add(Me.lblGravada)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdMemo)
        Me.Controls.Add(Me.cmdCalcular)
        Me.Controls.Add(Me.cmdVerba)
        Me.Controls.Add(Me.gb_Bases)
        Me.Controls.Add(Me.gb_Descontos)
        Me.Controls.Add(Me.gb_Proventos)
        Me.Controls.Add(Me.GB_Ferias)
        Me.Controls.Add(Me.GB_MaiorRemuneracao)
        Me.Controls.Add(Me.cmdSele)
        Me.Controls.Add(Me.GB_DATAS)
        Me.Controls.Add(Me.GB_REG)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmRescisao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Rescisão"
        Me.GB_REG.ResumeLayout(False)
        Me.GB_DATAS.ResumeLayout(False)
        Me.GB_MaiorRemuneracao.ResumeLayout(False)
        Me.GB_Ferias.ResumeLayout(False)
        Me.gb_Proventos.ResumeLayout(False)
        Me.gb_Descontos.ResumeLayout(False)
        Me.gb_Bases.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GB_REG As System.Windows.Forms.GroupBox
    Friend WithEvents ListREG As System.Windows.Forms.ListBox
    Friend WithEvents GB_DATAS As System.Windows.Forms.GroupBox
    Friend WithEvents lbldatademissao2 As System.Windows.Forms.Label
    Friend WithEvents lbldatademissao1 As System.Windows.Forms.Label
    Friend WithEvents lblDataAdmissao2 As System.Windows.Forms.Label
    Friend WithEvents lblDataAdmissao1 As System.Windows.Forms.Label
    Friend WithEvents lblMotivo2 As System.Windows.Forms.Label
    Friend WithEvents lblMotivo1 As System.Windows.Forms.Label
    Friend WithEvents lblDataAvisoP2 As System.Windows.Forms.Label
    Friend WithEvents lblDataAvisoP1 As System.Windows.Forms.Label
    Friend WithEvents ListPensao As System.Windows.Forms.ListBox
    Friend WithEvents lblPensao1 As System.Windows.Forms.Label
    Friend WithEvents cmdSele As System.Windows.Forms.Button
    Friend WithEvents GB_MaiorRemuneracao As System.Windows.Forms.GroupBox
    Friend WithEvents lblMaiorRem131 As System.Windows.Forms.Label
    Friend WithEvents lblMaiorRem132 As System.Windows.Forms.Label
    Friend WithEvents lblMaiorRem1 As System.Windows.Forms.Label
    Friend WithEvents lblMaiorRem2 As System.Windows.Forms.Label
    Friend WithEvents GB_Ferias As System.Windows.Forms.GroupBox
    Friend WithEvents lblFeriasPG1 As System.Windows.Forms.Label
    Friend WithEvents lblFeriasPG2 As System.Windows.Forms.Label
    Friend WithEvents lblFeriasPA1 As System.Windows.Forms.Label
    Friend WithEvents lblFeriasPA2 As System.Windows.Forms.Label
    Friend WithEvents cmdCalculo1a1 As System.Windows.Forms.Button
    Friend WithEvents cmdCalculoTodos As System.Windows.Forms.Button
    Friend WithEvents gb_Proventos As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Descontos As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Bases As System.Windows.Forms.GroupBox
    Friend WithEvents ListProventos As System.Windows.Forms.ListBox
    Friend WithEvents ListDescontos As System.Windows.Forms.ListBox
    Friend WithEvents ListBases As System.Windows.Forms.ListBox
    Friend WithEvents lblTotalProv1 As System.Windows.Forms.Label
    Friend WithEvents lblTotalProv2 As System.Windows.Forms.Label
    Friend WithEvents lblTotalDesc2 As System.Windows.Forms.Label
    Friend WithEvents lblTotalDesc1 As System.Windows.Forms.Label
    Friend WithEvents lblLiquido2 As System.Windows.Forms.Label
    Friend WithEvents lblLiquido1 As System.Windows.Forms.Label
    Friend WithEvents cmdVerba As System.Windows.Forms.Button
    Friend WithEvents cmdCalcular As System.Windows.Forms.Button
    Friend WithEvents cmdApagaDesc As System.Windows.Forms.Button
    Friend WithEvents cmdApagaProv As System.Windows.Forms.Button
    Friend WithEvents cmdMemo As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents lblGravada As System.Windows.Forms.Label
    Friend WithEvents cmdSaida As System.Windows.Forms.Button
    Friend WithEvents cmdAlterarMaiorRem As System.Windows.Forms.Button
    Friend WithEvents cmdAlterarMaiorRem13 As System.Windows.Forms.Button
End Class
