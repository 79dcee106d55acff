<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAgenda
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
        Me.chkAviso = New System.Windows.Forms.CheckBox()
        Me.chkAnotacao = New System.Windows.Forms.CheckBox()
        Me.gbTipo = New System.Windows.Forms.GroupBox()
        Me.gbDatas = New System.Windows.Forms.GroupBox()
        Me.txtDataF = New System.Windows.Forms.TextBox()
        Me.txtDataI = New System.Windows.Forms.TextBox()
        Me.lblDataF = New System.Windows.Forms.Label()
        Me.lblDataI = New System.Windows.Forms.Label()
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.txtTexto = New System.Windows.Forms.TextBox()
        Me.gbOpcoes = New System.Windows.Forms.GroupBox()
        Me.chkOP1 = New System.Windows.Forms.CheckBox()
        Me.chkOpcao2 = New System.Windows.Forms.CheckBox()
        Me.gbTipo.SuspendLayout()
        Me.gbDatas.SuspendLayout()
        Me.gbOpcoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAviso
        '
        Me.chkAviso.AutoSize = True
        Me.chkAviso.Location = New System.Drawing.Point(4, 30)
        Me.chkAviso.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAviso.Name = "chkAviso"
        Me.chkAviso.Size = New System.Drawing.Size(73, 17)
        Me.chkAviso.TabIndex = 1
        Me.chkAviso.Text = "&1- Aviso"
        Me.chkAviso.UseVisualStyleBackColor = True
        '
        'chkAnotacao
        '
        Me.chkAnotacao.AutoSize = True
        Me.chkAnotacao.Location = New System.Drawing.Point(4, 52)
        Me.chkAnotacao.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAnotacao.Name = "chkAnotacao"
        Me.chkAnotacao.Size = New System.Drawing.Size(95, 17)
        Me.chkAnotacao.TabIndex = 2
        Me.chkAnotacao.Text = "&2- Anotação"
        Me.chkAnotacao.UseVisualStyleBackColor = True
        '
        'gbTipo
        '
        Me.gbTipo.Controls.Add(Me.chkAviso)
        Me.gbTipo.Controls.Add(Me.chkAnotacao)
        Me.gbTipo.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTipo.Location = New System.Drawing.Point(9, 23)
        Me.gbTipo.Margin = New System.Windows.Forms.Padding(2)
        Me.gbTipo.Name = "gbTipo"
        Me.gbTipo.Padding = New System.Windows.Forms.Padding(2)
        Me.gbTipo.Size = New System.Drawing.Size(106, 74)
        Me.gbTipo.TabIndex = 3
        Me.gbTipo.TabStop = False
        Me.gbTipo.Text = "Tipo do Registro"
        '
        'gbDatas
        '
        Me.gbDatas.Controls.Add(Me.txtDataF)
        Me.gbDatas.Controls.Add(Me.txtDataI)
        Me.gbDatas.Controls.Add(Me.lblDataF)
        Me.gbDatas.Controls.Add(Me.lblDataI)
        Me.gbDatas.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDatas.Location = New System.Drawing.Point(151, 23)
        Me.gbDatas.Margin = New System.Windows.Forms.Padding(2)
        Me.gbDatas.Name = "gbDatas"
        Me.gbDatas.Padding = New System.Windows.Forms.Padding(2)
        Me.gbDatas.Size = New System.Drawing.Size(211, 99)
        Me.gbDatas.TabIndex = 4
        Me.gbDatas.TabStop = False
        Me.gbDatas.Text = "Data Exposição (Ano 9999 Repete)"
        '
        'txtDataF
        '
        Me.txtDataF.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataF.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataF.Location = New System.Drawing.Point(81, 60)
        Me.txtDataF.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDataF.Name = "txtDataF"
        Me.txtDataF.Size = New System.Drawing.Size(92, 20)
        Me.txtDataF.TabIndex = 3
        '
        'txtDataI
        '
        Me.txtDataI.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataI.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataI.Location = New System.Drawing.Point(81, 28)
        Me.txtDataI.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDataI.Name = "txtDataI"
        Me.txtDataI.Size = New System.Drawing.Size(92, 20)
        Me.txtDataI.TabIndex = 2
        '
        'lblDataF
        '
        Me.lblDataF.AutoSize = True
        Me.lblDataF.Location = New System.Drawing.Point(4, 60)
        Me.lblDataF.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDataF.Name = "lblDataF"
        Me.lblDataF.Size = New System.Drawing.Size(64, 13)
        Me.lblDataF.TabIndex = 1
        Me.lblDataF.Text = "Data Final"
        '
        'lblDataI
        '
        Me.lblDataI.AutoSize = True
        Me.lblDataI.Location = New System.Drawing.Point(4, 31)
        Me.lblDataI.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDataI.Name = "lblDataI"
        Me.lblDataI.Size = New System.Drawing.Size(72, 13)
        Me.lblDataI.TabIndex = 0
        Me.lblDataI.Text = "Data Inicial"
        '
        'lblTexto
        '
        Me.lblTexto.AutoSize = True
        Me.lblTexto.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTexto.Location = New System.Drawing.Point(16, 235)
        Me.lblTexto.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(166, 13)
        Me.lblTexto.TabIndex = 5
        Me.lblTexto.Text = "Texto do Aviso ou Anotação"
        '
        'txtTexto
        '
        Me.txtTexto.BackColor = System.Drawing.SystemColors.Control
        Me.txtTexto.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTexto.Location = New System.Drawing.Point(19, 260)
        Me.txtTexto.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.Size = New System.Drawing.Size(698, 20)
        Me.txtTexto.TabIndex = 6
        '
        'gbOpcoes
        '
        Me.gbOpcoes.Controls.Add(Me.chkOP1)
        Me.gbOpcoes.Controls.Add(Me.chkOpcao2)
        Me.gbOpcoes.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbOpcoes.Location = New System.Drawing.Point(401, 28)
        Me.gbOpcoes.Margin = New System.Windows.Forms.Padding(2)
        Me.gbOpcoes.Name = "gbOpcoes"
        Me.gbOpcoes.Padding = New System.Windows.Forms.Padding(2)
        Me.gbOpcoes.Size = New System.Drawing.Size(314, 74)
        Me.gbOpcoes.TabIndex = 7
        Me.gbOpcoes.TabStop = False
        Me.gbOpcoes.Text = "Opções"
        '
        'chkOP1
        '
        Me.chkOP1.AutoSize = True
        Me.chkOP1.Location = New System.Drawing.Point(4, 30)
        Me.chkOP1.Margin = New System.Windows.Forms.Padding(2)
        Me.chkOP1.Name = "chkOP1"
        Me.chkOP1.Size = New System.Drawing.Size(281, 17)
        Me.chkOP1.TabIndex = 1
        Me.chkOP1.Text = "&3- Mostrar APENAS na Entrada Inicial do F10"
        Me.chkOP1.UseVisualStyleBackColor = True
        '
        'chkOpcao2
        '
        Me.chkOpcao2.AutoSize = True
        Me.chkOpcao2.Location = New System.Drawing.Point(4, 52)
        Me.chkOpcao2.Margin = New System.Windows.Forms.Padding(2)
        Me.chkOpcao2.Name = "chkOpcao2"
        Me.chkOpcao2.Size = New System.Drawing.Size(265, 17)
        Me.chkOpcao2.TabIndex = 2
        Me.chkOpcao2.Text = "&4- Mostrar em TODAS as Entradas do F10"
        Me.chkOpcao2.UseVisualStyleBackColor = True
        '
        'FrmAgenda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 509)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbOpcoes)
        Me.Controls.Add(Me.txtTexto)
        Me.Controls.Add(Me.lblTexto)
        Me.Controls.Add(Me.gbDatas)
        Me.Controls.Add(Me.gbTipo)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FrmAgenda"
        Me.Text = "Lannelor:  Agenda + Anotações + Avisos"
        Me.gbTipo.ResumeLayout(False)
        Me.gbTipo.PerformLayout()
        Me.gbDatas.ResumeLayout(False)
        Me.gbDatas.PerformLayout()
        Me.gbOpcoes.ResumeLayout(False)
        Me.gbOpcoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkAviso As CheckBox
    Friend WithEvents chkAnotacao As CheckBox
    Friend WithEvents gbTipo As GroupBox
    Friend WithEvents gbDatas As GroupBox
    Friend WithEvents txtDataI As TextBox
    Friend WithEvents lblDataF As Label
    Friend WithEvents lblDataI As Label
    Friend WithEvents txtDataF As TextBox
    Friend WithEvents lblTexto As Label
    Friend WithEvents txtTexto As TextBox
    Friend WithEvents gbOpcoes As GroupBox
    Friend WithEvents chkOP1 As CheckBox
    Friend WithEvents chkOpcao2 As CheckBox
End Class
