<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPPPResp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPPPResp))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.InclusãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListagemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.chkResp_Monitoracao = New System.Windows.Forms.CheckBox()
        Me.chkResp_Registros = New System.Windows.Forms.CheckBox()
        Me.txtNomeResponsavel = New System.Windows.Forms.TextBox()
        Me.lblNomeResponsavel = New System.Windows.Forms.Label()
        Me.txtNitPIS = New System.Windows.Forms.TextBox()
        Me.lblNitPIS = New System.Windows.Forms.Label()
        Me.txtConselhoClasse = New System.Windows.Forms.TextBox()
        Me.lblConselhoClasse = New System.Windows.Forms.Label()
        Me.txtDataI = New System.Windows.Forms.TextBox()
        Me.lblDataI = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InclusãoToolStripMenuItem, Me.ListagemToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'InclusãoToolStripMenuItem
        '
        Me.InclusãoToolStripMenuItem.Name = "InclusãoToolStripMenuItem"
        Me.InclusãoToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.InclusãoToolStripMenuItem.Text = "1- Inclusão"
        '
        'ListagemToolStripMenuItem
        '
        Me.ListagemToolStripMenuItem.Name = "ListagemToolStripMenuItem"
        Me.ListagemToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.ListagemToolStripMenuItem.Text = "5- Listagem"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 470)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(967, 70)
        Me.gbBarra.TabIndex = 47
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(134, 50)
        Me.cmdVoltar.TabIndex = 49
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(340, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(163, 50)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "  &Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.chkResp_Monitoracao)
        Me.gbForm.Controls.Add(Me.chkResp_Registros)
        Me.gbForm.Controls.Add(Me.txtNomeResponsavel)
        Me.gbForm.Controls.Add(Me.lblNomeResponsavel)
        Me.gbForm.Controls.Add(Me.txtNitPIS)
        Me.gbForm.Controls.Add(Me.lblNitPIS)
        Me.gbForm.Controls.Add(Me.txtConselhoClasse)
        Me.gbForm.Controls.Add(Me.lblConselhoClasse)
        Me.gbForm.Controls.Add(Me.txtDataI)
        Me.gbForm.Controls.Add(Me.lblDataI)
        Me.gbForm.Location = New System.Drawing.Point(12, 50)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(967, 151)
        Me.gbForm.TabIndex = 48
        Me.gbForm.TabStop = False
        Me.gbForm.Visible = False
        '
        'chkResp_Monitoracao
        '
        Me.chkResp_Monitoracao.AutoSize = True
        Me.chkResp_Monitoracao.Location = New System.Drawing.Point(62, 42)
        Me.chkResp_Monitoracao.Name = "chkResp_Monitoracao"
        Me.chkResp_Monitoracao.Size = New System.Drawing.Size(270, 17)
        Me.chkResp_Monitoracao.TabIndex = 2
        Me.chkResp_Monitoracao.Text = "&2- Responsável pela Monitoração Biológica"
        Me.chkResp_Monitoracao.UseVisualStyleBackColor = True
        '
        'chkResp_Registros
        '
        Me.chkResp_Registros.AutoSize = True
        Me.chkResp_Registros.Location = New System.Drawing.Point(61, 19)
        Me.chkResp_Registros.Name = "chkResp_Registros"
        Me.chkResp_Registros.Size = New System.Drawing.Size(278, 17)
        Me.chkResp_Registros.TabIndex = 1
        Me.chkResp_Registros.Text = "&1- Responsável pelos Registros Ambientais?"
        Me.chkResp_Registros.UseVisualStyleBackColor = True
        '
        'txtNomeResponsavel
        '
        Me.txtNomeResponsavel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNomeResponsavel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNomeResponsavel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeResponsavel.Location = New System.Drawing.Point(526, 105)
        Me.txtNomeResponsavel.MaxLength = 40
        Me.txtNomeResponsavel.Name = "txtNomeResponsavel"
        Me.txtNomeResponsavel.Size = New System.Drawing.Size(362, 21)
        Me.txtNomeResponsavel.TabIndex = 6
        '
        'lblNomeResponsavel
        '
        Me.lblNomeResponsavel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeResponsavel.Location = New System.Drawing.Point(523, 84)
        Me.lblNomeResponsavel.Name = "lblNomeResponsavel"
        Me.lblNomeResponsavel.Size = New System.Drawing.Size(170, 16)
        Me.lblNomeResponsavel.TabIndex = 21
        Me.lblNomeResponsavel.Text = "Nome do Responsável"
        Me.lblNomeResponsavel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNitPIS
        '
        Me.txtNitPIS.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNitPIS.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNitPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNitPIS.Location = New System.Drawing.Point(183, 105)
        Me.txtNitPIS.MaxLength = 11
        Me.txtNitPIS.Name = "txtNitPIS"
        Me.txtNitPIS.Size = New System.Drawing.Size(157, 21)
        Me.txtNitPIS.TabIndex = 4
        '
        'lblNitPIS
        '
        Me.lblNitPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNitPIS.Location = New System.Drawing.Point(212, 84)
        Me.lblNitPIS.Name = "lblNitPIS"
        Me.lblNitPIS.Size = New System.Drawing.Size(108, 16)
        Me.lblNitPIS.TabIndex = 11
        Me.lblNitPIS.Text = "NIT ou PIS"
        Me.lblNitPIS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtConselhoClasse
        '
        Me.txtConselhoClasse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtConselhoClasse.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtConselhoClasse.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConselhoClasse.Location = New System.Drawing.Point(350, 105)
        Me.txtConselhoClasse.MaxLength = 11
        Me.txtConselhoClasse.Name = "txtConselhoClasse"
        Me.txtConselhoClasse.Size = New System.Drawing.Size(167, 21)
        Me.txtConselhoClasse.TabIndex = 5
        '
        'lblConselhoClasse
        '
        Me.lblConselhoClasse.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConselhoClasse.Location = New System.Drawing.Point(347, 84)
        Me.lblConselhoClasse.Name = "lblConselhoClasse"
        Me.lblConselhoClasse.Size = New System.Drawing.Size(170, 16)
        Me.lblConselhoClasse.TabIndex = 9
        Me.lblConselhoClasse.Text = "Número no Conselho Classe"
        Me.lblConselhoClasse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataI
        '
        Me.txtDataI.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDataI.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataI.Location = New System.Drawing.Point(61, 105)
        Me.txtDataI.MaxLength = 10
        Me.txtDataI.Name = "txtDataI"
        Me.txtDataI.Size = New System.Drawing.Size(116, 21)
        Me.txtDataI.TabIndex = 3
        '
        'lblDataI
        '
        Me.lblDataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataI.Location = New System.Drawing.Point(83, 86)
        Me.lblDataI.Name = "lblDataI"
        Me.lblDataI.Size = New System.Drawing.Size(81, 16)
        Me.lblDataI.TabIndex = 7
        Me.lblDataI.Text = "Data Inicial"
        Me.lblDataI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmPPPResp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 552)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmPPPResp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  PPP - Informações sobre os Responsáveis Tecnicos"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents InclusãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListagemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdGravar As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents txtNitPIS As TextBox
    Friend WithEvents lblNitPIS As Label
    Friend WithEvents txtConselhoClasse As TextBox
    Friend WithEvents lblConselhoClasse As Label
    Friend WithEvents txtDataI As TextBox
    Friend WithEvents lblDataI As Label
    Friend WithEvents chkResp_Monitoracao As CheckBox
    Friend WithEvents chkResp_Registros As CheckBox
    Friend WithEvents txtNomeResponsavel As TextBox
    Friend WithEvents lblNomeResponsavel As Label
End Class
