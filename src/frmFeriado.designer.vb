<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFeriado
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

    Friend WithEvents ListFeriados As System.Windows.Forms.ListBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LBLFeriado As System.Windows.Forms.Label
    Friend WithEvents Menu_FrmFeriado_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmFeriado_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmFeriado_Desativar As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCidade1 As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents Menu_FrmFeriado_Reativar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmFeriado_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents lblCidade2 As System.Windows.Forms.Label
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents cmdCidade As System.Windows.Forms.Button
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents chkTipoData As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFeriado))
        Me.ListFeriados = New System.Windows.Forms.ListBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_FrmFeriado_Incluir = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmFeriado_Alterar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmFeriado_Desativar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmFeriado_Reativar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmFeriado_Listagem = New System.Windows.Forms.MenuItem()
        Me.LBLFeriado = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCidade = New System.Windows.Forms.Button()
        Me.lblCidade2 = New System.Windows.Forms.Label()
        Me.chkTipoData = New System.Windows.Forms.CheckBox()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblCidade1 = New System.Windows.Forms.Label()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListFeriados
        '
        Me.ListFeriados.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFeriados.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFeriados.ItemHeight = 14
        Me.ListFeriados.Location = New System.Drawing.Point(27, 98)
        Me.ListFeriados.Name = "ListFeriados"
        Me.ListFeriados.Size = New System.Drawing.Size(232, 172)
        Me.ListFeriados.TabIndex = 2
        Me.ListFeriados.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_FrmFeriado_Incluir, Me.Menu_FrmFeriado_Alterar, Me.Menu_FrmFeriado_Desativar, Me.Menu_FrmFeriado_Reativar, Me.Menu_FrmFeriado_Listagem})
        '
        'Menu_FrmFeriado_Incluir
        '
        Me.Menu_FrmFeriado_Incluir.Index = 0
        Me.Menu_FrmFeriado_Incluir.Text = "1- Incluir"
        '
        'Menu_FrmFeriado_Alterar
        '
        Me.Menu_FrmFeriado_Alterar.Index = 1
        Me.Menu_FrmFeriado_Alterar.Text = "2- Alterar"
        '
        'Menu_FrmFeriado_Desativar
        '
        Me.Menu_FrmFeriado_Desativar.Index = 2
        Me.Menu_FrmFeriado_Desativar.Text = "3- Desativar"
        '
        'Menu_FrmFeriado_Reativar
        '
        Me.Menu_FrmFeriado_Reativar.Index = 3
        Me.Menu_FrmFeriado_Reativar.Text = "4- Reativar"
        '
        'Menu_FrmFeriado_Listagem
        '
        Me.Menu_FrmFeriado_Listagem.Index = 4
        Me.Menu_FrmFeriado_Listagem.Text = "5- Listagem"
        '
        'LBLFeriado
        '
        Me.LBLFeriado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBLFeriado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLFeriado.Location = New System.Drawing.Point(27, 78)
        Me.LBLFeriado.Name = "LBLFeriado"
        Me.LBLFeriado.Size = New System.Drawing.Size(232, 16)
        Me.LBLFeriado.TabIndex = 1
        Me.LBLFeriado.Text = "Lista dos Feriados Cadastrados"
        Me.LBLFeriado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LBLFeriado.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cmdCidade)
        Me.Panel1.Controls.Add(Me.lblCidade2)
        Me.Panel1.Controls.Add(Me.chkTipoData)
        Me.Panel1.Controls.Add(Me.txtData)
        Me.Panel1.Controls.Add(Me.lblData)
        Me.Panel1.Controls.Add(Me.lblCidade1)
        Me.Panel1.Location = New System.Drawing.Point(275, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(357, 244)
        Me.Panel1.TabIndex = 20
        Me.Panel1.Visible = False
        '
        'cmdCidade
        '
        Me.cmdCidade.Location = New System.Drawing.Point(112, 89)
        Me.cmdCidade.Name = "cmdCidade"
        Me.cmdCidade.Size = New System.Drawing.Size(221, 27)
        Me.cmdCidade.TabIndex = 26
        Me.cmdCidade.Text = "VINCULAR  uma  CIDADE  ao  FERIADO"
        Me.cmdCidade.UseVisualStyleBackColor = True
        '
        'lblCidade2
        '
        Me.lblCidade2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCidade2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCidade2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCidade2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCidade2.Location = New System.Drawing.Point(112, 64)
        Me.lblCidade2.Name = "lblCidade2"
        Me.lblCidade2.Size = New System.Drawing.Size(221, 20)
        Me.lblCidade2.TabIndex = 25
        Me.lblCidade2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkTipoData
        '
        Me.chkTipoData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoData.Location = New System.Drawing.Point(8, 8)
        Me.chkTipoData.Name = "chkTipoData"
        Me.chkTipoData.Size = New System.Drawing.Size(304, 21)
        Me.chkTipoData.TabIndex = 24
        Me.chkTipoData.Text = "Feriado &Repetido todos os Anos"
        '
        'txtData
        '
        Me.txtData.BackColor = System.Drawing.SystemColors.Control
        Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Location = New System.Drawing.Point(8, 64)
        Me.txtData.MaxLength = 0
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(96, 20)
        Me.txtData.TabIndex = 23
        '
        'lblData
        '
        Me.lblData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.Location = New System.Drawing.Point(8, 44)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(96, 16)
        Me.lblData.TabIndex = 22
        Me.lblData.Text = "Data Feriado"
        Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCidade1
        '
        Me.lblCidade1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCidade1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCidade1.Location = New System.Drawing.Point(112, 44)
        Me.lblCidade1.Name = "lblCidade1"
        Me.lblCidade1.Size = New System.Drawing.Size(221, 16)
        Me.lblCidade1.TabIndex = 11
        Me.lblCidade1.Text = "Cidade Vinculada"
        Me.lblCidade1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(27, 31)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(232, 27)
        Me.cmdMostrar.TabIndex = 21
        Me.cmdMostrar.Text = "&Mostrar Feriados já Cadastrados"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(182, 450)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(660, 56)
        Me.gbBarra.TabIndex = 101
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(15, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 47
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = My.Resources.Resources.save_32
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(432, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.Panel1)
        Me.gbForm.Controls.Add(Me.LBLFeriado)
        Me.gbForm.Controls.Add(Me.cmdMostrar)
        Me.gbForm.Controls.Add(Me.ListFeriados)
        Me.gbForm.Location = New System.Drawing.Point(182, 50)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(660, 300)
        Me.gbForm.TabIndex = 102
        Me.gbForm.TabStop = False
        '
        'FrmFeriado
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1076, 524)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FrmFeriado"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro - Feriados"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
