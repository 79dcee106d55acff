<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOutrasFontes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOutrasFontes))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.Menu_FrmOutrasFontes_Inclusao = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_FrmOutrasFontes_Parada = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_FrmOutrasFontes_Exclusao = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_FrmOutrasFontes_Listagem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblREG = New System.Windows.Forms.Label
        Me.gbBarra = New System.Windows.Forms.GroupBox
        Me.cmdVoltar = New System.Windows.Forms.Button
        Me.cmdGravar = New System.Windows.Forms.Button
        Me.gb1 = New System.Windows.Forms.GroupBox
        Me.chkPrazoNmeses = New System.Windows.Forms.CheckBox
        Me.chkPrazo1Mes = New System.Windows.Forms.CheckBox
        Me.txtValorINSS = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtValorTotal = New System.Windows.Forms.TextBox
        Me.lblValorTotal = New System.Windows.Forms.Label
        Me.txtPrazo = New System.Windows.Forms.TextBox
        Me.lblDataFinal = New System.Windows.Forms.Label
        Me.txtCNPJ = New System.Windows.Forms.TextBox
        Me.lblCNPJ = New System.Windows.Forms.Label
        Me.cmdReg = New System.Windows.Forms.Button
        Me.ListJaExiste = New System.Windows.Forms.ListBox
        Me.lblJaExiste = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmOutrasFontes_Inclusao, Me.Menu_FrmOutrasFontes_Parada, Me.Menu_FrmOutrasFontes_Exclusao, Me.Menu_FrmOutrasFontes_Listagem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_FrmOutrasFontes_Inclusao
        '
        Me.Menu_FrmOutrasFontes_Inclusao.Name = "Menu_FrmOutrasFontes_Inclusao"
        Me.Menu_FrmOutrasFontes_Inclusao.Size = New System.Drawing.Size(77, 20)
        Me.Menu_FrmOutrasFontes_Inclusao.Text = "1- Inclusão"
        '
        'Menu_FrmOutrasFontes_Parada
        '
        Me.Menu_FrmOutrasFontes_Parada.Name = "Menu_FrmOutrasFontes_Parada"
        Me.Menu_FrmOutrasFontes_Parada.Size = New System.Drawing.Size(69, 20)
        Me.Menu_FrmOutrasFontes_Parada.Text = "2- Parada"
        '
        'Menu_FrmOutrasFontes_Exclusao
        '
        Me.Menu_FrmOutrasFontes_Exclusao.Name = "Menu_FrmOutrasFontes_Exclusao"
        Me.Menu_FrmOutrasFontes_Exclusao.Size = New System.Drawing.Size(79, 20)
        Me.Menu_FrmOutrasFontes_Exclusao.Text = "3- Exclusão"
        '
        'Menu_FrmOutrasFontes_Listagem
        '
        Me.Menu_FrmOutrasFontes_Listagem.Name = "Menu_FrmOutrasFontes_Listagem"
        Me.Menu_FrmOutrasFontes_Listagem.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmOutrasFontes_Listagem.Text = "5- Listagem"
        '
        'lblREG
        '
        Me.lblREG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblREG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREG.Location = New System.Drawing.Point(202, 62)
        Me.lblREG.Name = "lblREG"
        Me.lblREG.Size = New System.Drawing.Size(552, 19)
        Me.lblREG.TabIndex = 1
        Me.lblREG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblREG.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(285, 435)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(398, 56)
        Me.gbBarra.TabIndex = 101
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(15, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 7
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
        Me.cmdGravar.Location = New System.Drawing.Point(265, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 6
        Me.cmdGravar.Text = "  &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.chkPrazoNmeses)
        Me.gb1.Controls.Add(Me.chkPrazo1Mes)
        Me.gb1.Controls.Add(Me.txtValorINSS)
        Me.gb1.Controls.Add(Me.Label1)
        Me.gb1.Controls.Add(Me.txtValorTotal)
        Me.gb1.Controls.Add(Me.lblValorTotal)
        Me.gb1.Controls.Add(Me.txtPrazo)
        Me.gb1.Controls.Add(Me.lblDataFinal)
        Me.gb1.Controls.Add(Me.txtCNPJ)
        Me.gb1.Controls.Add(Me.lblCNPJ)
        Me.gb1.Location = New System.Drawing.Point(285, 168)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(398, 248)
        Me.gb1.TabIndex = 102
        Me.gb1.TabStop = False
        Me.gb1.Visible = False
        '
        'chkPrazoNmeses
        '
        Me.chkPrazoNmeses.AutoSize = True
        Me.chkPrazoNmeses.Location = New System.Drawing.Point(191, 105)
        Me.chkPrazoNmeses.Name = "chkPrazoNmeses"
        Me.chkPrazoNmeses.Size = New System.Drawing.Size(146, 17)
        Me.chkPrazoNmeses.TabIndex = 9
        Me.chkPrazoNmeses.Text = "Prazo Indeterminado"
        Me.chkPrazoNmeses.UseVisualStyleBackColor = True
        '
        'chkPrazo1Mes
        '
        Me.chkPrazo1Mes.AutoSize = True
        Me.chkPrazo1Mes.Location = New System.Drawing.Point(191, 72)
        Me.chkPrazo1Mes.Name = "chkPrazo1Mes"
        Me.chkPrazo1Mes.Size = New System.Drawing.Size(122, 17)
        Me.chkPrazo1Mes.TabIndex = 8
        Me.chkPrazo1Mes.Text = "Apenas este Mes"
        Me.chkPrazo1Mes.UseVisualStyleBackColor = True
        '
        'txtValorINSS
        '
        Me.txtValorINSS.BackColor = System.Drawing.SystemColors.Control
        Me.txtValorINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorINSS.Location = New System.Drawing.Point(15, 202)
        Me.txtValorINSS.MaxLength = 11
        Me.txtValorINSS.Name = "txtValorINSS"
        Me.txtValorINSS.Size = New System.Drawing.Size(160, 21)
        Me.txtValorINSS.TabIndex = 5
        Me.txtValorINSS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Valor do INSS Descontado"
        '
        'txtValorTotal
        '
        Me.txtValorTotal.BackColor = System.Drawing.SystemColors.Control
        Me.txtValorTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorTotal.Location = New System.Drawing.Point(15, 142)
        Me.txtValorTotal.MaxLength = 11
        Me.txtValorTotal.Name = "txtValorTotal"
        Me.txtValorTotal.Size = New System.Drawing.Size(160, 21)
        Me.txtValorTotal.TabIndex = 3
        Me.txtValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValorTotal
        '
        Me.lblValorTotal.Location = New System.Drawing.Point(13, 126)
        Me.lblValorTotal.Name = "lblValorTotal"
        Me.lblValorTotal.Size = New System.Drawing.Size(160, 15)
        Me.lblValorTotal.TabIndex = 4
        Me.lblValorTotal.Text = "Valor Total Recebido"
        Me.lblValorTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPrazo
        '
        Me.txtPrazo.BackColor = System.Drawing.SystemColors.Control
        Me.txtPrazo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrazo.Location = New System.Drawing.Point(15, 88)
        Me.txtPrazo.MaxLength = 7
        Me.txtPrazo.Name = "txtPrazo"
        Me.txtPrazo.Size = New System.Drawing.Size(160, 21)
        Me.txtPrazo.TabIndex = 2
        Me.txtPrazo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataFinal
        '
        Me.lblDataFinal.Location = New System.Drawing.Point(13, 72)
        Me.lblDataFinal.Name = "lblDataFinal"
        Me.lblDataFinal.Size = New System.Drawing.Size(160, 15)
        Me.lblDataFinal.TabIndex = 2
        Me.lblDataFinal.Text = "Mes / Ano Final"
        Me.lblDataFinal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCNPJ
        '
        Me.txtCNPJ.BackColor = System.Drawing.SystemColors.Control
        Me.txtCNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(15, 36)
        Me.txtCNPJ.MaxLength = 14
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.Size = New System.Drawing.Size(160, 21)
        Me.txtCNPJ.TabIndex = 1
        Me.txtCNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCNPJ
        '
        Me.lblCNPJ.Location = New System.Drawing.Point(13, 20)
        Me.lblCNPJ.Name = "lblCNPJ"
        Me.lblCNPJ.Size = New System.Drawing.Size(160, 15)
        Me.lblCNPJ.TabIndex = 0
        Me.lblCNPJ.Text = "CNPJ/CPF da Outra Fonte"
        Me.lblCNPJ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdReg
        '
        Me.cmdReg.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReg.Location = New System.Drawing.Point(769, 59)
        Me.cmdReg.Name = "cmdReg"
        Me.cmdReg.Size = New System.Drawing.Size(204, 24)
        Me.cmdReg.TabIndex = 103
        Me.cmdReg.Text = "Cancelar e &Escolher Funcionários"
        Me.cmdReg.Visible = False
        '
        'ListJaExiste
        '
        Me.ListJaExiste.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListJaExiste.FormattingEnabled = True
        Me.ListJaExiste.Location = New System.Drawing.Point(202, 112)
        Me.ListJaExiste.Name = "ListJaExiste"
        Me.ListJaExiste.Size = New System.Drawing.Size(552, 43)
        Me.ListJaExiste.TabIndex = 104
        Me.ListJaExiste.Visible = False
        '
        'lblJaExiste
        '
        Me.lblJaExiste.Location = New System.Drawing.Point(215, 94)
        Me.lblJaExiste.Name = "lblJaExiste"
        Me.lblJaExiste.Size = New System.Drawing.Size(520, 15)
        Me.lblJaExiste.TabIndex = 105
        Me.lblJaExiste.Text = "Valores de Outras Fontes Ativos para este Funcionário"
        Me.lblJaExiste.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblJaExiste.Visible = False
        '
        'FrmOutrasFontes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblJaExiste)
        Me.Controls.Add(Me.ListJaExiste)
        Me.Controls.Add(Me.cmdReg)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.lblREG)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmOutrasFontes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Outras Fontes"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_FrmOutrasFontes_Inclusao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmOutrasFontes_Parada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmOutrasFontes_Exclusao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmOutrasFontes_Listagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblREG As System.Windows.Forms.Label
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCNPJ As System.Windows.Forms.Label
    Friend WithEvents txtCNPJ As System.Windows.Forms.TextBox
    Friend WithEvents txtValorTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblValorTotal As System.Windows.Forms.Label
    Friend WithEvents txtPrazo As System.Windows.Forms.TextBox
    Friend WithEvents lblDataFinal As System.Windows.Forms.Label
    Friend WithEvents chkPrazoNmeses As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrazo1Mes As System.Windows.Forms.CheckBox
    Friend WithEvents txtValorINSS As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdReg As System.Windows.Forms.Button
    Friend WithEvents ListJaExiste As System.Windows.Forms.ListBox
    Friend WithEvents lblJaExiste As System.Windows.Forms.Label
End Class
