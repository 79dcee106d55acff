<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmES2240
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
        Me.components = New System.ComponentModel.Container()
        Me.lblDataI = New System.Windows.Forms.Label()
        Me.txtDataI = New System.Windows.Forms.TextBox()
        Me.lbl_DescLocal = New System.Windows.Forms.Label()
        Me.txt_DescLocal = New System.Windows.Forms.TextBox()
        Me.lblAgNoc = New System.Windows.Forms.Label()
        Me.txtAgNoc = New System.Windows.Forms.TextBox()
        Me.ListAgNoc = New System.Windows.Forms.ListBox()
        Me.lbl_Medico_Nome = New System.Windows.Forms.Label()
        Me.txt_Medico_Nome = New System.Windows.Forms.TextBox()
        Me.lbl_Medico_OC_Tipo1 = New System.Windows.Forms.Label()
        Me.lbl_Medico_OC_Tipo2 = New System.Windows.Forms.Label()
        Me.lbl_Medico_CRM = New System.Windows.Forms.Label()
        Me.txt_Medico_CRM = New System.Windows.Forms.TextBox()
        Me.txt_Medico_CRM_UF = New System.Windows.Forms.TextBox()
        Me.lbl_Medico_CPF = New System.Windows.Forms.Label()
        Me.txt_Medico_CPF = New System.Windows.Forms.TextBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDataI
        '
        Me.lblDataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataI.Location = New System.Drawing.Point(20, 20)
        Me.lblDataI.Name = "lblDataI"
        Me.lblDataI.Size = New System.Drawing.Size(220, 18)
        Me.lblDataI.TabIndex = 0
        Me.lblDataI.Text = "Data Inicial da Exposição:"
        '
        'txtDataI
        '
        Me.txtDataI.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataI.Location = New System.Drawing.Point(250, 17)
        Me.txtDataI.Name = "txtDataI"
        Me.txtDataI.Size = New System.Drawing.Size(100, 21)
        Me.txtDataI.TabIndex = 1
        Me.txtDataI.MaxLength = 10
        '
        'lbl_DescLocal
        '
        Me.lbl_DescLocal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DescLocal.Location = New System.Drawing.Point(20, 53)
        Me.lbl_DescLocal.Name = "lbl_DescLocal"
        Me.lbl_DescLocal.Size = New System.Drawing.Size(220, 18)
        Me.lbl_DescLocal.TabIndex = 2
        Me.lbl_DescLocal.Text = "Local de Trabalho Habitual:"
        '
        'txt_DescLocal
        '
        Me.txt_DescLocal.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_DescLocal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DescLocal.Location = New System.Drawing.Point(250, 50)
        Me.txt_DescLocal.Name = "txt_DescLocal"
        Me.txt_DescLocal.Size = New System.Drawing.Size(530, 21)
        Me.txt_DescLocal.TabIndex = 3
        Me.txt_DescLocal.MaxLength = 100
        '
        'lblAgNoc
        '
        Me.lblAgNoc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgNoc.Location = New System.Drawing.Point(20, 86)
        Me.lblAgNoc.Name = "lblAgNoc"
        Me.lblAgNoc.Size = New System.Drawing.Size(220, 18)
        Me.lblAgNoc.TabIndex = 4
        Me.lblAgNoc.Text = "Agentes Nocivos (Del exclui):"
        '
        'txtAgNoc
        '
        Me.txtAgNoc.BackColor = System.Drawing.Color.Gainsboro
        Me.txtAgNoc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgNoc.Location = New System.Drawing.Point(250, 83)
        Me.txtAgNoc.Name = "txtAgNoc"
        Me.txtAgNoc.Size = New System.Drawing.Size(120, 21)
        Me.txtAgNoc.TabIndex = 5
        Me.txtAgNoc.MaxLength = 9
        '
        'ListAgNoc
        '
        Me.ListAgNoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListAgNoc.FormattingEnabled = True
        Me.ListAgNoc.Location = New System.Drawing.Point(250, 110)
        Me.ListAgNoc.Name = "ListAgNoc"
        Me.ListAgNoc.Size = New System.Drawing.Size(530, 130)
        Me.ListAgNoc.TabIndex = 6
        Me.ListAgNoc.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lbl_Medico_Nome
        '
        Me.lbl_Medico_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Medico_Nome.Location = New System.Drawing.Point(20, 258)
        Me.lbl_Medico_Nome.Name = "lbl_Medico_Nome"
        Me.lbl_Medico_Nome.Size = New System.Drawing.Size(220, 18)
        Me.lbl_Medico_Nome.TabIndex = 7
        Me.lbl_Medico_Nome.Text = "Responsável (Médico/Engenheiro):"
        '
        'txt_Medico_Nome
        '
        Me.txt_Medico_Nome.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Medico_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Medico_Nome.Location = New System.Drawing.Point(250, 255)
        Me.txt_Medico_Nome.Name = "txt_Medico_Nome"
        Me.txt_Medico_Nome.Size = New System.Drawing.Size(400, 21)
        Me.txt_Medico_Nome.TabIndex = 8
        Me.txt_Medico_Nome.MaxLength = 70
        '
        'lbl_Medico_OC_Tipo1
        '
        Me.lbl_Medico_OC_Tipo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Medico_OC_Tipo1.Location = New System.Drawing.Point(20, 291)
        Me.lbl_Medico_OC_Tipo1.Name = "lbl_Medico_OC_Tipo1"
        Me.lbl_Medico_OC_Tipo1.Size = New System.Drawing.Size(220, 18)
        Me.lbl_Medico_OC_Tipo1.TabIndex = 9
        Me.lbl_Medico_OC_Tipo1.Text = "Órgão de Classe:"
        '
        'lbl_Medico_OC_Tipo2
        '
        Me.lbl_Medico_OC_Tipo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Medico_OC_Tipo2.Location = New System.Drawing.Point(250, 291)
        Me.lbl_Medico_OC_Tipo2.Name = "lbl_Medico_OC_Tipo2"
        Me.lbl_Medico_OC_Tipo2.Size = New System.Drawing.Size(300, 18)
        Me.lbl_Medico_OC_Tipo2.TabIndex = 10
        Me.lbl_Medico_OC_Tipo2.Text = "Clique AQUI para escolher CRM/CREA"
        Me.lbl_Medico_OC_Tipo2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'lbl_Medico_CRM
        '
        Me.lbl_Medico_CRM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Medico_CRM.Location = New System.Drawing.Point(20, 324)
        Me.lbl_Medico_CRM.Name = "lbl_Medico_CRM"
        Me.lbl_Medico_CRM.Size = New System.Drawing.Size(220, 18)
        Me.lbl_Medico_CRM.TabIndex = 11
        Me.lbl_Medico_CRM.Text = "Número no Órgão / UF:"
        '
        'txt_Medico_CRM
        '
        Me.txt_Medico_CRM.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Medico_CRM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Medico_CRM.Location = New System.Drawing.Point(250, 321)
        Me.txt_Medico_CRM.Name = "txt_Medico_CRM"
        Me.txt_Medico_CRM.Size = New System.Drawing.Size(120, 21)
        Me.txt_Medico_CRM.TabIndex = 12
        Me.txt_Medico_CRM.MaxLength = 14
        '
        'txt_Medico_CRM_UF
        '
        Me.txt_Medico_CRM_UF.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Medico_CRM_UF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Medico_CRM_UF.Location = New System.Drawing.Point(380, 321)
        Me.txt_Medico_CRM_UF.Name = "txt_Medico_CRM_UF"
        Me.txt_Medico_CRM_UF.Size = New System.Drawing.Size(40, 21)
        Me.txt_Medico_CRM_UF.TabIndex = 13
        Me.txt_Medico_CRM_UF.MaxLength = 2
        Me.txt_Medico_CRM_UF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        '
        'lbl_Medico_CPF
        '
        Me.lbl_Medico_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Medico_CPF.Location = New System.Drawing.Point(20, 357)
        Me.lbl_Medico_CPF.Name = "lbl_Medico_CPF"
        Me.lbl_Medico_CPF.Size = New System.Drawing.Size(220, 18)
        Me.lbl_Medico_CPF.TabIndex = 14
        Me.lbl_Medico_CPF.Text = "CPF do Responsável:"
        '
        'txt_Medico_CPF
        '
        Me.txt_Medico_CPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Medico_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Medico_CPF.Location = New System.Drawing.Point(250, 354)
        Me.txt_Medico_CPF.Name = "txt_Medico_CPF"
        Me.txt_Medico_CPF.Size = New System.Drawing.Size(120, 21)
        Me.txt_Medico_CPF.TabIndex = 15
        Me.txt_Medico_CPF.MaxLength = 11
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(640, 420)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(140, 36)
        Me.cmdVoltar.TabIndex = 16
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmES2240
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.txt_Medico_CPF)
        Me.Controls.Add(Me.lbl_Medico_CPF)
        Me.Controls.Add(Me.txt_Medico_CRM_UF)
        Me.Controls.Add(Me.txt_Medico_CRM)
        Me.Controls.Add(Me.lbl_Medico_CRM)
        Me.Controls.Add(Me.lbl_Medico_OC_Tipo2)
        Me.Controls.Add(Me.lbl_Medico_OC_Tipo1)
        Me.Controls.Add(Me.txt_Medico_Nome)
        Me.Controls.Add(Me.lbl_Medico_Nome)
        Me.Controls.Add(Me.ListAgNoc)
        Me.Controls.Add(Me.txtAgNoc)
        Me.Controls.Add(Me.lblAgNoc)
        Me.Controls.Add(Me.txt_DescLocal)
        Me.Controls.Add(Me.lbl_DescLocal)
        Me.Controls.Add(Me.txtDataI)
        Me.Controls.Add(Me.lblDataI)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmES2240"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  eSocial S-2240 - Condições Ambientais do Trabalho"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDataI As System.Windows.Forms.Label
    Friend WithEvents txtDataI As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DescLocal As System.Windows.Forms.Label
    Friend WithEvents txt_DescLocal As System.Windows.Forms.TextBox
    Friend WithEvents lblAgNoc As System.Windows.Forms.Label
    Friend WithEvents txtAgNoc As System.Windows.Forms.TextBox
    Friend WithEvents ListAgNoc As System.Windows.Forms.ListBox
    Friend WithEvents lbl_Medico_Nome As System.Windows.Forms.Label
    Friend WithEvents txt_Medico_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Medico_OC_Tipo1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Medico_OC_Tipo2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Medico_CRM As System.Windows.Forms.Label
    Friend WithEvents txt_Medico_CRM As System.Windows.Forms.TextBox
    Friend WithEvents txt_Medico_CRM_UF As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Medico_CPF As System.Windows.Forms.Label
    Friend WithEvents txt_Medico_CPF As System.Windows.Forms.TextBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
