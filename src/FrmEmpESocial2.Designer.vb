<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmpESocial2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEmpESocial2))
        Me.gbIsenta2 = New System.Windows.Forms.GroupBox()
        Me.txtIsenta_Portaria = New System.Windows.Forms.TextBox()
        Me.lblIsenta_Certificado = New System.Windows.Forms.Label()
        Me.lblIsenta_DOU = New System.Windows.Forms.Label()
        Me.txtIsenta_DataVencimento = New System.Windows.Forms.TextBox()
        Me.lblIsenta_DataVencimento = New System.Windows.Forms.Label()
        Me.lblIsenta_Portaria = New System.Windows.Forms.Label()
        Me.txtIsenta_DataEmissao = New System.Windows.Forms.TextBox()
        Me.txtIsenta_PaginaDOU = New System.Windows.Forms.TextBox()
        Me.lblIsenta_DataEmissao = New System.Windows.Forms.Label()
        Me.lblIsenta_PaginaDOU = New System.Windows.Forms.Label()
        Me.lblIsenta_DataPublicacao = New System.Windows.Forms.Label()
        Me.txtIsenta_DataPublicacao = New System.Windows.Forms.TextBox()
        Me.lblIsenta_Quem2 = New System.Windows.Forms.Label()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbIsenta2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbIsenta2
        '
        Me.gbIsenta2.Controls.Add(Me.txtIsenta_Portaria)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_Certificado)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_DOU)
        Me.gbIsenta2.Controls.Add(Me.txtIsenta_DataVencimento)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_DataVencimento)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_Portaria)
        Me.gbIsenta2.Controls.Add(Me.txtIsenta_DataEmissao)
        Me.gbIsenta2.Controls.Add(Me.txtIsenta_PaginaDOU)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_DataEmissao)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_PaginaDOU)
        Me.gbIsenta2.Controls.Add(Me.lblIsenta_DataPublicacao)
        Me.gbIsenta2.Controls.Add(Me.txtIsenta_DataPublicacao)
        Me.gbIsenta2.Location = New System.Drawing.Point(32, 89)
        Me.gbIsenta2.Name = "gbIsenta2"
        Me.gbIsenta2.Size = New System.Drawing.Size(767, 88)
        Me.gbIsenta2.TabIndex = 145
        Me.gbIsenta2.TabStop = False
        '
        'txtIsenta_Portaria
        '
        Me.txtIsenta_Portaria.BackColor = System.Drawing.SystemColors.Menu
        Me.txtIsenta_Portaria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIsenta_Portaria.Location = New System.Drawing.Point(6, 36)
        Me.txtIsenta_Portaria.MaxLength = 40
        Me.txtIsenta_Portaria.Name = "txtIsenta_Portaria"
        Me.txtIsenta_Portaria.Size = New System.Drawing.Size(275, 21)
        Me.txtIsenta_Portaria.TabIndex = 133
        '
        'lblIsenta_Certificado
        '
        Me.lblIsenta_Certificado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_Certificado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_Certificado.Location = New System.Drawing.Point(299, 17)
        Me.lblIsenta_Certificado.Name = "lblIsenta_Certificado"
        Me.lblIsenta_Certificado.Size = New System.Drawing.Size(238, 16)
        Me.lblIsenta_Certificado.TabIndex = 138
        Me.lblIsenta_Certificado.Text = "----------Certificado---------"
        Me.lblIsenta_Certificado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIsenta_DOU
        '
        Me.lblIsenta_DOU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_DOU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_DOU.Location = New System.Drawing.Point(543, 17)
        Me.lblIsenta_DOU.Name = "lblIsenta_DOU"
        Me.lblIsenta_DOU.Size = New System.Drawing.Size(204, 16)
        Me.lblIsenta_DOU.TabIndex = 143
        Me.lblIsenta_DOU.Text = "Diário Oficial da União"
        Me.lblIsenta_DOU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtIsenta_DataVencimento
        '
        Me.txtIsenta_DataVencimento.BackColor = System.Drawing.SystemColors.Menu
        Me.txtIsenta_DataVencimento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIsenta_DataVencimento.Location = New System.Drawing.Point(419, 50)
        Me.txtIsenta_DataVencimento.MaxLength = 10
        Me.txtIsenta_DataVencimento.Name = "txtIsenta_DataVencimento"
        Me.txtIsenta_DataVencimento.Size = New System.Drawing.Size(118, 21)
        Me.txtIsenta_DataVencimento.TabIndex = 137
        Me.txtIsenta_DataVencimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblIsenta_DataVencimento
        '
        Me.lblIsenta_DataVencimento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_DataVencimento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_DataVencimento.Location = New System.Drawing.Point(419, 33)
        Me.lblIsenta_DataVencimento.Name = "lblIsenta_DataVencimento"
        Me.lblIsenta_DataVencimento.Size = New System.Drawing.Size(118, 16)
        Me.lblIsenta_DataVencimento.TabIndex = 136
        Me.lblIsenta_DataVencimento.Text = "Data Vencimento"
        Me.lblIsenta_DataVencimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIsenta_Portaria
        '
        Me.lblIsenta_Portaria.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_Portaria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_Portaria.Location = New System.Drawing.Point(6, 17)
        Me.lblIsenta_Portaria.Name = "lblIsenta_Portaria"
        Me.lblIsenta_Portaria.Size = New System.Drawing.Size(275, 16)
        Me.lblIsenta_Portaria.TabIndex = 132
        Me.lblIsenta_Portaria.Text = "Número Certificado, Portaria Isenção ou Lei"
        Me.lblIsenta_Portaria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIsenta_DataEmissao
        '
        Me.txtIsenta_DataEmissao.BackColor = System.Drawing.SystemColors.Menu
        Me.txtIsenta_DataEmissao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIsenta_DataEmissao.Location = New System.Drawing.Point(299, 50)
        Me.txtIsenta_DataEmissao.MaxLength = 10
        Me.txtIsenta_DataEmissao.Name = "txtIsenta_DataEmissao"
        Me.txtIsenta_DataEmissao.Size = New System.Drawing.Size(108, 21)
        Me.txtIsenta_DataEmissao.TabIndex = 135
        Me.txtIsenta_DataEmissao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIsenta_PaginaDOU
        '
        Me.txtIsenta_PaginaDOU.BackColor = System.Drawing.SystemColors.Menu
        Me.txtIsenta_PaginaDOU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIsenta_PaginaDOU.Location = New System.Drawing.Point(667, 50)
        Me.txtIsenta_PaginaDOU.MaxLength = 3
        Me.txtIsenta_PaginaDOU.Name = "txtIsenta_PaginaDOU"
        Me.txtIsenta_PaginaDOU.Size = New System.Drawing.Size(80, 21)
        Me.txtIsenta_PaginaDOU.TabIndex = 142
        Me.txtIsenta_PaginaDOU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblIsenta_DataEmissao
        '
        Me.lblIsenta_DataEmissao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_DataEmissao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_DataEmissao.Location = New System.Drawing.Point(299, 33)
        Me.lblIsenta_DataEmissao.Name = "lblIsenta_DataEmissao"
        Me.lblIsenta_DataEmissao.Size = New System.Drawing.Size(108, 16)
        Me.lblIsenta_DataEmissao.TabIndex = 134
        Me.lblIsenta_DataEmissao.Text = "Data Emissão"
        Me.lblIsenta_DataEmissao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIsenta_PaginaDOU
        '
        Me.lblIsenta_PaginaDOU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_PaginaDOU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_PaginaDOU.Location = New System.Drawing.Point(667, 33)
        Me.lblIsenta_PaginaDOU.Name = "lblIsenta_PaginaDOU"
        Me.lblIsenta_PaginaDOU.Size = New System.Drawing.Size(80, 16)
        Me.lblIsenta_PaginaDOU.TabIndex = 141
        Me.lblIsenta_PaginaDOU.Text = "Página DOU"
        Me.lblIsenta_PaginaDOU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIsenta_DataPublicacao
        '
        Me.lblIsenta_DataPublicacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_DataPublicacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_DataPublicacao.Location = New System.Drawing.Point(543, 33)
        Me.lblIsenta_DataPublicacao.Name = "lblIsenta_DataPublicacao"
        Me.lblIsenta_DataPublicacao.Size = New System.Drawing.Size(118, 16)
        Me.lblIsenta_DataPublicacao.TabIndex = 139
        Me.lblIsenta_DataPublicacao.Text = "Data Publicação"
        Me.lblIsenta_DataPublicacao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtIsenta_DataPublicacao
        '
        Me.txtIsenta_DataPublicacao.BackColor = System.Drawing.SystemColors.Menu
        Me.txtIsenta_DataPublicacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIsenta_DataPublicacao.Location = New System.Drawing.Point(543, 50)
        Me.txtIsenta_DataPublicacao.MaxLength = 10
        Me.txtIsenta_DataPublicacao.Name = "txtIsenta_DataPublicacao"
        Me.txtIsenta_DataPublicacao.Size = New System.Drawing.Size(118, 21)
        Me.txtIsenta_DataPublicacao.TabIndex = 140
        Me.txtIsenta_DataPublicacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblIsenta_Quem2
        '
        Me.lblIsenta_Quem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIsenta_Quem2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIsenta_Quem2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIsenta_Quem2.Location = New System.Drawing.Point(32, 56)
        Me.lblIsenta_Quem2.Name = "lblIsenta_Quem2"
        Me.lblIsenta_Quem2.Size = New System.Drawing.Size(510, 19)
        Me.lblIsenta_Quem2.TabIndex = 146
        Me.lblIsenta_Quem2.Text = "Clique aqui para Identificar Quem Concedeu a Isenção"
        Me.lblIsenta_Quem2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(659, 221)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 147
        Me.cmdVoltar.Text = "   &OK"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'FrmEmpESocial2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(905, 297)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.lblIsenta_Quem2)
        Me.Controls.Add(Me.gbIsenta2)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEmpESocial2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Cadastro da Empresa - Informações do e-Social - ISENÇÃO"
        Me.gbIsenta2.ResumeLayout(False)
        Me.gbIsenta2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbIsenta2 As GroupBox
    Friend WithEvents txtIsenta_Portaria As TextBox
    Friend WithEvents lblIsenta_Certificado As Label
    Friend WithEvents lblIsenta_DOU As Label
    Friend WithEvents txtIsenta_DataVencimento As TextBox
    Friend WithEvents lblIsenta_DataVencimento As Label
    Friend WithEvents lblIsenta_Portaria As Label
    Friend WithEvents txtIsenta_DataEmissao As TextBox
    Friend WithEvents txtIsenta_PaginaDOU As TextBox
    Friend WithEvents lblIsenta_DataEmissao As Label
    Friend WithEvents lblIsenta_PaginaDOU As Label
    Friend WithEvents lblIsenta_DataPublicacao As Label
    Friend WithEvents txtIsenta_DataPublicacao As TextBox
    Friend WithEvents lblIsenta_Quem2 As Label
    Friend WithEvents cmdVoltar As Button
End Class
