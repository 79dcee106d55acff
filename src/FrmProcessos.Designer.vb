<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmProcessos
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProcessos))
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbDecisao = New System.Windows.Forms.GroupBox()
        Me.lblCodIndSusp = New System.Windows.Forms.Label()
        Me.txtCodIndSusp = New System.Windows.Forms.TextBox()
        Me.ListDecisao = New System.Windows.Forms.CheckedListBox()
        Me.chkDeposito = New System.Windows.Forms.CheckBox()
        Me.gbTipoProcesso = New System.Windows.Forms.GroupBox()
        Me.ListTipo = New System.Windows.Forms.CheckedListBox()
        Me.gbData = New System.Windows.Forms.GroupBox()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.gbLocal = New System.Windows.Forms.GroupBox()
        Me.lblVara = New System.Windows.Forms.Label()
        Me.txtVara = New System.Windows.Forms.TextBox()
        Me.lblCidade = New System.Windows.Forms.Label()
        Me.txtUF = New System.Windows.Forms.TextBox()
        Me.gbAutor = New System.Windows.Forms.GroupBox()
        Me.ListAutor = New System.Windows.Forms.CheckedListBox()
        Me.gbMateria = New System.Windows.Forms.GroupBox()
        Me.ListMateria = New System.Windows.Forms.CheckedListBox()
        Me.txtNumProcesso = New System.Windows.Forms.TextBox()
        Me.lblNumProcesso = New System.Windows.Forms.Label()
        Me.gbBarra.SuspendLayout()
        Me.gbDecisao.SuspendLayout()
        Me.gbTipoProcesso.SuspendLayout()
        Me.gbData.SuspendLayout()
        Me.gbLocal.SuspendLayout()
        Me.gbAutor.SuspendLayout()
        Me.gbMateria.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(503, 73)
        Me.gbBarra.TabIndex = 168
        Me.gbBarra.TabStop = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(318, 17)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(163, 50)
        Me.cmdGravar.TabIndex = 9
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_32
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(16, 17)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(125, 50)
        Me.cmdVoltar.TabIndex = 11
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'gbDecisao
        '
        Me.gbDecisao.Controls.Add(Me.lblCodIndSusp)
        Me.gbDecisao.Controls.Add(Me.txtCodIndSusp)
        Me.gbDecisao.Controls.Add(Me.ListDecisao)
        Me.gbDecisao.Location = New System.Drawing.Point(89, 220)
        Me.gbDecisao.Name = "gbDecisao"
        Me.gbDecisao.Size = New System.Drawing.Size(464, 207)
        Me.gbDecisao.TabIndex = 170
        Me.gbDecisao.TabStop = False
        Me.gbDecisao.Text = "Indicativo da Decisão e Depósito"
        '
        'lblCodIndSusp
        '
        Me.lblCodIndSusp.AutoSize = True
        Me.lblCodIndSusp.Location = New System.Drawing.Point(13, 184)
        Me.lblCodIndSusp.Name = "lblCodIndSusp"
        Me.lblCodIndSusp.Size = New System.Drawing.Size(136, 13)
        Me.lblCodIndSusp.TabIndex = 181
        Me.lblCodIndSusp.Text = "Código Ind Suspensão"
        '
        'txtCodIndSusp
        '
        Me.txtCodIndSusp.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCodIndSusp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodIndSusp.Location = New System.Drawing.Point(159, 180)
        Me.txtCodIndSusp.MaxLength = 14
        Me.txtCodIndSusp.Name = "txtCodIndSusp"
        Me.txtCodIndSusp.Size = New System.Drawing.Size(152, 21)
        Me.txtCodIndSusp.TabIndex = 180
        Me.txtCodIndSusp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListDecisao
        '
        Me.ListDecisao.BackColor = System.Drawing.Color.Gainsboro
        Me.ListDecisao.FormattingEnabled = True
        Me.ListDecisao.Location = New System.Drawing.Point(16, 20)
        Me.ListDecisao.Name = "ListDecisao"
        Me.ListDecisao.Size = New System.Drawing.Size(442, 148)
        Me.ListDecisao.TabIndex = 6
        '
        'chkDeposito
        '
        Me.chkDeposito.AutoSize = True
        Me.chkDeposito.Location = New System.Drawing.Point(16, 184)
        Me.chkDeposito.Name = "chkDeposito"
        Me.chkDeposito.Size = New System.Drawing.Size(248, 17)
        Me.chkDeposito.TabIndex = 7
        Me.chkDeposito.Text = "Foi feito &Depósito do Montante Integral"
        Me.chkDeposito.UseVisualStyleBackColor = True
        '
        'gbTipoProcesso
        '
        Me.gbTipoProcesso.Controls.Add(Me.ListTipo)
        Me.gbTipoProcesso.Location = New System.Drawing.Point(649, 95)
        Me.gbTipoProcesso.Name = "gbTipoProcesso"
        Me.gbTipoProcesso.Size = New System.Drawing.Size(307, 100)
        Me.gbTipoProcesso.TabIndex = 169
        Me.gbTipoProcesso.TabStop = False
        Me.gbTipoProcesso.Text = "Tipo do Processo"
        '
        'ListTipo
        '
        Me.ListTipo.BackColor = System.Drawing.Color.Gainsboro
        Me.ListTipo.FormattingEnabled = True
        Me.ListTipo.Location = New System.Drawing.Point(6, 31)
        Me.ListTipo.Name = "ListTipo"
        Me.ListTipo.Size = New System.Drawing.Size(291, 52)
        Me.ListTipo.TabIndex = 5
        '
        'gbData
        '
        Me.gbData.Controls.Add(Me.txtData)
        Me.gbData.Location = New System.Drawing.Point(92, 95)
        Me.gbData.Name = "gbData"
        Me.gbData.Size = New System.Drawing.Size(123, 100)
        Me.gbData.TabIndex = 171
        Me.gbData.TabStop = False
        Me.gbData.Text = "Data da Decisão"
        '
        'txtData
        '
        Me.txtData.BackColor = System.Drawing.Color.Gainsboro
        Me.txtData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Location = New System.Drawing.Point(6, 31)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(103, 21)
        Me.txtData.TabIndex = 1
        Me.txtData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbLocal
        '
        Me.gbLocal.Controls.Add(Me.lblVara)
        Me.gbLocal.Controls.Add(Me.txtVara)
        Me.gbLocal.Controls.Add(Me.lblCidade)
        Me.gbLocal.Controls.Add(Me.txtUF)
        Me.gbLocal.Location = New System.Drawing.Point(221, 95)
        Me.gbLocal.Name = "gbLocal"
        Me.gbLocal.Size = New System.Drawing.Size(254, 100)
        Me.gbLocal.TabIndex = 172
        Me.gbLocal.TabStop = False
        Me.gbLocal.Text = "Cidade/UF da Seção Judiciária + Vara"
        '
        'lblVara
        '
        Me.lblVara.AutoSize = True
        Me.lblVara.Location = New System.Drawing.Point(135, 65)
        Me.lblVara.Name = "lblVara"
        Me.lblVara.Size = New System.Drawing.Size(33, 13)
        Me.lblVara.TabIndex = 180
        Me.lblVara.Text = "Vara"
        '
        'txtVara
        '
        Me.txtVara.BackColor = System.Drawing.Color.Gainsboro
        Me.txtVara.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVara.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVara.Location = New System.Drawing.Point(174, 62)
        Me.txtVara.MaxLength = 4
        Me.txtVara.Name = "txtVara"
        Me.txtVara.Size = New System.Drawing.Size(74, 21)
        Me.txtVara.TabIndex = 4
        Me.txtVara.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCidade
        '
        Me.lblCidade.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCidade.Location = New System.Drawing.Point(9, 30)
        Me.lblCidade.Name = "lblCidade"
        Me.lblCidade.Size = New System.Drawing.Size(239, 16)
        Me.lblCidade.TabIndex = 2
        Me.lblCidade.Text = "Clique aqui para informar a Cidade"
        Me.lblCidade.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUF
        '
        Me.txtUF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtUF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUF.Location = New System.Drawing.Point(6, 62)
        Me.txtUF.MaxLength = 2
        Me.txtUF.Name = "txtUF"
        Me.txtUF.Size = New System.Drawing.Size(40, 21)
        Me.txtUF.TabIndex = 3
        Me.txtUF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbAutor
        '
        Me.gbAutor.Controls.Add(Me.ListAutor)
        Me.gbAutor.Location = New System.Drawing.Point(481, 95)
        Me.gbAutor.Name = "gbAutor"
        Me.gbAutor.Size = New System.Drawing.Size(162, 100)
        Me.gbAutor.TabIndex = 174
        Me.gbAutor.TabStop = False
        Me.gbAutor.Text = "Autor do Processo"
        '
        'ListAutor
        '
        Me.ListAutor.BackColor = System.Drawing.Color.Gainsboro
        Me.ListAutor.FormattingEnabled = True
        Me.ListAutor.Location = New System.Drawing.Point(6, 31)
        Me.ListAutor.Name = "ListAutor"
        Me.ListAutor.Size = New System.Drawing.Size(150, 52)
        Me.ListAutor.TabIndex = 4
        '
        'gbMateria
        '
        Me.gbMateria.Controls.Add(Me.ListMateria)
        Me.gbMateria.Controls.Add(Me.chkDeposito)
        Me.gbMateria.Location = New System.Drawing.Point(559, 220)
        Me.gbMateria.Name = "gbMateria"
        Me.gbMateria.Size = New System.Drawing.Size(397, 207)
        Me.gbMateria.TabIndex = 177
        Me.gbMateria.TabStop = False
        Me.gbMateria.Text = "Indicativo da Matéria do Processo ou Alvará Judicial"
        '
        'ListMateria
        '
        Me.ListMateria.BackColor = System.Drawing.Color.Gainsboro
        Me.ListMateria.FormattingEnabled = True
        Me.ListMateria.Location = New System.Drawing.Point(16, 20)
        Me.ListMateria.Name = "ListMateria"
        Me.ListMateria.Size = New System.Drawing.Size(371, 148)
        Me.ListMateria.TabIndex = 8
        '
        'txtNumProcesso
        '
        Me.txtNumProcesso.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNumProcesso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumProcesso.Location = New System.Drawing.Point(105, 40)
        Me.txtNumProcesso.MaxLength = 20
        Me.txtNumProcesso.Name = "txtNumProcesso"
        Me.txtNumProcesso.Size = New System.Drawing.Size(202, 21)
        Me.txtNumProcesso.TabIndex = 0
        Me.txtNumProcesso.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNumProcesso
        '
        Me.lblNumProcesso.AutoSize = True
        Me.lblNumProcesso.Location = New System.Drawing.Point(112, 22)
        Me.lblNumProcesso.Name = "lblNumProcesso"
        Me.lblNumProcesso.Size = New System.Drawing.Size(125, 13)
        Me.lblNumProcesso.TabIndex = 179
        Me.lblNumProcesso.Text = "Número do Processo"
        '
        'FrmProcessos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 527)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNumProcesso)
        Me.Controls.Add(Me.txtNumProcesso)
        Me.Controls.Add(Me.gbMateria)
        Me.Controls.Add(Me.gbAutor)
        Me.Controls.Add(Me.gbLocal)
        Me.Controls.Add(Me.gbData)
        Me.Controls.Add(Me.gbDecisao)
        Me.Controls.Add(Me.gbTipoProcesso)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmProcessos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Informações sobre Processos (e-Social)"
        Me.gbBarra.ResumeLayout(False)
        Me.gbDecisao.ResumeLayout(False)
        Me.gbDecisao.PerformLayout()
        Me.gbTipoProcesso.ResumeLayout(False)
        Me.gbData.ResumeLayout(False)
        Me.gbData.PerformLayout()
        Me.gbLocal.ResumeLayout(False)
        Me.gbLocal.PerformLayout()
        Me.gbAutor.ResumeLayout(False)
        Me.gbMateria.ResumeLayout(False)
        Me.gbMateria.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents gbDecisao As GroupBox
    Friend WithEvents gbTipoProcesso As GroupBox
    Friend WithEvents chkDeposito As CheckBox
    Friend WithEvents gbData As GroupBox
    Friend WithEvents txtData As TextBox
    Friend WithEvents gbLocal As GroupBox
    Friend WithEvents txtUF As TextBox
    Friend WithEvents gbAutor As GroupBox
    Friend WithEvents lblCidade As Label
    Friend WithEvents ListTipo As CheckedListBox
    Friend WithEvents ListAutor As CheckedListBox
    Friend WithEvents ListDecisao As CheckedListBox
    Friend WithEvents cmdGravar As Button
    Friend WithEvents gbMateria As GroupBox
    Friend WithEvents ListMateria As CheckedListBox
    Friend WithEvents txtNumProcesso As TextBox
    Friend WithEvents lblNumProcesso As Label
    Friend WithEvents lblVara As Label
    Friend WithEvents txtVara As TextBox
    Friend WithEvents lblCodIndSusp As Label
    Friend WithEvents txtCodIndSusp As TextBox
End Class
