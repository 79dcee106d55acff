<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmTabTab
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTabTab))
        Me.LBLTabela = New System.Windows.Forms.Label()
        Me.ListTAB = New System.Windows.Forms.ListBox()
        Me.LBLTAB1 = New System.Windows.Forms.Label()
        Me.txtTAB1 = New System.Windows.Forms.TextBox()
        Me.txtTAB2 = New System.Windows.Forms.TextBox()
        Me.LBLTAB2 = New System.Windows.Forms.Label()
        Me.lblMensag = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_FrmTab_Inclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Alterar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Desativar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Reativar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Listagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_ListaDescontos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Verbas = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Valores = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Valores_Unico = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmTab_Valores_Idade = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.txtTAB3 = New System.Windows.Forms.TextBox()
        Me.LBLTAB3 = New System.Windows.Forms.Label()
        Me.cmdExtra = New System.Windows.Forms.Button()
        Me.lblExtra = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblFilial = New System.Windows.Forms.Label()
        Me.cmdFilial = New System.Windows.Forms.Button()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.lblFatorRisco = New System.Windows.Forms.Label()
        Me.txtCNPJ_CPF = New System.Windows.Forms.TextBox()
        Me.lblCNPJ_CPF = New System.Windows.Forms.Label()
        Me.chkLocal = New System.Windows.Forms.CheckBox()
        Me.txtDescLocal = New System.Windows.Forms.TextBox()
        Me.lblDescLocal = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.gbPlanoSaude = New System.Windows.Forms.GroupBox()
        Me.chkPlanoDep = New System.Windows.Forms.CheckBox()
        Me.chkPlanoFun = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.gbPlanoSaude.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBLTabela
        '
        Me.LBLTabela.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBLTabela.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLTabela.Location = New System.Drawing.Point(10, 57)
        Me.LBLTabela.Name = "LBLTabela"
        Me.LBLTabela.Size = New System.Drawing.Size(456, 16)
        Me.LBLTabela.TabIndex = 0
        Me.LBLTabela.Text = "Nome da Tabela"
        Me.LBLTabela.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LBLTabela.Visible = False
        '
        'ListTAB
        '
        Me.ListTAB.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.ListTAB.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTAB.ItemHeight = 14
        Me.ListTAB.Location = New System.Drawing.Point(10, 77)
        Me.ListTAB.Name = "ListTAB"
        Me.ListTAB.Size = New System.Drawing.Size(349, 214)
        Me.ListTAB.TabIndex = 0
        Me.ListTAB.Visible = False
        '
        'LBLTAB1
        '
        Me.LBLTAB1.BackColor = System.Drawing.SystemColors.Control
        Me.LBLTAB1.Location = New System.Drawing.Point(7, 10)
        Me.LBLTAB1.Name = "LBLTAB1"
        Me.LBLTAB1.Size = New System.Drawing.Size(112, 16)
        Me.LBLTAB1.TabIndex = 2
        Me.LBLTAB1.Text = "Código"
        Me.LBLTAB1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTAB1
        '
        Me.txtTAB1.BackColor = System.Drawing.SystemColors.Control
        Me.txtTAB1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTAB1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTAB1.Location = New System.Drawing.Point(7, 30)
        Me.txtTAB1.MaxLength = 0
        Me.txtTAB1.Name = "txtTAB1"
        Me.txtTAB1.Size = New System.Drawing.Size(112, 21)
        Me.txtTAB1.TabIndex = 1
        Me.txtTAB1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTAB2
        '
        Me.txtTAB2.BackColor = System.Drawing.SystemColors.Control
        Me.txtTAB2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTAB2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTAB2.Location = New System.Drawing.Point(125, 30)
        Me.txtTAB2.MaxLength = 12
        Me.txtTAB2.Name = "txtTAB2"
        Me.txtTAB2.Size = New System.Drawing.Size(290, 21)
        Me.txtTAB2.TabIndex = 3
        '
        'LBLTAB2
        '
        Me.LBLTAB2.Location = New System.Drawing.Point(125, 10)
        Me.LBLTAB2.Name = "LBLTAB2"
        Me.LBLTAB2.Size = New System.Drawing.Size(311, 16)
        Me.LBLTAB2.TabIndex = 4
        Me.LBLTAB2.Text = "Descrição"
        Me.LBLTAB2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMensag
        '
        Me.lblMensag.BackColor = System.Drawing.Color.White
        Me.lblMensag.ForeColor = System.Drawing.Color.Red
        Me.lblMensag.Location = New System.Drawing.Point(6, 362)
        Me.lblMensag.Name = "lblMensag"
        Me.lblMensag.Size = New System.Drawing.Size(709, 16)
        Me.lblMensag.TabIndex = 8
        Me.lblMensag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMensag.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmTab_Inclusao, Me.Menu_FrmTab_Alterar, Me.Menu_FrmTab_Desativar, Me.Menu_FrmTab_Reativar, Me.Menu_FrmTab_Listagem, Me.Menu_FrmTab_ListaDescontos, Me.Menu_FrmTab_Verbas, Me.Menu_FrmTab_Valores})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 23
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_FrmTab_Inclusao
        '
        Me.Menu_FrmTab_Inclusao.Name = "Menu_FrmTab_Inclusao"
        Me.Menu_FrmTab_Inclusao.Size = New System.Drawing.Size(66, 20)
        Me.Menu_FrmTab_Inclusao.Text = "&1- Incluir"
        '
        'Menu_FrmTab_Alterar
        '
        Me.Menu_FrmTab_Alterar.Name = "Menu_FrmTab_Alterar"
        Me.Menu_FrmTab_Alterar.Size = New System.Drawing.Size(68, 20)
        Me.Menu_FrmTab_Alterar.Text = "&2- Alterar"
        '
        'Menu_FrmTab_Desativar
        '
        Me.Menu_FrmTab_Desativar.Name = "Menu_FrmTab_Desativar"
        Me.Menu_FrmTab_Desativar.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmTab_Desativar.Text = "&3- Desativar"
        '
        'Menu_FrmTab_Reativar
        '
        Me.Menu_FrmTab_Reativar.Name = "Menu_FrmTab_Reativar"
        Me.Menu_FrmTab_Reativar.Size = New System.Drawing.Size(75, 20)
        Me.Menu_FrmTab_Reativar.Text = "&4- Reativar"
        '
        'Menu_FrmTab_Listagem
        '
        Me.Menu_FrmTab_Listagem.Name = "Menu_FrmTab_Listagem"
        Me.Menu_FrmTab_Listagem.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmTab_Listagem.Text = "&5- Listagem"
        '
        'Menu_FrmTab_ListaDescontos
        '
        Me.Menu_FrmTab_ListaDescontos.Name = "Menu_FrmTab_ListaDescontos"
        Me.Menu_FrmTab_ListaDescontos.Size = New System.Drawing.Size(115, 20)
        Me.Menu_FrmTab_ListaDescontos.Text = "8- Lista Descontos"
        Me.Menu_FrmTab_ListaDescontos.Visible = False
        '
        'Menu_FrmTab_Verbas
        '
        Me.Menu_FrmTab_Verbas.Name = "Menu_FrmTab_Verbas"
        Me.Menu_FrmTab_Verbas.Size = New System.Drawing.Size(128, 20)
        Me.Menu_FrmTab_Verbas.Text = "6- Verbas Associadas"
        Me.Menu_FrmTab_Verbas.Visible = False
        '
        'Menu_FrmTab_Valores
        '
        Me.Menu_FrmTab_Valores.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmTab_Valores_Unico, Me.Menu_FrmTab_Valores_Idade})
        Me.Menu_FrmTab_Valores.Name = "Menu_FrmTab_Valores"
        Me.Menu_FrmTab_Valores.Size = New System.Drawing.Size(123, 20)
        Me.Menu_FrmTab_Valores.Text = "7- Valores Desconto"
        Me.Menu_FrmTab_Valores.Visible = False
        '
        'Menu_FrmTab_Valores_Unico
        '
        Me.Menu_FrmTab_Valores_Unico.Name = "Menu_FrmTab_Valores_Unico"
        Me.Menu_FrmTab_Valores_Unico.Size = New System.Drawing.Size(269, 22)
        Me.Menu_FrmTab_Valores_Unico.Text = "1- Valor Único para TODAS as IDADES"
        '
        'Menu_FrmTab_Valores_Idade
        '
        Me.Menu_FrmTab_Valores_Idade.Name = "Menu_FrmTab_Valores_Idade"
        Me.Menu_FrmTab_Valores_Idade.Size = New System.Drawing.Size(269, 22)
        Me.Menu_FrmTab_Valores_Idade.Text = "2- Valor por IDADE"
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Location = New System.Drawing.Point(10, 20)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(307, 30)
        Me.cmdMostrar.TabIndex = 24
        Me.cmdMostrar.Text = "Mostrar"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        Me.cmdMostrar.Visible = False
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.txtTAB3)
        Me.gb1.Controls.Add(Me.LBLTAB3)
        Me.gb1.Controls.Add(Me.txtTAB2)
        Me.gb1.Controls.Add(Me.LBLTAB1)
        Me.gb1.Controls.Add(Me.LBLTAB2)
        Me.gb1.Controls.Add(Me.txtTAB1)
        Me.gb1.Location = New System.Drawing.Point(377, 76)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(573, 63)
        Me.gb1.TabIndex = 25
        Me.gb1.TabStop = False
        Me.gb1.Visible = False
        '
        'txtTAB3
        '
        Me.txtTAB3.BackColor = System.Drawing.SystemColors.Control
        Me.txtTAB3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTAB3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTAB3.Location = New System.Drawing.Point(422, 30)
        Me.txtTAB3.MaxLength = 0
        Me.txtTAB3.Name = "txtTAB3"
        Me.txtTAB3.Size = New System.Drawing.Size(145, 21)
        Me.txtTAB3.TabIndex = 6
        Me.txtTAB3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LBLTAB3
        '
        Me.LBLTAB3.BackColor = System.Drawing.SystemColors.Control
        Me.LBLTAB3.Location = New System.Drawing.Point(422, 10)
        Me.LBLTAB3.Name = "LBLTAB3"
        Me.LBLTAB3.Size = New System.Drawing.Size(112, 16)
        Me.LBLTAB3.TabIndex = 5
        Me.LBLTAB3.Text = "Campo 3"
        Me.LBLTAB3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBLTAB3.Visible = False
        '
        'cmdExtra
        '
        Me.cmdExtra.Location = New System.Drawing.Point(377, 297)
        Me.cmdExtra.Name = "cmdExtra"
        Me.cmdExtra.Size = New System.Drawing.Size(275, 22)
        Me.cmdExtra.TabIndex = 28
        Me.cmdExtra.Text = "&Vincular Vale a uma Cidade"
        Me.cmdExtra.UseVisualStyleBackColor = True
        Me.cmdExtra.Visible = False
        '
        'lblExtra
        '
        Me.lblExtra.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblExtra.Location = New System.Drawing.Point(377, 322)
        Me.lblExtra.Name = "lblExtra"
        Me.lblExtra.Size = New System.Drawing.Size(275, 16)
        Me.lblExtra.TabIndex = 29
        Me.lblExtra.Text = "Vale Transp NÃO vinculado a nenhuma cidade"
        Me.lblExtra.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblExtra.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.BackColor = System.Drawing.SystemColors.Control
        Me.gbBarra.Controls.Add(Me.cmdSaida)
        Me.gbBarra.Controls.Add(Me.cmdImprimir)
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(27, 444)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(970, 64)
        Me.gbBarra.TabIndex = 55
        Me.gbBarra.TabStop = False
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.Image = My.Resources.Resources.SAIDA
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdSaida.Location = New System.Drawing.Point(810, 13)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(120, 40)
        Me.cmdSaida.TabIndex = 48
        Me.cmdSaida.Text = "&Saida do" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lannelor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = False
        Me.cmdSaida.Visible = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(650, 13)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(120, 40)
        Me.cmdImprimir.TabIndex = 47
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdImprimir.Visible = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(177, 13)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 46
        Me.cmdVoltarcomTeste.Text = "   &OK"
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
        Me.cmdVoltarcomTeste.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(13, 13)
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
        Me.cmdGravar.Location = New System.Drawing.Point(409, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblFilial)
        Me.gbForm.Controls.Add(Me.cmdFilial)
        Me.gbForm.Controls.Add(Me.gb2)
        Me.gbForm.Controls.Add(Me.LinkLabel1)
        Me.gbForm.Controls.Add(Me.cmdMostrar)
        Me.gbForm.Controls.Add(Me.LBLTabela)
        Me.gbForm.Controls.Add(Me.lblExtra)
        Me.gbForm.Controls.Add(Me.ListTAB)
        Me.gbForm.Controls.Add(Me.cmdExtra)
        Me.gbForm.Controls.Add(Me.lblMensag)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Location = New System.Drawing.Point(27, 45)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(970, 393)
        Me.gbForm.TabIndex = 56
        Me.gbForm.TabStop = False
        '
        'lblFilial
        '
        Me.lblFilial.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblFilial.Location = New System.Drawing.Point(740, 322)
        Me.lblFilial.Name = "lblFilial"
        Me.lblFilial.Size = New System.Drawing.Size(196, 16)
        Me.lblFilial.TabIndex = 35
        Me.lblFilial.Text = "Filial do Local de Trabalho"
        Me.lblFilial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFilial.Visible = False
        '
        'cmdFilial
        '
        Me.cmdFilial.Location = New System.Drawing.Point(740, 295)
        Me.cmdFilial.Name = "cmdFilial"
        Me.cmdFilial.Size = New System.Drawing.Size(196, 22)
        Me.cmdFilial.TabIndex = 34
        Me.cmdFilial.Text = "&Vincular Local Trabalho a Filial"
        Me.cmdFilial.UseVisualStyleBackColor = True
        Me.cmdFilial.Visible = False
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.lblFatorRisco)
        Me.gb2.Controls.Add(Me.txtCNPJ_CPF)
        Me.gb2.Controls.Add(Me.lblCNPJ_CPF)
        Me.gb2.Controls.Add(Me.chkLocal)
        Me.gb2.Controls.Add(Me.txtDescLocal)
        Me.gb2.Controls.Add(Me.lblDescLocal)
        Me.gb2.Location = New System.Drawing.Point(377, 145)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(573, 146)
        Me.gb2.TabIndex = 33
        Me.gb2.TabStop = False
        Me.gb2.Text = "Informações para e-Social"
        Me.gb2.Visible = False
        '
        'lblFatorRisco
        '
        Me.lblFatorRisco.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblFatorRisco.Location = New System.Drawing.Point(6, 120)
        Me.lblFatorRisco.Name = "lblFatorRisco"
        Me.lblFatorRisco.Size = New System.Drawing.Size(561, 16)
        Me.lblFatorRisco.TabIndex = 36
        Me.lblFatorRisco.Text = "Informe aqui a Tabela 23-Fatores de Riscos Meio Ambiente do Trabalho. ÚLTIMO = SEM RISCOS"
        Me.lblFatorRisco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCNPJ_CPF
        '
        Me.txtCNPJ_CPF.BackColor = System.Drawing.SystemColors.Control
        Me.txtCNPJ_CPF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCNPJ_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ_CPF.Location = New System.Drawing.Point(363, 87)
        Me.txtCNPJ_CPF.MaxLength = 0
        Me.txtCNPJ_CPF.Name = "txtCNPJ_CPF"
        Me.txtCNPJ_CPF.Size = New System.Drawing.Size(131, 21)
        Me.txtCNPJ_CPF.TabIndex = 35
        Me.txtCNPJ_CPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCNPJ_CPF.Visible = False
        '
        'lblCNPJ_CPF
        '
        Me.lblCNPJ_CPF.BackColor = System.Drawing.SystemColors.Control
        Me.lblCNPJ_CPF.Location = New System.Drawing.Point(221, 88)
        Me.lblCNPJ_CPF.Name = "lblCNPJ_CPF"
        Me.lblCNPJ_CPF.Size = New System.Drawing.Size(131, 16)
        Me.lblCNPJ_CPF.TabIndex = 34
        Me.lblCNPJ_CPF.Text = "CNPJ/CPF do Terceiro"
        Me.lblCNPJ_CPF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCNPJ_CPF.Visible = False
        '
        'chkLocal
        '
        Me.chkLocal.AutoSize = True
        Me.chkLocal.Location = New System.Drawing.Point(6, 87)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(176, 17)
        Me.chkLocal.TabIndex = 33
        Me.chkLocal.Text = "&Local Pertence a Terceiros"
        Me.chkLocal.UseVisualStyleBackColor = True
        '
        'txtDescLocal
        '
        Me.txtDescLocal.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescLocal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDescLocal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescLocal.Location = New System.Drawing.Point(6, 38)
        Me.txtDescLocal.MaxLength = 200
        Me.txtDescLocal.Multiline = True
        Me.txtDescLocal.Name = "txtDescLocal"
        Me.txtDescLocal.Size = New System.Drawing.Size(561, 42)
        Me.txtDescLocal.TabIndex = 31
        '
        'lblDescLocal
        '
        Me.lblDescLocal.Location = New System.Drawing.Point(13, 19)
        Me.lblDescLocal.Name = "lblDescLocal"
        Me.lblDescLocal.Size = New System.Drawing.Size(560, 16)
        Me.lblDescLocal.TabIndex = 32
        Me.lblDescLocal.Text = "Descrição do Local de Trabalho para registro 1060 do e-Social"
        Me.lblDescLocal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AccessibleDescription = "Tabela de Municipios da RAIS"
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkVisited = True
        Me.LinkLabel1.Location = New System.Drawing.Point(292, 304)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(67, 13)
        Me.LinkLabel1.TabIndex = 30
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.Visible = False
        '
        'gbPlanoSaude
        '
        Me.gbPlanoSaude.Controls.Add(Me.chkPlanoDep)
        Me.gbPlanoSaude.Controls.Add(Me.chkPlanoFun)
        Me.gbPlanoSaude.Location = New System.Drawing.Point(407, 597)
        Me.gbPlanoSaude.Name = "gbPlanoSaude"
        Me.gbPlanoSaude.Size = New System.Drawing.Size(198, 91)
        Me.gbPlanoSaude.TabIndex = 57
        Me.gbPlanoSaude.TabStop = False
        Me.gbPlanoSaude.Text = "Plano Funcionário/Dependente"
        '
        'chkPlanoDep
        '
        Me.chkPlanoDep.AutoSize = True
        Me.chkPlanoDep.Location = New System.Drawing.Point(12, 53)
        Me.chkPlanoDep.Name = "chkPlanoDep"
        Me.chkPlanoDep.Size = New System.Drawing.Size(111, 17)
        Me.chkPlanoDep.TabIndex = 1
        Me.chkPlanoDep.Text = "&2- Dependente"
        Me.chkPlanoDep.UseVisualStyleBackColor = True
        '
        'chkPlanoFun
        '
        Me.chkPlanoFun.AutoSize = True
        Me.chkPlanoFun.Location = New System.Drawing.Point(12, 30)
        Me.chkPlanoFun.Name = "chkPlanoFun"
        Me.chkPlanoFun.Size = New System.Drawing.Size(107, 17)
        Me.chkPlanoFun.TabIndex = 0
        Me.chkPlanoFun.Text = "&1- Funcionário"
        Me.chkPlanoFun.UseVisualStyleBackColor = True
        '
        'FrmTabTab
        '
        Me.AccessibleName = ""
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbPlanoSaude)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTabTab"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - TABTAB"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gbPlanoSaude.ResumeLayout(False)
        Me.gbPlanoSaude.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LBLTabela As System.Windows.Forms.Label
    Friend WithEvents ListTAB As System.Windows.Forms.ListBox
    Friend WithEvents LBLTAB1 As System.Windows.Forms.Label
    Friend WithEvents txtTAB1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTAB2 As System.Windows.Forms.TextBox
    Friend WithEvents LBLTAB2 As System.Windows.Forms.Label
    Friend WithEvents lblMensag As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_FrmTab_Inclusao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Alterar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Desativar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Reativar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Listagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents cmdExtra As System.Windows.Forms.Button
    Friend WithEvents lblExtra As System.Windows.Forms.Label
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdGravar As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents cmdSaida As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents txtTAB3 As TextBox
    Friend WithEvents LBLTAB3 As Label
    Friend WithEvents Menu_FrmTab_Verbas As ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Valores As ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Valores_Unico As ToolStripMenuItem
    Friend WithEvents Menu_FrmTab_Valores_Idade As ToolStripMenuItem
    Friend WithEvents txtDescLocal As TextBox
    Friend WithEvents lblDescLocal As Label
    Friend WithEvents gb2 As GroupBox
    Friend WithEvents txtCNPJ_CPF As TextBox
    Friend WithEvents lblCNPJ_CPF As Label
    Friend WithEvents chkLocal As CheckBox
    Friend WithEvents lblFatorRisco As Label
    Friend WithEvents lblFilial As Label
    Friend WithEvents cmdFilial As Button
    Friend WithEvents Menu_FrmTab_ListaDescontos As ToolStripMenuItem
    Friend WithEvents gbPlanoSaude As GroupBox
    Friend WithEvents chkPlanoDep As CheckBox
    Friend WithEvents chkPlanoFun As CheckBox
    Friend WithEvents gb1 As GroupBox
End Class
