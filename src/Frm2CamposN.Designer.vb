<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm2CamposN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm2CamposN))
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.txtCampo2 = New System.Windows.Forms.TextBox()
        Me.txtCampo1 = New System.Windows.Forms.TextBox()
        Me.lblCampo2 = New System.Windows.Forms.Label()
        Me.lblCampo1 = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.List2Campos = New System.Windows.Forms.ListBox()
        Me.cmdList2 = New System.Windows.Forms.Button()
        Me.lblList2Campos = New System.Windows.Forms.Label()
        Me.lblList2Seta = New System.Windows.Forms.Label()
        Me.lblList2Seta2 = New System.Windows.Forms.Label()
        Me.cmdList2Excluir = New System.Windows.Forms.Button()
        Me.gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.Location = New System.Drawing.Point(41, 26)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(108, 13)
        Me.lblInfo1.TabIndex = 8
        Me.lblInfo1.Text = "Informação Geral"
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfo2
        '
        Me.lblInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblInfo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.Location = New System.Drawing.Point(41, 45)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(337, 16)
        Me.lblInfo2.TabIndex = 9
        Me.lblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.txtCampo2)
        Me.gb1.Controls.Add(Me.txtCampo1)
        Me.gb1.Controls.Add(Me.lblCampo2)
        Me.gb1.Controls.Add(Me.lblCampo1)
        Me.gb1.Location = New System.Drawing.Point(41, 78)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(337, 87)
        Me.gb1.TabIndex = 10
        Me.gb1.TabStop = False
        '
        'txtCampo2
        '
        Me.txtCampo2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCampo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCampo2.Location = New System.Drawing.Point(188, 36)
        Me.txtCampo2.Name = "txtCampo2"
        Me.txtCampo2.Size = New System.Drawing.Size(100, 21)
        Me.txtCampo2.TabIndex = 1
        '
        'txtCampo1
        '
        Me.txtCampo1.BackColor = System.Drawing.SystemColors.Control
        Me.txtCampo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCampo1.Location = New System.Drawing.Point(28, 36)
        Me.txtCampo1.Name = "txtCampo1"
        Me.txtCampo1.Size = New System.Drawing.Size(100, 21)
        Me.txtCampo1.TabIndex = 0
        '
        'lblCampo2
        '
        Me.lblCampo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCampo2.Location = New System.Drawing.Point(180, 20)
        Me.lblCampo2.Name = "lblCampo2"
        Me.lblCampo2.Size = New System.Drawing.Size(108, 13)
        Me.lblCampo2.TabIndex = 10
        Me.lblCampo2.Text = "Campo2"
        Me.lblCampo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCampo1
        '
        Me.lblCampo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCampo1.Location = New System.Drawing.Point(20, 20)
        Me.lblCampo1.Name = "lblCampo1"
        Me.lblCampo1.Size = New System.Drawing.Size(108, 13)
        Me.lblCampo1.TabIndex = 9
        Me.lblCampo1.Text = "Campo1"
        Me.lblCampo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(874, 56)
        Me.gbBarra.TabIndex = 47
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(14, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 47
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
        Me.cmdGravar.Location = New System.Drawing.Point(385, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'List2Campos
        '
        Me.List2Campos.BackColor = System.Drawing.SystemColors.Control
        Me.List2Campos.Enabled = False
        Me.List2Campos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List2Campos.FormattingEnabled = True
        Me.List2Campos.ItemHeight = 14
        Me.List2Campos.Location = New System.Drawing.Point(534, 45)
        Me.List2Campos.Name = "List2Campos"
        Me.List2Campos.Size = New System.Drawing.Size(344, 368)
        Me.List2Campos.Sorted = True
        Me.List2Campos.TabIndex = 48
        '
        'cmdList2
        '
        Me.cmdList2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdList2.Location = New System.Drawing.Point(416, 112)
        Me.cmdList2.Name = "cmdList2"
        Me.cmdList2.Size = New System.Drawing.Size(75, 23)
        Me.cmdList2.TabIndex = 2
        Me.cmdList2.Text = ">>>"
        Me.cmdList2.UseVisualStyleBackColor = True
        '
        'lblList2Campos
        '
        Me.lblList2Campos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblList2Campos.Location = New System.Drawing.Point(534, 26)
        Me.lblList2Campos.Name = "lblList2Campos"
        Me.lblList2Campos.Size = New System.Drawing.Size(344, 13)
        Me.lblList2Campos.TabIndex = 49
        Me.lblList2Campos.Text = "Informação Geral"
        Me.lblList2Campos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblList2Seta
        '
        Me.lblList2Seta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblList2Seta.Location = New System.Drawing.Point(408, 98)
        Me.lblList2Seta.Name = "lblList2Seta"
        Me.lblList2Seta.Size = New System.Drawing.Size(92, 13)
        Me.lblList2Seta.TabIndex = 50
        Me.lblList2Seta.Text = "Incluir na Lista"
        Me.lblList2Seta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblList2Seta2
        '
        Me.lblList2Seta2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblList2Seta2.Location = New System.Drawing.Point(407, 170)
        Me.lblList2Seta2.Name = "lblList2Seta2"
        Me.lblList2Seta2.Size = New System.Drawing.Size(94, 11)
        Me.lblList2Seta2.TabIndex = 52
        Me.lblList2Seta2.Text = "Excluir da Lista"
        Me.lblList2Seta2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdList2Excluir
        '
        Me.cmdList2Excluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdList2Excluir.Location = New System.Drawing.Point(416, 184)
        Me.cmdList2Excluir.Name = "cmdList2Excluir"
        Me.cmdList2Excluir.Size = New System.Drawing.Size(75, 21)
        Me.cmdList2Excluir.TabIndex = 51
        Me.cmdList2Excluir.Text = "<<<"
        Me.cmdList2Excluir.UseVisualStyleBackColor = True
        '
        'Frm2CamposN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1176, 521)
        Me.Controls.Add(Me.lblList2Seta2)
        Me.Controls.Add(Me.cmdList2Excluir)
        Me.Controls.Add(Me.lblList2Seta)
        Me.Controls.Add(Me.lblList2Campos)
        Me.Controls.Add(Me.cmdList2)
        Me.Controls.Add(Me.List2Campos)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.lblInfo1)
        Me.Controls.Add(Me.lblInfo2)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "Frm2CamposN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Informando 2 Campos N vezes"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCampo2 As System.Windows.Forms.Label
    Friend WithEvents lblCampo1 As System.Windows.Forms.Label
    Friend WithEvents txtCampo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCampo1 As System.Windows.Forms.TextBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents List2Campos As System.Windows.Forms.ListBox
    Friend WithEvents cmdList2 As System.Windows.Forms.Button
    Friend WithEvents lblList2Campos As System.Windows.Forms.Label
    Friend WithEvents lblList2Seta As System.Windows.Forms.Label
    Friend WithEvents lblList2Seta2 As System.Windows.Forms.Label
    Friend WithEvents cmdList2Excluir As System.Windows.Forms.Button
End Class
