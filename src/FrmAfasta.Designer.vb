<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAfasta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAfasta))
        Me.lblDataAfasta = New System.Windows.Forms.Label()
        Me.cmdOutra = New System.Windows.Forms.Button()
        Me.chkSele = New System.Windows.Forms.Button()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.txtDataAfasta = New System.Windows.Forms.TextBox()
        Me.lblMotivo2 = New System.Windows.Forms.Label()
        Me.lblMotivo1 = New System.Windows.Forms.Label()
        Me.lblREG1 = New System.Windows.Forms.Label()
        Me.lblREG2 = New System.Windows.Forms.Label()
        Me.lblDataRetorno = New System.Windows.Forms.Label()
        Me.txtDataRetorno = New System.Windows.Forms.TextBox()
        Me.lblHistorico = New System.Windows.Forms.Label()
        Me.ListHistorico = New System.Windows.Forms.ListBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.cmdNovosMotivos = New System.Windows.Forms.Button()
        Me.lblMotivo3 = New System.Windows.Forms.Label()
        Me.cmdEsocial = New System.Windows.Forms.Button()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDataAfasta
        '
        Me.lblDataAfasta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataAfasta.Location = New System.Drawing.Point(20, 310)
        Me.lblDataAfasta.Name = "lblDataAfasta"
        Me.lblDataAfasta.Size = New System.Drawing.Size(132, 16)
        Me.lblDataAfasta.TabIndex = 32
        Me.lblDataAfasta.Text = "Data INICIAL"
        Me.lblDataAfasta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdOutra
        '
        Me.cmdOutra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutra.Location = New System.Drawing.Point(498, 221)
        Me.cmdOutra.Name = "cmdOutra"
        Me.cmdOutra.Size = New System.Drawing.Size(215, 20)
        Me.cmdOutra.TabIndex = 30
        Me.cmdOutra.Text = "Escolher &Outro Motivo"
        Me.cmdOutra.UseVisualStyleBackColor = True
        '
        'chkSele
        '
        Me.chkSele.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele.Location = New System.Drawing.Point(20, 373)
        Me.chkSele.Name = "chkSele"
        Me.chkSele.Size = New System.Drawing.Size(307, 24)
        Me.chkSele.TabIndex = 30
        Me.chkSele.Text = "Cancelar e Fazer Nova &Seleção de Funcionários"
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.White
        Me.lblAviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Red
        Me.lblAviso.Location = New System.Drawing.Point(28, 414)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(868, 16)
        Me.lblAviso.TabIndex = 28
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso.Visible = False
        '
        'txtDataAfasta
        '
        Me.txtDataAfasta.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataAfasta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAfasta.Location = New System.Drawing.Point(20, 330)
        Me.txtDataAfasta.MaxLength = 10
        Me.txtDataAfasta.Name = "txtDataAfasta"
        Me.txtDataAfasta.Size = New System.Drawing.Size(128, 21)
        Me.txtDataAfasta.TabIndex = 27
        Me.txtDataAfasta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMotivo2
        '
        Me.lblMotivo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMotivo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivo2.Location = New System.Drawing.Point(23, 244)
        Me.lblMotivo2.Name = "lblMotivo2"
        Me.lblMotivo2.Size = New System.Drawing.Size(840, 21)
        Me.lblMotivo2.TabIndex = 25
        Me.lblMotivo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMotivo1
        '
        Me.lblMotivo1.AutoSize = True
        Me.lblMotivo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivo1.Location = New System.Drawing.Point(23, 224)
        Me.lblMotivo1.Name = "lblMotivo1"
        Me.lblMotivo1.Size = New System.Drawing.Size(423, 13)
        Me.lblMotivo1.TabIndex = 24
        Me.lblMotivo1.Text = "Motivo do Afastamento (na 2a Linha o motivo para eSocial (nova tabela)"
        Me.lblMotivo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblREG1
        '
        Me.lblREG1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREG1.Location = New System.Drawing.Point(23, 16)
        Me.lblREG1.Name = "lblREG1"
        Me.lblREG1.Size = New System.Drawing.Size(618, 16)
        Me.lblREG1.TabIndex = 23
        Me.lblREG1.Text = "Funcionário"
        Me.lblREG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblREG2
        '
        Me.lblREG2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblREG2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblREG2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREG2.Location = New System.Drawing.Point(23, 36)
        Me.lblREG2.Name = "lblREG2"
        Me.lblREG2.Size = New System.Drawing.Size(840, 21)
        Me.lblREG2.TabIndex = 33
        Me.lblREG2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDataRetorno
        '
        Me.lblDataRetorno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataRetorno.Location = New System.Drawing.Point(195, 310)
        Me.lblDataRetorno.Name = "lblDataRetorno"
        Me.lblDataRetorno.Size = New System.Drawing.Size(132, 16)
        Me.lblDataRetorno.TabIndex = 35
        Me.lblDataRetorno.Text = "Data RETORNO"
        Me.lblDataRetorno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDataRetorno
        '
        Me.txtDataRetorno.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataRetorno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataRetorno.Location = New System.Drawing.Point(198, 330)
        Me.txtDataRetorno.MaxLength = 10
        Me.txtDataRetorno.Name = "txtDataRetorno"
        Me.txtDataRetorno.Size = New System.Drawing.Size(128, 21)
        Me.txtDataRetorno.TabIndex = 28
        Me.txtDataRetorno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblHistorico
        '
        Me.lblHistorico.AutoSize = True
        Me.lblHistorico.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistorico.Location = New System.Drawing.Point(23, 66)
        Me.lblHistorico.Name = "lblHistorico"
        Me.lblHistorico.Size = New System.Drawing.Size(162, 13)
        Me.lblHistorico.TabIndex = 36
        Me.lblHistorico.Text = "Histórico dos Afastamentos"
        '
        'ListHistorico
        '
        Me.ListHistorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListHistorico.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListHistorico.FormattingEnabled = True
        Me.ListHistorico.ItemHeight = 14
        Me.ListHistorico.Location = New System.Drawing.Point(23, 86)
        Me.ListHistorico.Name = "ListHistorico"
        Me.ListHistorico.Size = New System.Drawing.Size(839, 116)
        Me.ListHistorico.TabIndex = 37
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdImprimir)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(67, 445)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(887, 64)
        Me.gbBarra.TabIndex = 54
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 48
        Me.cmdVoltar.Text = "&Tela Principal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(706, 13)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(120, 40)
        Me.cmdImprimir.TabIndex = 47
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdImprimir.Visible = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(387, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 31
        Me.cmdGravar.Text = "&OK=Gravar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.cmdNovosMotivos)
        Me.gbForm.Controls.Add(Me.lblMotivo3)
        Me.gbForm.Controls.Add(Me.cmdEsocial)
        Me.gbForm.Controls.Add(Me.lblREG1)
        Me.gbForm.Controls.Add(Me.lblMotivo1)
        Me.gbForm.Controls.Add(Me.cmdOutra)
        Me.gbForm.Controls.Add(Me.ListHistorico)
        Me.gbForm.Controls.Add(Me.lblMotivo2)
        Me.gbForm.Controls.Add(Me.lblHistorico)
        Me.gbForm.Controls.Add(Me.txtDataAfasta)
        Me.gbForm.Controls.Add(Me.lblDataRetorno)
        Me.gbForm.Controls.Add(Me.lblAviso)
        Me.gbForm.Controls.Add(Me.txtDataRetorno)
        Me.gbForm.Controls.Add(Me.chkSele)
        Me.gbForm.Controls.Add(Me.lblREG2)
        Me.gbForm.Controls.Add(Me.lblDataAfasta)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(67, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(887, 412)
        Me.gbForm.TabIndex = 55
        Me.gbForm.TabStop = False
        '
        'cmdNovosMotivos
        '
        Me.cmdNovosMotivos.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdNovosMotivos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNovosMotivos.ForeColor = System.Drawing.Color.Black
        Me.cmdNovosMotivos.Location = New System.Drawing.Point(694, 320)
        Me.cmdNovosMotivos.Name = "cmdNovosMotivos"
        Me.cmdNovosMotivos.Size = New System.Drawing.Size(168, 29)
        Me.cmdNovosMotivos.TabIndex = 39
        Me.cmdNovosMotivos.Text = "eSocial:  Novos Motivos"
        Me.cmdNovosMotivos.UseVisualStyleBackColor = False
        '
        'lblMotivo3
        '
        Me.lblMotivo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivo3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMotivo3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivo3.Location = New System.Drawing.Point(22, 265)
        Me.lblMotivo3.Name = "lblMotivo3"
        Me.lblMotivo3.Size = New System.Drawing.Size(840, 21)
        Me.lblMotivo3.TabIndex = 38
        Me.lblMotivo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEsocial
        '
        Me.cmdEsocial.BackColor = System.Drawing.Color.White
        Me.cmdEsocial.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEsocial.ForeColor = System.Drawing.Color.Red
        Me.cmdEsocial.Location = New System.Drawing.Point(342, 320)
        Me.cmdEsocial.Name = "cmdEsocial"
        Me.cmdEsocial.Size = New System.Drawing.Size(268, 54)
        Me.cmdEsocial.TabIndex = 29
        Me.cmdEsocial.Text = "eSocial:  Informações Adicionais" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdEsocial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEsocial.UseVisualStyleBackColor = False
        Me.cmdEsocial.Visible = False
        '
        'FrmAfasta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmAfasta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Informando AFASTAMENTOS"
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDataAfasta As System.Windows.Forms.Label
    Friend WithEvents cmdOutra As System.Windows.Forms.Button
    Friend WithEvents chkSele As System.Windows.Forms.Button
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents txtDataAfasta As System.Windows.Forms.TextBox
    Friend WithEvents lblMotivo2 As System.Windows.Forms.Label
    Friend WithEvents lblMotivo1 As System.Windows.Forms.Label
    Friend WithEvents lblREG1 As System.Windows.Forms.Label
    Friend WithEvents lblREG2 As System.Windows.Forms.Label
    Friend WithEvents lblDataRetorno As System.Windows.Forms.Label
    Friend WithEvents txtDataRetorno As System.Windows.Forms.TextBox
    Friend WithEvents lblHistorico As System.Windows.Forms.Label
    Friend WithEvents ListHistorico As System.Windows.Forms.ListBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEsocial As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents lblMotivo3 As System.Windows.Forms.Label
    Friend WithEvents cmdNovosMotivos As System.Windows.Forms.Button
End Class
