<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCI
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCI))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_FrmCI_Inclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FormCI_Alteracao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmCI_Desativar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmCI_Reativar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmCI_Listagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gp1 = New System.Windows.Forms.GroupBox()
        Me.txtCIM = New System.Windows.Forms.TextBox()
        Me.lblCIM = New System.Windows.Forms.Label()
        Me.chkPIS = New System.Windows.Forms.CheckBox()
        Me.txtPIS = New System.Windows.Forms.TextBox()
        Me.lblPIS = New System.Windows.Forms.Label()
        Me.txtCPF = New System.Windows.Forms.TextBox()
        Me.lblCPF = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.gp2 = New System.Windows.Forms.GroupBox()
        Me.chkCat741 = New System.Windows.Forms.CheckBox()
        Me.chkCat15 = New System.Windows.Forms.CheckBox()
        Me.chkCat13 = New System.Windows.Forms.CheckBox()
        Me.chkCat11 = New System.Windows.Forms.CheckBox()
        Me.gp3 = New System.Windows.Forms.GroupBox()
        Me.txtDepIR = New System.Windows.Forms.TextBox()
        Me.lblDepIR = New System.Windows.Forms.Label()
        Me.txtCBO = New System.Windows.Forms.TextBox()
        Me.lblCBO = New System.Windows.Forms.Label()
        Me.lblCC1 = New System.Windows.Forms.Label()
        Me.lblFilial1 = New System.Windows.Forms.Label()
        Me.gp4 = New System.Windows.Forms.GroupBox()
        Me.chkFilial = New System.Windows.Forms.CheckBox()
        Me.chkCC = New System.Windows.Forms.CheckBox()
        Me.lblCC2 = New System.Windows.Forms.Label()
        Me.lblFilial2 = New System.Windows.Forms.Label()
        Me.ChkEmpresa = New System.Windows.Forms.CheckBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.ListGrauI = New System.Windows.Forms.ListBox()
        Me.lblGrauI = New System.Windows.Forms.Label()
        Me.gbSexo = New System.Windows.Forms.GroupBox()
        Me.chkFeminino = New System.Windows.Forms.CheckBox()
        Me.chkMasculino = New System.Windows.Forms.CheckBox()
        Me.lblDataCad = New System.Windows.Forms.Label()
        Me.txtDataNasc = New System.Windows.Forms.TextBox()
        Me.lblDataNasc = New System.Windows.Forms.Label()
        Me.cmdEndereco = New System.Windows.Forms.Button()
        Me.txtDataCad = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.gp1.SuspendLayout()
        Me.gp2.SuspendLayout()
        Me.gp3.SuspendLayout()
        Me.gp4.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.gbSexo.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmCI_Inclusao, Me.Menu_FormCI_Alteracao, Me.Menu_FrmCI_Desativar, Me.Menu_FrmCI_Reativar, Me.Menu_FrmCI_Listagem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_FrmCI_Inclusao
        '
        Me.Menu_FrmCI_Inclusao.Name = "Menu_FrmCI_Inclusao"
        Me.Menu_FrmCI_Inclusao.Size = New System.Drawing.Size(77, 20)
        Me.Menu_FrmCI_Inclusao.Text = "&1- Inclusão"
        '
        'Menu_FormCI_Alteracao
        '
        Me.Menu_FormCI_Alteracao.Name = "Menu_FormCI_Alteracao"
        Me.Menu_FormCI_Alteracao.Size = New System.Drawing.Size(83, 20)
        Me.Menu_FormCI_Alteracao.Text = "&2- Alteração"
        '
        'Menu_FrmCI_Desativar
        '
        Me.Menu_FrmCI_Desativar.Name = "Menu_FrmCI_Desativar"
        Me.Menu_FrmCI_Desativar.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmCI_Desativar.Text = "&3- Desativar"
        '
        'Menu_FrmCI_Reativar
        '
        Me.Menu_FrmCI_Reativar.Name = "Menu_FrmCI_Reativar"
        Me.Menu_FrmCI_Reativar.Size = New System.Drawing.Size(75, 20)
        Me.Menu_FrmCI_Reativar.Text = "&4- Reativar"
        '
        'Menu_FrmCI_Listagem
        '
        Me.Menu_FrmCI_Listagem.Name = "Menu_FrmCI_Listagem"
        Me.Menu_FrmCI_Listagem.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmCI_Listagem.Text = "&5- Listagem"
        '
        'gp1
        '
        Me.gp1.Controls.Add(Me.txtCIM)
        Me.gp1.Controls.Add(Me.lblCIM)
        Me.gp1.Controls.Add(Me.chkPIS)
        Me.gp1.Controls.Add(Me.txtPIS)
        Me.gp1.Controls.Add(Me.lblPIS)
        Me.gp1.Controls.Add(Me.txtCPF)
        Me.gp1.Controls.Add(Me.lblCPF)
        Me.gp1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gp1.Location = New System.Drawing.Point(24, 189)
        Me.gp1.Name = "gp1"
        Me.gp1.Size = New System.Drawing.Size(375, 79)
        Me.gp1.TabIndex = 1
        Me.gp1.TabStop = False
        Me.gp1.Text = "Documentos"
        Me.gp1.Visible = False
        '
        'txtCIM
        '
        Me.txtCIM.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCIM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCIM.Location = New System.Drawing.Point(258, 45)
        Me.txtCIM.MaxLength = 11
        Me.txtCIM.Name = "txtCIM"
        Me.txtCIM.Size = New System.Drawing.Size(91, 21)
        Me.txtCIM.TabIndex = 3
        Me.txtCIM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCIM
        '
        Me.lblCIM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCIM.Location = New System.Drawing.Point(249, 26)
        Me.lblCIM.Name = "lblCIM"
        Me.lblCIM.Size = New System.Drawing.Size(111, 13)
        Me.lblCIM.TabIndex = 5
        Me.lblCIM.Text = "Número CIM"
        Me.lblCIM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkPIS
        '
        Me.chkPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPIS.Location = New System.Drawing.Point(199, 25)
        Me.chkPIS.Name = "chkPIS"
        Me.chkPIS.Size = New System.Drawing.Size(61, 17)
        Me.chkPIS.TabIndex = 4
        Me.chkPIS.Text = "PIS?"
        Me.chkPIS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPIS.UseVisualStyleBackColor = True
        '
        'txtPIS
        '
        Me.txtPIS.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPIS.Location = New System.Drawing.Point(136, 45)
        Me.txtPIS.MaxLength = 11
        Me.txtPIS.Name = "txtPIS"
        Me.txtPIS.Size = New System.Drawing.Size(110, 21)
        Me.txtPIS.TabIndex = 2
        Me.txtPIS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPIS
        '
        Me.lblPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPIS.Location = New System.Drawing.Point(133, 28)
        Me.lblPIS.Name = "lblPIS"
        Me.lblPIS.Size = New System.Drawing.Size(60, 13)
        Me.lblPIS.TabIndex = 2
        Me.lblPIS.Text = "PIS/NIT"
        Me.lblPIS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCPF
        '
        Me.txtCPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(14, 45)
        Me.txtCPF.MaxLength = 11
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(110, 21)
        Me.txtCPF.TabIndex = 1
        Me.txtCPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCPF
        '
        Me.lblCPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCPF.Location = New System.Drawing.Point(14, 25)
        Me.lblCPF.Name = "lblCPF"
        Me.lblCPF.Size = New System.Drawing.Size(141, 16)
        Me.lblCPF.TabIndex = 0
        Me.lblCPF.Text = "Número CPF"
        Me.lblCPF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(21, 143)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(499, 16)
        Me.lblNome.TabIndex = 2
        Me.lblNome.Text = "Nome do Contribuinte"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNome.Visible = False
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(21, 162)
        Me.txtNome.MaxLength = 70
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(792, 21)
        Me.txtNome.TabIndex = 0
        Me.txtNome.Visible = False
        '
        'gp2
        '
        Me.gp2.Controls.Add(Me.chkCat741)
        Me.gp2.Controls.Add(Me.chkCat15)
        Me.gp2.Controls.Add(Me.chkCat13)
        Me.gp2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gp2.Location = New System.Drawing.Point(21, 44)
        Me.gp2.Name = "gp2"
        Me.gp2.Size = New System.Drawing.Size(590, 96)
        Me.gp2.TabIndex = 4
        Me.gp2.TabStop = False
        Me.gp2.Text = "Categoria"
        Me.gp2.Visible = False
        '
        'chkCat741
        '
        Me.chkCat741.Location = New System.Drawing.Point(6, 65)
        Me.chkCat741.Name = "chkCat741"
        Me.chkCat741.Size = New System.Drawing.Size(570, 17)
        Me.chkCat741.TabIndex = 3
        Me.chkCat741.Text = "&741-Contribuinte Individual:  MEI"
        Me.chkCat741.UseVisualStyleBackColor = True
        '
        'chkCat15
        '
        Me.chkCat15.Location = New System.Drawing.Point(6, 44)
        Me.chkCat15.Name = "chkCat15"
        Me.chkCat15.Size = New System.Drawing.Size(570, 17)
        Me.chkCat15.TabIndex = 2
        Me.chkCat15.Text = "1&5 - Contribuinte Individual:  Transportador Autônomo com contribuição sobre a R" & _
    "emuneração"
        Me.chkCat15.UseVisualStyleBackColor = True
        '
        'chkCat13
        '
        Me.chkCat13.Location = New System.Drawing.Point(6, 24)
        Me.chkCat13.Name = "chkCat13"
        Me.chkCat13.Size = New System.Drawing.Size(570, 17)
        Me.chkCat13.TabIndex = 1
        Me.chkCat13.Text = "1&3 - Contribuinte Individual :  Trabalhador Autónomo e ou associdado a Cooperati" & _
    "vas"
        Me.chkCat13.UseVisualStyleBackColor = True
        '
        'chkCat11
        '
        Me.chkCat11.Enabled = False
        Me.chkCat11.Location = New System.Drawing.Point(12, 546)
        Me.chkCat11.Name = "chkCat11"
        Me.chkCat11.Size = New System.Drawing.Size(117, 17)
        Me.chkCat11.TabIndex = 0
        Me.chkCat11.Text = "1&1 - Diretor NÃO empregado ou Empresários (sem FTGS)"
        Me.chkCat11.UseVisualStyleBackColor = True
        Me.chkCat11.Visible = False
        '
        'gp3
        '
        Me.gp3.Controls.Add(Me.txtDepIR)
        Me.gp3.Controls.Add(Me.lblDepIR)
        Me.gp3.Controls.Add(Me.txtCBO)
        Me.gp3.Controls.Add(Me.lblCBO)
        Me.gp3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gp3.Location = New System.Drawing.Point(407, 212)
        Me.gp3.Name = "gp3"
        Me.gp3.Size = New System.Drawing.Size(224, 79)
        Me.gp3.TabIndex = 5
        Me.gp3.TabStop = False
        Me.gp3.Text = "Outras Informações"
        Me.gp3.Visible = False
        '
        'txtDepIR
        '
        Me.txtDepIR.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDepIR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepIR.Location = New System.Drawing.Point(100, 45)
        Me.txtDepIR.MaxLength = 1
        Me.txtDepIR.Name = "txtDepIR"
        Me.txtDepIR.Size = New System.Drawing.Size(80, 20)
        Me.txtDepIR.TabIndex = 5
        Me.txtDepIR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDepIR
        '
        Me.lblDepIR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDepIR.Location = New System.Drawing.Point(97, 27)
        Me.lblDepIR.Name = "lblDepIR"
        Me.lblDepIR.Size = New System.Drawing.Size(80, 13)
        Me.lblDepIR.TabIndex = 3
        Me.lblDepIR.Text = "Qtd Dep I.R."
        Me.lblDepIR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCBO
        '
        Me.txtCBO.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCBO.Location = New System.Drawing.Point(14, 45)
        Me.txtCBO.MaxLength = 6
        Me.txtCBO.Name = "txtCBO"
        Me.txtCBO.Size = New System.Drawing.Size(80, 20)
        Me.txtCBO.TabIndex = 4
        Me.txtCBO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCBO
        '
        Me.lblCBO.Location = New System.Drawing.Point(14, 25)
        Me.lblCBO.Name = "lblCBO"
        Me.lblCBO.Size = New System.Drawing.Size(80, 13)
        Me.lblCBO.TabIndex = 1
        Me.lblCBO.Text = "C B O"
        Me.lblCBO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCC1
        '
        Me.lblCC1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCC1.Location = New System.Drawing.Point(11, 124)
        Me.lblCC1.Name = "lblCC1"
        Me.lblCC1.Size = New System.Drawing.Size(127, 16)
        Me.lblCC1.TabIndex = 6
        Me.lblCC1.Text = "Centro de Custo:"
        Me.lblCC1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFilial1
        '
        Me.lblFilial1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilial1.Location = New System.Drawing.Point(10, 60)
        Me.lblFilial1.Name = "lblFilial1"
        Me.lblFilial1.Size = New System.Drawing.Size(47, 16)
        Me.lblFilial1.TabIndex = 7
        Me.lblFilial1.Text = "Filial:"
        Me.lblFilial1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFilial1.Visible = False
        '
        'gp4
        '
        Me.gp4.Controls.Add(Me.chkFilial)
        Me.gp4.Controls.Add(Me.chkCC)
        Me.gp4.Controls.Add(Me.lblCC2)
        Me.gp4.Controls.Add(Me.lblFilial2)
        Me.gp4.Controls.Add(Me.lblCC1)
        Me.gp4.Controls.Add(Me.lblFilial1)
        Me.gp4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gp4.Location = New System.Drawing.Point(21, 295)
        Me.gp4.Name = "gp4"
        Me.gp4.Size = New System.Drawing.Size(375, 152)
        Me.gp4.TabIndex = 8
        Me.gp4.TabStop = False
        Me.gp4.Text = "Vinculos deste Contribuinte Individual"
        Me.gp4.Visible = False
        '
        'chkFilial
        '
        Me.chkFilial.AutoSize = True
        Me.chkFilial.Location = New System.Drawing.Point(14, 30)
        Me.chkFilial.Name = "chkFilial"
        Me.chkFilial.Size = New System.Drawing.Size(141, 17)
        Me.chkFilial.TabIndex = 13
        Me.chkFilial.Text = "Vincular a uma Filial"
        Me.chkFilial.UseVisualStyleBackColor = True
        '
        'chkCC
        '
        Me.chkCC.AutoSize = True
        Me.chkCC.Location = New System.Drawing.Point(10, 95)
        Me.chkCC.Name = "chkCC"
        Me.chkCC.Size = New System.Drawing.Size(203, 17)
        Me.chkCC.TabIndex = 12
        Me.chkCC.Text = "Vincular a um Centro de Custo"
        Me.chkCC.UseVisualStyleBackColor = True
        '
        'lblCC2
        '
        Me.lblCC2.BackColor = System.Drawing.SystemColors.Control
        Me.lblCC2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCC2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCC2.Location = New System.Drawing.Point(137, 124)
        Me.lblCC2.Name = "lblCC2"
        Me.lblCC2.Size = New System.Drawing.Size(223, 16)
        Me.lblCC2.TabIndex = 9
        Me.lblCC2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFilial2
        '
        Me.lblFilial2.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilial2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilial2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilial2.Location = New System.Drawing.Point(58, 60)
        Me.lblFilial2.Name = "lblFilial2"
        Me.lblFilial2.Size = New System.Drawing.Size(302, 16)
        Me.lblFilial2.TabIndex = 8
        Me.lblFilial2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFilial2.Visible = False
        '
        'ChkEmpresa
        '
        Me.ChkEmpresa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkEmpresa.Location = New System.Drawing.Point(31, 16)
        Me.ChkEmpresa.Name = "ChkEmpresa"
        Me.ChkEmpresa.Size = New System.Drawing.Size(423, 16)
        Me.ChkEmpresa.TabIndex = 36
        Me.ChkEmpresa.Text = "Contribuinte Individual APENAS desta Empresa"
        Me.ChkEmpresa.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(85, 496)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(841, 64)
        Me.gbBarra.TabIndex = 40
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_16
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(13, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 48
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(561, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 6
        Me.cmdGravar.Text = "&OK=Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.ListGrauI)
        Me.gbForm.Controls.Add(Me.lblGrauI)
        Me.gbForm.Controls.Add(Me.gbSexo)
        Me.gbForm.Controls.Add(Me.lblDataCad)
        Me.gbForm.Controls.Add(Me.txtDataNasc)
        Me.gbForm.Controls.Add(Me.lblDataNasc)
        Me.gbForm.Controls.Add(Me.cmdEndereco)
        Me.gbForm.Controls.Add(Me.txtDataCad)
        Me.gbForm.Controls.Add(Me.gp2)
        Me.gbForm.Controls.Add(Me.gp1)
        Me.gbForm.Controls.Add(Me.gp4)
        Me.gbForm.Controls.Add(Me.gp3)
        Me.gbForm.Controls.Add(Me.ChkEmpresa)
        Me.gbForm.Controls.Add(Me.lblNome)
        Me.gbForm.Controls.Add(Me.txtNome)
        Me.gbForm.Location = New System.Drawing.Point(85, 27)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(841, 463)
        Me.gbForm.TabIndex = 41
        Me.gbForm.TabStop = False
        Me.gbForm.Visible = False
        '
        'ListGrauI
        '
        Me.ListGrauI.BackColor = System.Drawing.SystemColors.Control
        Me.ListGrauI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListGrauI.FormattingEnabled = True
        Me.ListGrauI.Location = New System.Drawing.Point(407, 337)
        Me.ListGrauI.Name = "ListGrauI"
        Me.ListGrauI.Size = New System.Drawing.Size(224, 17)
        Me.ListGrauI.TabIndex = 121
        Me.ListGrauI.Visible = False
        '
        'lblGrauI
        '
        Me.lblGrauI.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrauI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrauI.Location = New System.Drawing.Point(407, 318)
        Me.lblGrauI.Name = "lblGrauI"
        Me.lblGrauI.Size = New System.Drawing.Size(207, 16)
        Me.lblGrauI.TabIndex = 122
        Me.lblGrauI.Text = "Grau de Instrução"
        Me.lblGrauI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrauI.Visible = False
        '
        'gbSexo
        '
        Me.gbSexo.Controls.Add(Me.chkFeminino)
        Me.gbSexo.Controls.Add(Me.chkMasculino)
        Me.gbSexo.Location = New System.Drawing.Point(641, 212)
        Me.gbSexo.Name = "gbSexo"
        Me.gbSexo.Size = New System.Drawing.Size(59, 79)
        Me.gbSexo.TabIndex = 52
        Me.gbSexo.TabStop = False
        Me.gbSexo.Text = "Sexo"
        Me.gbSexo.Visible = False
        '
        'chkFeminino
        '
        Me.chkFeminino.AutoSize = True
        Me.chkFeminino.Location = New System.Drawing.Point(8, 52)
        Me.chkFeminino.Name = "chkFeminino"
        Me.chkFeminino.Size = New System.Drawing.Size(32, 17)
        Me.chkFeminino.TabIndex = 1
        Me.chkFeminino.Text = "&F"
        Me.chkFeminino.UseVisualStyleBackColor = True
        '
        'chkMasculino
        '
        Me.chkMasculino.AutoSize = True
        Me.chkMasculino.Location = New System.Drawing.Point(8, 22)
        Me.chkMasculino.Name = "chkMasculino"
        Me.chkMasculino.Size = New System.Drawing.Size(35, 17)
        Me.chkMasculino.TabIndex = 0
        Me.chkMasculino.Text = "&M"
        Me.chkMasculino.UseVisualStyleBackColor = True
        '
        'lblDataCad
        '
        Me.lblDataCad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataCad.Location = New System.Drawing.Point(617, 64)
        Me.lblDataCad.Name = "lblDataCad"
        Me.lblDataCad.Size = New System.Drawing.Size(99, 16)
        Me.lblDataCad.TabIndex = 38
        Me.lblDataCad.Text = "Data Cadastro"
        Me.lblDataCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDataCad.Visible = False
        '
        'txtDataNasc
        '
        Me.txtDataNasc.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataNasc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataNasc.Location = New System.Drawing.Point(727, 105)
        Me.txtDataNasc.MaxLength = 11
        Me.txtDataNasc.Name = "txtDataNasc"
        Me.txtDataNasc.Size = New System.Drawing.Size(100, 21)
        Me.txtDataNasc.TabIndex = 50
        Me.txtDataNasc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataNasc.Visible = False
        '
        'lblDataNasc
        '
        Me.lblDataNasc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataNasc.Location = New System.Drawing.Point(617, 105)
        Me.lblDataNasc.Name = "lblDataNasc"
        Me.lblDataNasc.Size = New System.Drawing.Size(104, 16)
        Me.lblDataNasc.TabIndex = 51
        Me.lblDataNasc.Text = "Data Nascimento"
        Me.lblDataNasc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdEndereco
        '
        Me.cmdEndereco.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEndereco.ForeColor = System.Drawing.Color.Black
        Me.cmdEndereco.Image = CType(resources.GetObject("cmdEndereco.Image"), System.Drawing.Image)
        Me.cmdEndereco.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEndereco.Location = New System.Drawing.Point(641, 318)
        Me.cmdEndereco.Name = "cmdEndereco"
        Me.cmdEndereco.Size = New System.Drawing.Size(120, 40)
        Me.cmdEndereco.TabIndex = 49
        Me.cmdEndereco.Text = "&Endereço " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Informar"
        Me.cmdEndereco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEndereco.UseVisualStyleBackColor = False
        Me.cmdEndereco.Visible = False
        '
        'txtDataCad
        '
        Me.txtDataCad.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataCad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataCad.Location = New System.Drawing.Point(727, 64)
        Me.txtDataCad.MaxLength = 11
        Me.txtDataCad.Name = "txtDataCad"
        Me.txtDataCad.Size = New System.Drawing.Size(100, 21)
        Me.txtDataCad.TabIndex = 37
        Me.txtDataCad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataCad.Visible = False
        '
        'FrmCI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 574)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.chkCat11)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmCI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Contribuintes Individuais"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gp1.ResumeLayout(False)
        Me.gp1.PerformLayout()
        Me.gp2.ResumeLayout(False)
        Me.gp3.ResumeLayout(False)
        Me.gp3.PerformLayout()
        Me.gp4.ResumeLayout(False)
        Me.gp4.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gbSexo.ResumeLayout(False)
        Me.gbSexo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_FrmCI_Inclusao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FormCI_Alteracao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmCI_Desativar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmCI_Reativar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmCI_Listagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCPF As System.Windows.Forms.Label
    Friend WithEvents txtCPF As System.Windows.Forms.TextBox
    Friend WithEvents chkPIS As System.Windows.Forms.CheckBox
    Friend WithEvents txtPIS As System.Windows.Forms.TextBox
    Friend WithEvents lblPIS As System.Windows.Forms.Label
    Friend WithEvents txtCIM As System.Windows.Forms.TextBox
    Friend WithEvents lblCIM As System.Windows.Forms.Label
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents gp2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCat11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCat13 As System.Windows.Forms.CheckBox
    Friend WithEvents gp3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCBO As System.Windows.Forms.Label
    Friend WithEvents txtDepIR As System.Windows.Forms.TextBox
    Friend WithEvents lblDepIR As System.Windows.Forms.Label
    Friend WithEvents txtCBO As System.Windows.Forms.TextBox
    Friend WithEvents lblCC1 As System.Windows.Forms.Label
    Friend WithEvents lblFilial1 As System.Windows.Forms.Label
    Friend WithEvents gp4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCC2 As System.Windows.Forms.Label
    Friend WithEvents lblFilial2 As System.Windows.Forms.Label
    Friend WithEvents ChkEmpresa As System.Windows.Forms.CheckBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents chkCC As System.Windows.Forms.CheckBox
    Friend WithEvents txtDataCad As System.Windows.Forms.TextBox
    Friend WithEvents lblDataCad As System.Windows.Forms.Label
    Friend WithEvents chkFilial As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEndereco As System.Windows.Forms.Button
    Friend WithEvents txtDataNasc As System.Windows.Forms.TextBox
    Friend WithEvents lblDataNasc As System.Windows.Forms.Label
    Friend WithEvents gbSexo As System.Windows.Forms.GroupBox
    Friend WithEvents chkFeminino As System.Windows.Forms.CheckBox
    Friend WithEvents chkMasculino As System.Windows.Forms.CheckBox
    Friend WithEvents ListGrauI As System.Windows.Forms.ListBox
    Friend WithEvents lblGrauI As System.Windows.Forms.Label
    Friend WithEvents chkCat741 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCat15 As System.Windows.Forms.CheckBox
End Class
