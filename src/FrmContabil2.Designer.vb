<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContabil2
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
        Me.chk_LIQ_PROV = New System.Windows.Forms.CheckedListBox()
        Me.cmdTotais = New System.Windows.Forms.Button()
        Me.chkFilial = New System.Windows.Forms.CheckBox()
        Me.chkCC = New System.Windows.Forms.CheckBox()
        Me.ListCC = New System.Windows.Forms.ListView()
        Me.ListFilial = New System.Windows.Forms.ListView()
        Me.gbEmpresas = New System.Windows.Forms.GroupBox()
        Me.chkEmpresa_Selecionar = New System.Windows.Forms.CheckBox()
        Me.chkEmpresa_Todas = New System.Windows.Forms.CheckBox()
        Me.chkEmpresa_1 = New System.Windows.Forms.CheckBox()
        Me.gbContas = New System.Windows.Forms.GroupBox()
        Me.txtHistorico = New System.Windows.Forms.TextBox()
        Me.lblConta = New System.Windows.Forms.Label()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.lblContaC = New System.Windows.Forms.Label()
        Me.txtContaC = New System.Windows.Forms.TextBox()
        Me.lblHistorico = New System.Windows.Forms.Label()
        Me.lblHP = New System.Windows.Forms.Label()
        Me.txtHP = New System.Windows.Forms.TextBox()
        Me.gbTipoFolha = New System.Windows.Forms.GroupBox()
        Me.chkTipo_Rescisao = New System.Windows.Forms.CheckBox()
        Me.chkTipo_Ferias = New System.Windows.Forms.CheckBox()
        Me.chkTipo_Folha = New System.Windows.Forms.CheckBox()
        Me.ListVerbas = New System.Windows.Forms.ListView()
        Me.cmdVerbas = New System.Windows.Forms.Button()
        Me.lblVerba1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_Conta2_Inclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbEmpresas.SuspendLayout()
        Me.gbContas.SuspendLayout()
        Me.gbTipoFolha.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk_LIQ_PROV
        '
        Me.chk_LIQ_PROV.FormattingEnabled = True
        Me.chk_LIQ_PROV.Location = New System.Drawing.Point(49, 286)
        Me.chk_LIQ_PROV.Name = "chk_LIQ_PROV"
        Me.chk_LIQ_PROV.Size = New System.Drawing.Size(201, 139)
        Me.chk_LIQ_PROV.TabIndex = 44
        Me.chk_LIQ_PROV.Visible = False
        '
        'cmdTotais
        '
        Me.cmdTotais.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdTotais.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTotais.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTotais.Location = New System.Drawing.Point(49, 241)
        Me.cmdTotais.Name = "cmdTotais"
        Me.cmdTotais.Size = New System.Drawing.Size(201, 28)
        Me.cmdTotais.TabIndex = 43
        Me.cmdTotais.Text = "Informar Liquidos ou Provisões"
        Me.cmdTotais.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTotais.UseVisualStyleBackColor = False
        Me.cmdTotais.Visible = False
        '
        'chkFilial
        '
        Me.chkFilial.AutoSize = True
        Me.chkFilial.Checked = True
        Me.chkFilial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilial.Location = New System.Drawing.Point(285, 172)
        Me.chkFilial.Name = "chkFilial"
        Me.chkFilial.Size = New System.Drawing.Size(166, 17)
        Me.chkFilial.TabIndex = 42
        Me.chkFilial.Text = "&1- Válido para Todos os Filiais"
        Me.chkFilial.UseVisualStyleBackColor = True
        Me.chkFilial.Visible = False
        '
        'chkCC
        '
        Me.chkCC.AutoSize = True
        Me.chkCC.Checked = True
        Me.chkCC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCC.Location = New System.Drawing.Point(285, 48)
        Me.chkCC.Name = "chkCC"
        Me.chkCC.Size = New System.Drawing.Size(228, 17)
        Me.chkCC.TabIndex = 41
        Me.chkCC.Text = "&C- Válido para Todos os Centros de Custos"
        Me.chkCC.UseVisualStyleBackColor = True
        Me.chkCC.Visible = False
        '
        'ListCC
        '
        Me.ListCC.HideSelection = False
        Me.ListCC.Location = New System.Drawing.Point(285, 71)
        Me.ListCC.Name = "ListCC"
        Me.ListCC.Size = New System.Drawing.Size(295, 83)
        Me.ListCC.TabIndex = 40
        Me.ListCC.UseCompatibleStateImageBehavior = False
        Me.ListCC.Visible = False
        '
        'ListFilial
        '
        Me.ListFilial.HideSelection = False
        Me.ListFilial.Location = New System.Drawing.Point(285, 195)
        Me.ListFilial.Name = "ListFilial"
        Me.ListFilial.Size = New System.Drawing.Size(295, 83)
        Me.ListFilial.TabIndex = 39
        Me.ListFilial.UseCompatibleStateImageBehavior = False
        Me.ListFilial.Visible = False
        '
        'gbEmpresas
        '
        Me.gbEmpresas.Controls.Add(Me.chkEmpresa_Selecionar)
        Me.gbEmpresas.Controls.Add(Me.chkEmpresa_Todas)
        Me.gbEmpresas.Controls.Add(Me.chkEmpresa_1)
        Me.gbEmpresas.Location = New System.Drawing.Point(469, 397)
        Me.gbEmpresas.Name = "gbEmpresas"
        Me.gbEmpresas.Size = New System.Drawing.Size(165, 103)
        Me.gbEmpresas.TabIndex = 38
        Me.gbEmpresas.TabStop = False
        Me.gbEmpresas.Text = "Quais Empresas?"
        Me.gbEmpresas.Visible = False
        '
        'chkEmpresa_Selecionar
        '
        Me.chkEmpresa_Selecionar.AutoSize = True
        Me.chkEmpresa_Selecionar.Checked = True
        Me.chkEmpresa_Selecionar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmpresa_Selecionar.Location = New System.Drawing.Point(22, 72)
        Me.chkEmpresa_Selecionar.Name = "chkEmpresa_Selecionar"
        Me.chkEmpresa_Selecionar.Size = New System.Drawing.Size(89, 17)
        Me.chkEmpresa_Selecionar.TabIndex = 2
        Me.chkEmpresa_Selecionar.Text = "&S- Selecionar"
        Me.chkEmpresa_Selecionar.UseVisualStyleBackColor = True
        '
        'chkEmpresa_Todas
        '
        Me.chkEmpresa_Todas.AutoSize = True
        Me.chkEmpresa_Todas.Checked = True
        Me.chkEmpresa_Todas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmpresa_Todas.Location = New System.Drawing.Point(22, 52)
        Me.chkEmpresa_Todas.Name = "chkEmpresa_Todas"
        Me.chkEmpresa_Todas.Size = New System.Drawing.Size(69, 17)
        Me.chkEmpresa_Todas.TabIndex = 1
        Me.chkEmpresa_Todas.Text = "&T- Todas"
        Me.chkEmpresa_Todas.UseVisualStyleBackColor = True
        '
        'chkEmpresa_1
        '
        Me.chkEmpresa_1.AutoSize = True
        Me.chkEmpresa_1.Checked = True
        Me.chkEmpresa_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmpresa_1.Location = New System.Drawing.Point(22, 32)
        Me.chkEmpresa_1.Name = "chkEmpresa_1"
        Me.chkEmpresa_1.Size = New System.Drawing.Size(100, 17)
        Me.chkEmpresa_1.TabIndex = 0
        Me.chkEmpresa_1.Text = "&1- Apenas Essa"
        Me.chkEmpresa_1.UseVisualStyleBackColor = True
        '
        'gbContas
        '
        Me.gbContas.Controls.Add(Me.txtHistorico)
        Me.gbContas.Controls.Add(Me.lblConta)
        Me.gbContas.Controls.Add(Me.txtConta)
        Me.gbContas.Controls.Add(Me.lblContaC)
        Me.gbContas.Controls.Add(Me.txtContaC)
        Me.gbContas.Controls.Add(Me.lblHistorico)
        Me.gbContas.Controls.Add(Me.lblHP)
        Me.gbContas.Controls.Add(Me.txtHP)
        Me.gbContas.Location = New System.Drawing.Point(629, 66)
        Me.gbContas.Name = "gbContas"
        Me.gbContas.Size = New System.Drawing.Size(275, 203)
        Me.gbContas.TabIndex = 37
        Me.gbContas.TabStop = False
        Me.gbContas.Text = "Contas e Histórico"
        Me.gbContas.Visible = False
        '
        'txtHistorico
        '
        Me.txtHistorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHistorico.Location = New System.Drawing.Point(6, 157)
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(243, 20)
        Me.txtHistorico.TabIndex = 22
        Me.txtHistorico.Text = "Folha de Pagamento  do Mes"
        '
        'lblConta
        '
        Me.lblConta.AutoSize = True
        Me.lblConta.Location = New System.Drawing.Point(8, 32)
        Me.lblConta.Name = "lblConta"
        Me.lblConta.Size = New System.Drawing.Size(76, 13)
        Me.lblConta.TabIndex = 17
        Me.lblConta.Text = "Conta Débito"
        '
        'txtConta
        '
        Me.txtConta.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtConta.Location = New System.Drawing.Point(6, 48)
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Size = New System.Drawing.Size(126, 20)
        Me.txtConta.TabIndex = 18
        '
        'lblContaC
        '
        Me.lblContaC.AutoSize = True
        Me.lblContaC.Location = New System.Drawing.Point(140, 32)
        Me.lblContaC.Name = "lblContaC"
        Me.lblContaC.Size = New System.Drawing.Size(73, 13)
        Me.lblContaC.TabIndex = 23
        Me.lblContaC.Text = "Conta Crédito"
        '
        'txtContaC
        '
        Me.txtContaC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtContaC.Location = New System.Drawing.Point(138, 48)
        Me.txtContaC.Name = "txtContaC"
        Me.txtContaC.Size = New System.Drawing.Size(126, 20)
        Me.txtContaC.TabIndex = 19
        '
        'lblHistorico
        '
        Me.lblHistorico.AutoSize = True
        Me.lblHistorico.Location = New System.Drawing.Point(8, 141)
        Me.lblHistorico.Name = "lblHistorico"
        Me.lblHistorico.Size = New System.Drawing.Size(48, 13)
        Me.lblHistorico.TabIndex = 21
        Me.lblHistorico.Text = "Histórico"
        '
        'lblHP
        '
        Me.lblHP.AutoSize = True
        Me.lblHP.Location = New System.Drawing.Point(8, 85)
        Me.lblHP.Name = "lblHP"
        Me.lblHP.Size = New System.Drawing.Size(85, 13)
        Me.lblHP.TabIndex = 19
        Me.lblHP.Text = "Histórico Padrão"
        '
        'txtHP
        '
        Me.txtHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHP.Location = New System.Drawing.Point(6, 101)
        Me.txtHP.Name = "txtHP"
        Me.txtHP.Size = New System.Drawing.Size(126, 20)
        Me.txtHP.TabIndex = 20
        '
        'gbTipoFolha
        '
        Me.gbTipoFolha.Controls.Add(Me.chkTipo_Rescisao)
        Me.gbTipoFolha.Controls.Add(Me.chkTipo_Ferias)
        Me.gbTipoFolha.Controls.Add(Me.chkTipo_Folha)
        Me.gbTipoFolha.Location = New System.Drawing.Point(757, 397)
        Me.gbTipoFolha.Name = "gbTipoFolha"
        Me.gbTipoFolha.Size = New System.Drawing.Size(165, 103)
        Me.gbTipoFolha.TabIndex = 36
        Me.gbTipoFolha.TabStop = False
        Me.gbTipoFolha.Text = "Tipos de Folha"
        Me.gbTipoFolha.Visible = False
        '
        'chkTipo_Rescisao
        '
        Me.chkTipo_Rescisao.AutoSize = True
        Me.chkTipo_Rescisao.Checked = True
        Me.chkTipo_Rescisao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipo_Rescisao.Location = New System.Drawing.Point(22, 72)
        Me.chkTipo_Rescisao.Name = "chkTipo_Rescisao"
        Me.chkTipo_Rescisao.Size = New System.Drawing.Size(82, 17)
        Me.chkTipo_Rescisao.TabIndex = 2
        Me.chkTipo_Rescisao.Text = "3- Rescisão"
        Me.chkTipo_Rescisao.UseVisualStyleBackColor = True
        '
        'chkTipo_Ferias
        '
        Me.chkTipo_Ferias.AutoSize = True
        Me.chkTipo_Ferias.Checked = True
        Me.chkTipo_Ferias.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipo_Ferias.Location = New System.Drawing.Point(22, 52)
        Me.chkTipo_Ferias.Name = "chkTipo_Ferias"
        Me.chkTipo_Ferias.Size = New System.Drawing.Size(66, 17)
        Me.chkTipo_Ferias.TabIndex = 1
        Me.chkTipo_Ferias.Text = "2- Férias"
        Me.chkTipo_Ferias.UseVisualStyleBackColor = True
        '
        'chkTipo_Folha
        '
        Me.chkTipo_Folha.AutoSize = True
        Me.chkTipo_Folha.Checked = True
        Me.chkTipo_Folha.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipo_Folha.Location = New System.Drawing.Point(22, 32)
        Me.chkTipo_Folha.Name = "chkTipo_Folha"
        Me.chkTipo_Folha.Size = New System.Drawing.Size(102, 17)
        Me.chkTipo_Folha.TabIndex = 0
        Me.chkTipo_Folha.Text = "&1- Folha do Mês"
        Me.chkTipo_Folha.UseVisualStyleBackColor = True
        '
        'ListVerbas
        '
        Me.ListVerbas.HideSelection = False
        Me.ListVerbas.Location = New System.Drawing.Point(49, 103)
        Me.ListVerbas.Name = "ListVerbas"
        Me.ListVerbas.Size = New System.Drawing.Size(219, 103)
        Me.ListVerbas.TabIndex = 35
        Me.ListVerbas.UseCompatibleStateImageBehavior = False
        Me.ListVerbas.Visible = False
        '
        'cmdVerbas
        '
        Me.cmdVerbas.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVerbas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerbas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVerbas.Location = New System.Drawing.Point(49, 46)
        Me.cmdVerbas.Name = "cmdVerbas"
        Me.cmdVerbas.Size = New System.Drawing.Size(219, 28)
        Me.cmdVerbas.TabIndex = 34
        Me.cmdVerbas.Text = "Informar a(s) &Verba(s)"
        Me.cmdVerbas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVerbas.UseVisualStyleBackColor = False
        Me.cmdVerbas.Visible = False
        '
        'lblVerba1
        '
        Me.lblVerba1.AutoSize = True
        Me.lblVerba1.Location = New System.Drawing.Point(49, 87)
        Me.lblVerba1.Name = "lblVerba1"
        Me.lblVerba1.Size = New System.Drawing.Size(40, 13)
        Me.lblVerba1.TabIndex = 33
        Me.lblVerba1.Text = "Verbas"
        Me.lblVerba1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Conta2_Inclusao})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 45
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_Conta2_Inclusao
        '
        Me.Menu_Conta2_Inclusao.Name = "Menu_Conta2_Inclusao"
        Me.Menu_Conta2_Inclusao.Size = New System.Drawing.Size(77, 20)
        Me.Menu_Conta2_Inclusao.Text = "1- Inclusão"
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(760, 450)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 46
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(916, 450)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 47
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmContabil2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_LIQ_PROV)
        Me.Controls.Add(Me.cmdTotais)
        Me.Controls.Add(Me.chkFilial)
        Me.Controls.Add(Me.chkCC)
        Me.Controls.Add(Me.ListCC)
        Me.Controls.Add(Me.ListFilial)
        Me.Controls.Add(Me.gbEmpresas)
        Me.Controls.Add(Me.gbContas)
        Me.Controls.Add(Me.gbTipoFolha)
        Me.Controls.Add(Me.ListVerbas)
        Me.Controls.Add(Me.cmdVerbas)
        Me.Controls.Add(Me.lblVerba1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmContabil2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Cadastro para Integração Contabil"
        Me.gbEmpresas.ResumeLayout(False)
        Me.gbEmpresas.PerformLayout()
        Me.gbContas.ResumeLayout(False)
        Me.gbContas.PerformLayout()
        Me.gbTipoFolha.ResumeLayout(False)
        Me.gbTipoFolha.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chk_LIQ_PROV As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdTotais As System.Windows.Forms.Button
    Friend WithEvents chkFilial As System.Windows.Forms.CheckBox
    Friend WithEvents chkCC As System.Windows.Forms.CheckBox
    Friend WithEvents ListCC As System.Windows.Forms.ListView
    Friend WithEvents ListFilial As System.Windows.Forms.ListView
    Friend WithEvents gbEmpresas As System.Windows.Forms.GroupBox
    Friend WithEvents chkEmpresa_Selecionar As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpresa_Todas As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpresa_1 As System.Windows.Forms.CheckBox
    Friend WithEvents gbContas As System.Windows.Forms.GroupBox
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents lblConta As System.Windows.Forms.Label
    Friend WithEvents txtConta As System.Windows.Forms.TextBox
    Friend WithEvents lblContaC As System.Windows.Forms.Label
    Friend WithEvents txtContaC As System.Windows.Forms.TextBox
    Friend WithEvents lblHistorico As System.Windows.Forms.Label
    Friend WithEvents lblHP As System.Windows.Forms.Label
    Friend WithEvents txtHP As System.Windows.Forms.TextBox
    Friend WithEvents gbTipoFolha As System.Windows.Forms.GroupBox
    Friend WithEvents chkTipo_Rescisao As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipo_Ferias As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipo_Folha As System.Windows.Forms.CheckBox
    Friend WithEvents ListVerbas As System.Windows.Forms.ListView
    Friend WithEvents cmdVerbas As System.Windows.Forms.Button
    Friend WithEvents lblVerba1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_Conta2_Inclusao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
