<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFUN1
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

    Friend WithEvents lblRegistro As System.Windows.Forms.Label
    Friend WithEvents TxtRegistro As System.Windows.Forms.TextBox
    Friend WithEvents ListRegistro As System.Windows.Forms.ListBox
    Friend WithEvents lblMotivo As System.Windows.Forms.Label
    Friend WithEvents cmdSele As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFUN1))
        Me.lblRegistro = New System.Windows.Forms.Label()
        Me.TxtRegistro = New System.Windows.Forms.TextBox()
        Me.ListRegistro = New System.Windows.Forms.ListBox()
        Me.lblMotivo = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdSele = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblRegistro
        '
        Me.lblRegistro.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistro.Location = New System.Drawing.Point(267, 73)
        Me.lblRegistro.Name = "lblRegistro"
        Me.lblRegistro.Size = New System.Drawing.Size(500, 16)
        Me.lblRegistro.TabIndex = 0
        Me.lblRegistro.Text = "Funcionário:  Registro ou Nome ou CPF  --->   ENTER para CONFIRMAR"
        Me.lblRegistro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRegistro
        '
        Me.TxtRegistro.BackColor = System.Drawing.SystemColors.Control
        Me.TxtRegistro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtRegistro.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRegistro.Location = New System.Drawing.Point(267, 92)
        Me.TxtRegistro.MaxLength = 70
        Me.TxtRegistro.Name = "TxtRegistro"
        Me.TxtRegistro.Size = New System.Drawing.Size(500, 21)
        Me.TxtRegistro.TabIndex = 0
        '
        'ListRegistro
        '
        Me.ListRegistro.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListRegistro.ItemHeight = 14
        Me.ListRegistro.Location = New System.Drawing.Point(267, 117)
        Me.ListRegistro.Name = "ListRegistro"
        Me.ListRegistro.Size = New System.Drawing.Size(500, 340)
        Me.ListRegistro.TabIndex = 1
        Me.ListRegistro.Visible = False
        '
        'lblMotivo
        '
        Me.lblMotivo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMotivo.ForeColor = System.Drawing.Color.Black
        Me.lblMotivo.Location = New System.Drawing.Point(25, 21)
        Me.lblMotivo.Name = "lblMotivo"
        Me.lblMotivo.Size = New System.Drawing.Size(980, 21)
        Me.lblMotivo.TabIndex = 2
        Me.lblMotivo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'cmdSele
        '
        Me.cmdSele.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSele.Image = My.Resources.Resources.plus_16
        Me.cmdSele.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSele.Location = New System.Drawing.Point(524, 469)
        Me.cmdSele.Name = "cmdSele"
        Me.cmdSele.Size = New System.Drawing.Size(243, 40)
        Me.cmdSele.TabIndex = 3
        Me.cmdSele.TabStop = False
        Me.cmdSele.Text = "Selecionar Vários Funcionários"
        Me.cmdSele.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSele.UseVisualStyleBackColor = True
        Me.cmdSele.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(267, 469)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 4
        Me.cmdVoltar.TabStop = False
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmFUN1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdSele)
        Me.Controls.Add(Me.lblMotivo)
        Me.Controls.Add(Me.ListRegistro)
        Me.Controls.Add(Me.TxtRegistro)
        Me.Controls.Add(Me.lblRegistro)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFUN1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Localiza Funcionário"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
