<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAjustes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAjustes))
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblListREG = New System.Windows.Forms.Label()
        Me.ListREG = New System.Windows.Forms.ListBox()
        Me.lblNova1 = New System.Windows.Forms.Label()
        Me.lblNova2 = New System.Windows.Forms.Label()
        Me.txtNovo = New System.Windows.Forms.TextBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.cmdSele = New System.Windows.Forms.Button()
        Me.lblTXTNova = New System.Windows.Forms.Label()
        Me.cmdOutra = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblListREG)
        Me.gbForm.Controls.Add(Me.ListREG)
        Me.gbForm.Controls.Add(Me.lblNova1)
        Me.gbForm.Controls.Add(Me.lblNova2)
        Me.gbForm.Controls.Add(Me.txtNovo)
        Me.gbForm.Controls.Add(Me.lblAviso)
        Me.gbForm.Controls.Add(Me.cmdSele)
        Me.gbForm.Controls.Add(Me.lblTXTNova)
        Me.gbForm.Controls.Add(Me.cmdOutra)
        Me.gbForm.Location = New System.Drawing.Point(41, 50)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(920, 350)
        Me.gbForm.TabIndex = 48
        Me.gbForm.TabStop = False
        '
        'lblListREG
        '
        Me.lblListREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListREG.Location = New System.Drawing.Point(37, 16)
        Me.lblListREG.Name = "lblListREG"
        Me.lblListREG.Size = New System.Drawing.Size(600, 16)
        Me.lblListREG.TabIndex = 4
        Me.lblListREG.Text = "Funcionário(s) Selecionado(s) para AJUSTES"
        Me.lblListREG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListREG
        '
        Me.ListREG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListREG.ItemHeight = 14
        Me.ListREG.Location = New System.Drawing.Point(37, 36)
        Me.ListREG.Name = "ListREG"
        Me.ListREG.Size = New System.Drawing.Size(702, 102)
        Me.ListREG.TabIndex = 3
        '
        'lblNova1
        '
        Me.lblNova1.AutoSize = True
        Me.lblNova1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova1.Location = New System.Drawing.Point(37, 180)
        Me.lblNova1.Name = "lblNova1"
        Me.lblNova1.Size = New System.Drawing.Size(166, 13)
        Me.lblNova1.TabIndex = 6
        Me.lblNova1.Text = "Nova Função a ser Gravada"
        Me.lblNova1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNova2
        '
        Me.lblNova2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNova2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNova2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova2.Location = New System.Drawing.Point(37, 196)
        Me.lblNova2.Name = "lblNova2"
        Me.lblNova2.Size = New System.Drawing.Size(360, 16)
        Me.lblNova2.TabIndex = 7
        Me.lblNova2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNova2.Visible = False
        '
        'txtNovo
        '
        Me.txtNovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNovo.Location = New System.Drawing.Point(37, 239)
        Me.txtNovo.MaxLength = 4
        Me.txtNovo.Name = "txtNovo"
        Me.txtNovo.Size = New System.Drawing.Size(171, 21)
        Me.txtNovo.TabIndex = 14
        Me.txtNovo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNovo.Visible = False
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.White
        Me.lblAviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Red
        Me.lblAviso.Location = New System.Drawing.Point(37, 309)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(744, 16)
        Me.lblAviso.TabIndex = 15
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso.Visible = False
        '
        'cmdSele
        '
        Me.cmdSele.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSele.Location = New System.Drawing.Point(37, 282)
        Me.cmdSele.Name = "cmdSele"
        Me.cmdSele.Size = New System.Drawing.Size(297, 24)
        Me.cmdSele.TabIndex = 16
        Me.cmdSele.Text = "Cancelar e Fazer Nova &Seleção de Funcionários"
        '
        'lblTXTNova
        '
        Me.lblTXTNova.AutoSize = True
        Me.lblTXTNova.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTXTNova.Location = New System.Drawing.Point(37, 219)
        Me.lblTXTNova.Name = "lblTXTNova"
        Me.lblTXTNova.Size = New System.Drawing.Size(166, 13)
        Me.lblTXTNova.TabIndex = 19
        Me.lblTXTNova.Text = "Nova Função a ser Gravada"
        Me.lblTXTNova.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTXTNova.Visible = False
        '
        'cmdOutra
        '
        Me.cmdOutra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutra.Location = New System.Drawing.Point(456, 192)
        Me.cmdOutra.Name = "cmdOutra"
        Me.cmdOutra.Size = New System.Drawing.Size(211, 25)
        Me.cmdOutra.TabIndex = 17
        Me.cmdOutra.Text = "Escolher &Outra"
        Me.cmdOutra.UseVisualStyleBackColor = True
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(41, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(920, 56)
        Me.gbBarra.TabIndex = 49
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(22, 12)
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
        Me.cmdGravar.Location = New System.Drawing.Point(619, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "&Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'FrmAjustes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbForm)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmAjustes"
        Me.Text = "Lannelor:  AJUSTES"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents lblListREG As Label
    Friend WithEvents ListREG As ListBox
    Friend WithEvents lblNova1 As Label
    Friend WithEvents lblNova2 As Label
    Friend WithEvents txtNovo As TextBox
    Friend WithEvents lblAviso As Label
    Friend WithEvents cmdSele As Button
    Friend WithEvents lblTXTNova As Label
    Friend WithEvents cmdOutra As Button
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdGravar As Button
End Class
