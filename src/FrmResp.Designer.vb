<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResp))
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.txtContato = New System.Windows.Forms.TextBox()
        Me.lblContato = New System.Windows.Forms.Label()
        Me.chkCEI = New System.Windows.Forms.CheckBox()
        Me.chkCNPJ = New System.Windows.Forms.CheckBox()
        Me.lblEndereco2 = New System.Windows.Forms.Label()
        Me.lblEndereco1 = New System.Windows.Forms.Label()
        Me.cmdEndereco = New System.Windows.Forms.Button()
        Me.txtCNPJ = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.LBLNome = New System.Windows.Forms.Label()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.txtContato)
        Me.gb1.Controls.Add(Me.lblContato)
        Me.gb1.Controls.Add(Me.chkCEI)
        Me.gb1.Controls.Add(Me.chkCNPJ)
        Me.gb1.Controls.Add(Me.lblEndereco2)
        Me.gb1.Controls.Add(Me.lblEndereco1)
        Me.gb1.Controls.Add(Me.cmdEndereco)
        Me.gb1.Controls.Add(Me.txtCNPJ)
        Me.gb1.Controls.Add(Me.txtNome)
        Me.gb1.Controls.Add(Me.LBLNome)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(91, 28)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(462, 259)
        Me.gb1.TabIndex = 59
        Me.gb1.TabStop = False
        Me.gb1.Text = "Responsável no FGTS/SEFIP + CAGED"
        '
        'txtContato
        '
        Me.txtContato.BackColor = System.Drawing.SystemColors.Control
        Me.txtContato.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContato.Location = New System.Drawing.Point(100, 116)
        Me.txtContato.MaxLength = 20
        Me.txtContato.Name = "txtContato"
        Me.txtContato.Size = New System.Drawing.Size(205, 21)
        Me.txtContato.TabIndex = 2
        '
        'lblContato
        '
        Me.lblContato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContato.Location = New System.Drawing.Point(9, 116)
        Me.lblContato.Name = "lblContato"
        Me.lblContato.Size = New System.Drawing.Size(90, 16)
        Me.lblContato.TabIndex = 60
        Me.lblContato.Text = "Nome Contato"
        '
        'chkCEI
        '
        Me.chkCEI.AutoSize = True
        Me.chkCEI.Location = New System.Drawing.Point(12, 57)
        Me.chkCEI.Name = "chkCEI"
        Me.chkCEI.Size = New System.Drawing.Size(67, 17)
        Me.chkCEI.TabIndex = 5
        Me.chkCEI.Text = "&2 - CEI"
        Me.chkCEI.UseVisualStyleBackColor = True
        '
        'chkCNPJ
        '
        Me.chkCNPJ.AutoSize = True
        Me.chkCNPJ.Location = New System.Drawing.Point(12, 34)
        Me.chkCNPJ.Name = "chkCNPJ"
        Me.chkCNPJ.Size = New System.Drawing.Size(75, 17)
        Me.chkCNPJ.TabIndex = 4
        Me.chkCNPJ.Text = "&1 - CNPJ"
        Me.chkCNPJ.UseVisualStyleBackColor = True
        '
        'lblEndereco2
        '
        Me.lblEndereco2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEndereco2.Location = New System.Drawing.Point(15, 221)
        Me.lblEndereco2.Name = "lblEndereco2"
        Me.lblEndereco2.Size = New System.Drawing.Size(432, 13)
        Me.lblEndereco2.TabIndex = 13
        Me.lblEndereco2.Text = "** Endereço do Responsável"
        '
        'lblEndereco1
        '
        Me.lblEndereco1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEndereco1.Location = New System.Drawing.Point(15, 189)
        Me.lblEndereco1.Name = "lblEndereco1"
        Me.lblEndereco1.Size = New System.Drawing.Size(432, 13)
        Me.lblEndereco1.TabIndex = 12
        Me.lblEndereco1.Text = "** Endereço do Responsável"
        '
        'cmdEndereco
        '
        Me.cmdEndereco.Location = New System.Drawing.Point(12, 149)
        Me.cmdEndereco.Name = "cmdEndereco"
        Me.cmdEndereco.Size = New System.Drawing.Size(169, 31)
        Me.cmdEndereco.TabIndex = 3
        Me.cmdEndereco.Text = "&Endereco - Informar aqui"
        Me.cmdEndereco.UseVisualStyleBackColor = True
        '
        'txtCNPJ
        '
        Me.txtCNPJ.BackColor = System.Drawing.SystemColors.Control
        Me.txtCNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(100, 44)
        Me.txtCNPJ.MaxLength = 14
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.Size = New System.Drawing.Size(130, 21)
        Me.txtCNPJ.TabIndex = 0
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(100, 83)
        Me.txtNome.MaxLength = 30
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(347, 21)
        Me.txtNome.TabIndex = 1
        '
        'LBLNome
        '
        Me.LBLNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLNome.Location = New System.Drawing.Point(9, 83)
        Me.LBLNome.Name = "LBLNome"
        Me.LBLNome.Size = New System.Drawing.Size(85, 16)
        Me.LBLNome.TabIndex = 10
        Me.LBLNome.Text = "Nome"
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdExcluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcluir.Image = My.Resources.Resources.trash_322
        Me.cmdExcluir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExcluir.Location = New System.Drawing.Point(330, 13)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.Size = New System.Drawing.Size(140, 50)
        Me.cmdExcluir.TabIndex = 7
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdImprimir)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdExcluir)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(187, 444)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(650, 70)
        Me.gbBarra.TabIndex = 60
        Me.gbBarra.TabStop = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(494, 13)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(140, 50)
        Me.cmdImprimir.TabIndex = 47
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdImprimir.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_32
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(12, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(88, 50)
        Me.cmdVoltar.TabIndex = 45
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(143, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(140, 50)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Location = New System.Drawing.Point(187, 38)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(650, 303)
        Me.gbForm.TabIndex = 61
        Me.gbForm.TabStop = False
        '
        'FrmResp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmResp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro do Responsável pelo FGTS/SEFIP + CAGED"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCEI As System.Windows.Forms.CheckBox
    Friend WithEvents chkCNPJ As System.Windows.Forms.CheckBox
    Friend WithEvents lblEndereco2 As System.Windows.Forms.Label
    Friend WithEvents lblEndereco1 As System.Windows.Forms.Label
    Friend WithEvents cmdEndereco As System.Windows.Forms.Button
    Friend WithEvents txtCNPJ As System.Windows.Forms.TextBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents LBLNome As System.Windows.Forms.Label
    Friend WithEvents txtContato As System.Windows.Forms.TextBox
    Friend WithEvents lblContato As System.Windows.Forms.Label
    Friend WithEvents cmdExcluir As System.Windows.Forms.Button
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
End Class
