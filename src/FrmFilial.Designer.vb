<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFilial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFilial))
        Me.LBLFILIAL = New System.Windows.Forms.Label()
        Me.ListFilial = New System.Windows.Forms.ListBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtCNPJ = New System.Windows.Forms.TextBox()
        Me.LBLCNPJ = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_FILIAL_INC = New System.Windows.Forms.MenuItem()
        Me.Menu_FILIAL_ALT = New System.Windows.Forms.MenuItem()
        Me.Menu_FILIAL_DES = New System.Windows.Forms.MenuItem()
        Me.Menu_FILIAL_REA = New System.Windows.Forms.MenuItem()
        Me.Menu_FILIAL_Lista = New System.Windows.Forms.MenuItem()
        Me.Menu_FILIAL_FAP = New System.Windows.Forms.MenuItem()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblFAP_Aviso = New System.Windows.Forms.Label()
        Me.txtFAP_Ano = New System.Windows.Forms.TextBox()
        Me.lblFAP_ANO = New System.Windows.Forms.Label()
        Me.lblEndereco2 = New System.Windows.Forms.Label()
        Me.lblEndereco1 = New System.Windows.Forms.Label()
        Me.txtFAP = New System.Windows.Forms.TextBox()
        Me.cmdEndereco = New System.Windows.Forms.Button()
        Me.lblFAP = New System.Windows.Forms.Label()
        Me.LBLNome = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBLFILIAL
        '
        Me.LBLFILIAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLFILIAL.Location = New System.Drawing.Point(28, 69)
        Me.LBLFILIAL.Name = "LBLFILIAL"
        Me.LBLFILIAL.Size = New System.Drawing.Size(254, 16)
        Me.LBLFILIAL.TabIndex = 50
        Me.LBLFILIAL.Text = "Filiais já Gravadas"
        Me.LBLFILIAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBLFILIAL.Visible = False
        '
        'ListFilial
        '
        Me.ListFilial.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFilial.Location = New System.Drawing.Point(28, 89)
        Me.ListFilial.Name = "ListFilial"
        Me.ListFilial.Size = New System.Drawing.Size(254, 186)
        Me.ListFilial.TabIndex = 0
        Me.ListFilial.Visible = False
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(142, 43)
        Me.txtNome.MaxLength = 30
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(305, 20)
        Me.txtNome.TabIndex = 2
        '
        'txtCNPJ
        '
        Me.txtCNPJ.BackColor = System.Drawing.SystemColors.Control
        Me.txtCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(142, 21)
        Me.txtCNPJ.MaxLength = 6
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.Size = New System.Drawing.Size(64, 20)
        Me.txtCNPJ.TabIndex = 1
        '
        'LBLCNPJ
        '
        Me.LBLCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLCNPJ.Location = New System.Drawing.Point(12, 21)
        Me.LBLCNPJ.Name = "LBLCNPJ"
        Me.LBLCNPJ.Size = New System.Drawing.Size(124, 20)
        Me.LBLCNPJ.TabIndex = 9
        Me.LBLCNPJ.Text = "CNPJ (Terminação)"
        Me.LBLCNPJ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_FILIAL_INC, Me.Menu_FILIAL_ALT, Me.Menu_FILIAL_DES, Me.Menu_FILIAL_REA, Me.Menu_FILIAL_Lista, Me.Menu_FILIAL_FAP})
        '
        'Menu_FILIAL_INC
        '
        Me.Menu_FILIAL_INC.Index = 0
        Me.Menu_FILIAL_INC.Text = "1- Incluir"
        '
        'Menu_FILIAL_ALT
        '
        Me.Menu_FILIAL_ALT.Index = 1
        Me.Menu_FILIAL_ALT.Text = "2- Alterar"
        '
        'Menu_FILIAL_DES
        '
        Me.Menu_FILIAL_DES.Index = 2
        Me.Menu_FILIAL_DES.Text = "3- Desativar"
        '
        'Menu_FILIAL_REA
        '
        Me.Menu_FILIAL_REA.Index = 3
        Me.Menu_FILIAL_REA.Text = "4- Reativar"
        '
        'Menu_FILIAL_Lista
        '
        Me.Menu_FILIAL_Lista.Index = 4
        Me.Menu_FILIAL_Lista.Text = "5- Listagem"
        '
        'Menu_FILIAL_FAP
        '
        Me.Menu_FILIAL_FAP.Index = 5
        Me.Menu_FILIAL_FAP.Text = "6- Fator Previd"
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(28, 19)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(254, 39)
        Me.cmdMostrar.TabIndex = 51
        Me.cmdMostrar.TabStop = False
        Me.cmdMostrar.Text = "&Mostrar Filiais já Gravadas"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblFAP_Aviso)
        Me.gb1.Controls.Add(Me.txtFAP_Ano)
        Me.gb1.Controls.Add(Me.lblFAP_ANO)
        Me.gb1.Controls.Add(Me.lblEndereco2)
        Me.gb1.Controls.Add(Me.lblEndereco1)
        Me.gb1.Controls.Add(Me.txtFAP)
        Me.gb1.Controls.Add(Me.cmdEndereco)
        Me.gb1.Controls.Add(Me.lblFAP)
        Me.gb1.Controls.Add(Me.txtCNPJ)
        Me.gb1.Controls.Add(Me.LBLCNPJ)
        Me.gb1.Controls.Add(Me.txtNome)
        Me.gb1.Controls.Add(Me.LBLNome)
        Me.gb1.Location = New System.Drawing.Point(298, 19)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(479, 256)
        Me.gb1.TabIndex = 52
        Me.gb1.TabStop = False
        Me.gb1.Text = "Filial"
        Me.gb1.Visible = False
        '
        'lblFAP_Aviso
        '
        Me.lblFAP_Aviso.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFAP_Aviso.Location = New System.Drawing.Point(15, 180)
        Me.lblFAP_Aviso.Name = "lblFAP_Aviso"
        Me.lblFAP_Aviso.Size = New System.Drawing.Size(432, 13)
        Me.lblFAP_Aviso.TabIndex = 141
        Me.lblFAP_Aviso.Text = "FAP-Fator Previdenciário:  Alteração pelo Menu 1-7-2-6"
        Me.lblFAP_Aviso.Visible = False
        '
        'txtFAP_Ano
        '
        Me.txtFAP_Ano.BackColor = System.Drawing.SystemColors.Control
        Me.txtFAP_Ano.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFAP_Ano.Location = New System.Drawing.Point(313, 196)
        Me.txtFAP_Ano.MaxLength = 4
        Me.txtFAP_Ano.Name = "txtFAP_Ano"
        Me.txtFAP_Ano.Size = New System.Drawing.Size(79, 21)
        Me.txtFAP_Ano.TabIndex = 138
        Me.txtFAP_Ano.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFAP_ANO
        '
        Me.lblFAP_ANO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFAP_ANO.Location = New System.Drawing.Point(227, 196)
        Me.lblFAP_ANO.Name = "lblFAP_ANO"
        Me.lblFAP_ANO.Size = New System.Drawing.Size(80, 20)
        Me.lblFAP_ANO.TabIndex = 139
        Me.lblFAP_ANO.Text = "Ano do FAP"
        Me.lblFAP_ANO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEndereco2
        '
        Me.lblEndereco2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEndereco2.Location = New System.Drawing.Point(15, 148)
        Me.lblEndereco2.Name = "lblEndereco2"
        Me.lblEndereco2.Size = New System.Drawing.Size(432, 13)
        Me.lblEndereco2.TabIndex = 13
        Me.lblEndereco2.Text = "** Endereço da Filial"
        '
        'lblEndereco1
        '
        Me.lblEndereco1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEndereco1.Location = New System.Drawing.Point(15, 122)
        Me.lblEndereco1.Name = "lblEndereco1"
        Me.lblEndereco1.Size = New System.Drawing.Size(432, 13)
        Me.lblEndereco1.TabIndex = 12
        Me.lblEndereco1.Text = "** Endereço da Filial"
        '
        'txtFAP
        '
        Me.txtFAP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFAP.Location = New System.Drawing.Point(122, 196)
        Me.txtFAP.MaxLength = 5
        Me.txtFAP.Name = "txtFAP"
        Me.txtFAP.Size = New System.Drawing.Size(79, 21)
        Me.txtFAP.TabIndex = 137
        Me.txtFAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdEndereco
        '
        Me.cmdEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEndereco.Location = New System.Drawing.Point(15, 83)
        Me.cmdEndereco.Name = "cmdEndereco"
        Me.cmdEndereco.Size = New System.Drawing.Size(197, 20)
        Me.cmdEndereco.TabIndex = 11
        Me.cmdEndereco.Text = "&Endereco - Informar aqui"
        Me.cmdEndereco.UseVisualStyleBackColor = True
        '
        'lblFAP
        '
        Me.lblFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFAP.Location = New System.Drawing.Point(12, 196)
        Me.lblFAP.Name = "lblFAP"
        Me.lblFAP.Size = New System.Drawing.Size(104, 20)
        Me.lblFAP.TabIndex = 136
        Me.lblFAP.Text = "FAP  (Fator Prev)"
        Me.lblFAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBLNome
        '
        Me.LBLNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLNome.Location = New System.Drawing.Point(12, 46)
        Me.LBLNome.Name = "LBLNome"
        Me.LBLNome.Size = New System.Drawing.Size(48, 20)
        Me.LBLNome.TabIndex = 10
        Me.LBLNome.Text = "Nome"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(12, 315)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(798, 64)
        Me.gbBarra.TabIndex = 53
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_16
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(32, 17)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 46
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        Me.cmdVoltar.Visible = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(472, 17)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "&OK=Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.cmdMostrar)
        Me.gbForm.Controls.Add(Me.LBLFILIAL)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.ListFilial)
        Me.gbForm.Location = New System.Drawing.Point(16, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(794, 282)
        Me.gbForm.TabIndex = 54
        Me.gbForm.TabStop = False
        '
        'FrmFilial
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(827, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FrmFilial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Cadastro de Filiais"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBLFILIAL As System.Windows.Forms.Label
    Friend WithEvents ListFilial As System.Windows.Forms.ListBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtCNPJ As System.Windows.Forms.TextBox
    Friend WithEvents LBLCNPJ As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_FILIAL_INC As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FILIAL_ALT As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FILIAL_DES As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FILIAL_REA As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FILIAL_Lista As System.Windows.Forms.MenuItem
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents cmdEndereco As System.Windows.Forms.Button
    Friend WithEvents LBLNome As System.Windows.Forms.Label
    Friend WithEvents lblEndereco2 As System.Windows.Forms.Label
    Friend WithEvents lblEndereco1 As System.Windows.Forms.Label
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents Menu_FILIAL_FAP As System.Windows.Forms.MenuItem
    Friend WithEvents lblFAP_ANO As System.Windows.Forms.Label
    Friend WithEvents txtFAP_Ano As System.Windows.Forms.TextBox
    Friend WithEvents txtFAP As System.Windows.Forms.TextBox
    Friend WithEvents lblFAP As System.Windows.Forms.Label
    Friend WithEvents lblFAP_Aviso As System.Windows.Forms.Label
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
End Class
