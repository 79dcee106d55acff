<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCIO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCIO))
        Me.cmdOutro_CI = New System.Windows.Forms.Button()
        Me.lblCI = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.txtIRRF = New System.Windows.Forms.TextBox()
        Me.lblIRRF = New System.Windows.Forms.Label()
        Me.txtINSS = New System.Windows.Forms.TextBox()
        Me.lblINSS = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtCNPJ = New System.Windows.Forms.TextBox()
        Me.lblCNPJ = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_FrmCiO_Incluir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmCiO_Alterar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmCiO_Excluir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmCiO_Listagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.gb1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOutro_CI
        '
        Me.cmdOutro_CI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutro_CI.Location = New System.Drawing.Point(23, 51)
        Me.cmdOutro_CI.Name = "cmdOutro_CI"
        Me.cmdOutro_CI.Size = New System.Drawing.Size(195, 19)
        Me.cmdOutro_CI.TabIndex = 33
        Me.cmdOutro_CI.Text = "&Escolher Outro Contribuinte"
        Me.cmdOutro_CI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutro_CI.UseVisualStyleBackColor = True
        Me.cmdOutro_CI.Visible = False
        '
        'lblCI
        '
        Me.lblCI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCI.Location = New System.Drawing.Point(23, 29)
        Me.lblCI.Name = "lblCI"
        Me.lblCI.Size = New System.Drawing.Size(480, 19)
        Me.lblCI.TabIndex = 32
        Me.lblCI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCI.Visible = False
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.txtIRRF)
        Me.gb1.Controls.Add(Me.lblIRRF)
        Me.gb1.Controls.Add(Me.txtINSS)
        Me.gb1.Controls.Add(Me.lblINSS)
        Me.gb1.Controls.Add(Me.txtValor)
        Me.gb1.Controls.Add(Me.lblValor)
        Me.gb1.Controls.Add(Me.txtCNPJ)
        Me.gb1.Controls.Add(Me.lblCNPJ)
        Me.gb1.Location = New System.Drawing.Point(23, 92)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(480, 95)
        Me.gb1.TabIndex = 35
        Me.gb1.TabStop = False
        Me.gb1.Visible = False
        '
        'txtIRRF
        '
        Me.txtIRRF.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtIRRF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIRRF.Location = New System.Drawing.Point(380, 48)
        Me.txtIRRF.MaxLength = 12
        Me.txtIRRF.Name = "txtIRRF"
        Me.txtIRRF.Size = New System.Drawing.Size(84, 20)
        Me.txtIRRF.TabIndex = 5
        Me.txtIRRF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIRRF
        '
        Me.lblIRRF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIRRF.Location = New System.Drawing.Point(378, 28)
        Me.lblIRRF.Name = "lblIRRF"
        Me.lblIRRF.Size = New System.Drawing.Size(84, 16)
        Me.lblIRRF.TabIndex = 10
        Me.lblIRRF.Text = "Valor IRRF"
        Me.lblIRRF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtINSS
        '
        Me.txtINSS.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtINSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtINSS.Location = New System.Drawing.Point(275, 48)
        Me.txtINSS.MaxLength = 12
        Me.txtINSS.Name = "txtINSS"
        Me.txtINSS.Size = New System.Drawing.Size(84, 20)
        Me.txtINSS.TabIndex = 4
        Me.txtINSS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblINSS
        '
        Me.lblINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblINSS.Location = New System.Drawing.Point(275, 28)
        Me.lblINSS.Name = "lblINSS"
        Me.lblINSS.Size = New System.Drawing.Size(84, 16)
        Me.lblINSS.TabIndex = 8
        Me.lblINSS.Text = "Valor INSS"
        Me.lblINSS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtValor
        '
        Me.txtValor.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(168, 48)
        Me.txtValor.MaxLength = 14
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(84, 20)
        Me.txtValor.TabIndex = 1
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValor
        '
        Me.lblValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(168, 28)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(84, 16)
        Me.lblValor.TabIndex = 2
        Me.lblValor.Text = "Valor Serviço"
        Me.lblValor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCNPJ
        '
        Me.txtCNPJ.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtCNPJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(15, 48)
        Me.txtCNPJ.MaxLength = 18
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.Size = New System.Drawing.Size(130, 20)
        Me.txtCNPJ.TabIndex = 0
        Me.txtCNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCNPJ
        '
        Me.lblCNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCNPJ.Location = New System.Drawing.Point(15, 28)
        Me.lblCNPJ.Name = "lblCNPJ"
        Me.lblCNPJ.Size = New System.Drawing.Size(127, 16)
        Me.lblCNPJ.TabIndex = 0
        Me.lblCNPJ.Text = "CNPJ outra Empresa"
        Me.lblCNPJ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmCiO_Incluir, Me.Menu_FrmCiO_Alterar, Me.Menu_FrmCiO_Excluir, Me.Menu_FrmCiO_Listagem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 36
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_FrmCiO_Incluir
        '
        Me.Menu_FrmCiO_Incluir.Name = "Menu_FrmCiO_Incluir"
        Me.Menu_FrmCiO_Incluir.Size = New System.Drawing.Size(66, 20)
        Me.Menu_FrmCiO_Incluir.Text = "1- Incluir"
        '
        'Menu_FrmCiO_Alterar
        '
        Me.Menu_FrmCiO_Alterar.Name = "Menu_FrmCiO_Alterar"
        Me.Menu_FrmCiO_Alterar.Size = New System.Drawing.Size(68, 20)
        Me.Menu_FrmCiO_Alterar.Text = "2- Alterar"
        '
        'Menu_FrmCiO_Excluir
        '
        Me.Menu_FrmCiO_Excluir.Name = "Menu_FrmCiO_Excluir"
        Me.Menu_FrmCiO_Excluir.Size = New System.Drawing.Size(68, 20)
        Me.Menu_FrmCiO_Excluir.Text = "3- Excluir"
        '
        'Menu_FrmCiO_Listagem
        '
        Me.Menu_FrmCiO_Listagem.Name = "Menu_FrmCiO_Listagem"
        Me.Menu_FrmCiO_Listagem.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmCiO_Listagem.Text = "4- Listagem"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(247, 444)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(530, 64)
        Me.gbBarra.TabIndex = 42
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_16
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(23, 16)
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
        Me.cmdGravar.Location = New System.Drawing.Point(383, 16)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "&OK=Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.lblCI)
        Me.gbForm.Controls.Add(Me.cmdOutro_CI)
        Me.gbForm.Location = New System.Drawing.Point(247, 129)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(530, 202)
        Me.gbForm.TabIndex = 43
        Me.gbForm.TabStop = False
        '
        'FrmCIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmCIO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Movimento de Contribuinte Individual de Outras Empresas"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOutro_CI As Button
    Friend WithEvents lblCI As Label
    Friend WithEvents gb1 As GroupBox
    Friend WithEvents txtIRRF As TextBox
    Friend WithEvents lblIRRF As Label
    Friend WithEvents txtINSS As TextBox
    Friend WithEvents lblINSS As Label
    Friend WithEvents txtValor As TextBox
    Friend WithEvents lblValor As Label
    Friend WithEvents txtCNPJ As TextBox
    Friend WithEvents lblCNPJ As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Menu_FrmCiO_Incluir As ToolStripMenuItem
    Friend WithEvents Menu_FrmCiO_Alterar As ToolStripMenuItem
    Friend WithEvents Menu_FrmCiO_Excluir As ToolStripMenuItem
    Friend WithEvents Menu_FrmCiO_Listagem As ToolStripMenuItem
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdGravar As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents cmdVoltar As Button
End Class
