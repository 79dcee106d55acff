<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFeriasAjuste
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFeriasAjuste))
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.chkPerda = New System.Windows.Forms.CheckBox()
        Me.gbFeriasGravadas = New System.Windows.Forms.GroupBox()
        Me.ListFERIASgravadas = New System.Windows.Forms.ListBox()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.cmdLimpar = New System.Windows.Forms.Button()
        Me.cmdIncluir = New System.Windows.Forms.Button()
        Me.lblFerias = New System.Windows.Forms.Label()
        Me.ListFerias = New System.Windows.Forms.ListBox()
        Me.GB1 = New System.Windows.Forms.GroupBox()
        Me.txtGozo2 = New System.Windows.Forms.TextBox()
        Me.txtGozo1 = New System.Windows.Forms.TextBox()
        Me.GB2 = New System.Windows.Forms.GroupBox()
        Me.txtPerAQ2 = New System.Windows.Forms.TextBox()
        Me.txtPerAQ1 = New System.Windows.Forms.TextBox()
        Me.lblReg1 = New System.Windows.Forms.Label()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.cmdSele = New System.Windows.Forms.Button()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.gbFeriasGravadas.SuspendLayout()
        Me.GB1.SuspendLayout()
        Me.GB2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(78, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(881, 70)
        Me.gbBarra.TabIndex = 47
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_32
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(53, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 50)
        Me.cmdVoltar.TabIndex = 47
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(405, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(163, 50)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "&Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.chkPerda)
        Me.gbForm.Controls.Add(Me.gbFeriasGravadas)
        Me.gbForm.Controls.Add(Me.lblReg2)
        Me.gbForm.Controls.Add(Me.cmdLimpar)
        Me.gbForm.Controls.Add(Me.cmdIncluir)
        Me.gbForm.Controls.Add(Me.lblFerias)
        Me.gbForm.Controls.Add(Me.ListFerias)
        Me.gbForm.Controls.Add(Me.GB1)
        Me.gbForm.Controls.Add(Me.GB2)
        Me.gbForm.Controls.Add(Me.lblReg1)
        Me.gbForm.Controls.Add(Me.lblAviso)
        Me.gbForm.Controls.Add(Me.cmdSele)
        Me.gbForm.Location = New System.Drawing.Point(78, 21)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(881, 413)
        Me.gbForm.TabIndex = 48
        Me.gbForm.TabStop = False
        '
        'chkPerda
        '
        Me.chkPerda.AutoSize = True
        Me.chkPerda.Location = New System.Drawing.Point(52, 179)
        Me.chkPerda.Name = "chkPerda"
        Me.chkPerda.Size = New System.Drawing.Size(201, 17)
        Me.chkPerda.TabIndex = 32
        Me.chkPerda.Text = "&Perda de Férias (Afastamento)"
        Me.chkPerda.UseVisualStyleBackColor = True
        '
        'gbFeriasGravadas
        '
        Me.gbFeriasGravadas.Controls.Add(Me.ListFERIASgravadas)
        Me.gbFeriasGravadas.Location = New System.Drawing.Point(41, 46)
        Me.gbFeriasGravadas.Name = "gbFeriasGravadas"
        Me.gbFeriasGravadas.Size = New System.Drawing.Size(793, 120)
        Me.gbFeriasGravadas.TabIndex = 31
        Me.gbFeriasGravadas.TabStop = False
        Me.gbFeriasGravadas.Text = "Férias já Gravadas"
        '
        'ListFERIASgravadas
        '
        Me.ListFERIASgravadas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFERIASgravadas.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFERIASgravadas.ItemHeight = 14
        Me.ListFERIASgravadas.Location = New System.Drawing.Point(11, 20)
        Me.ListFERIASgravadas.Name = "ListFERIASgravadas"
        Me.ListFERIASgravadas.Size = New System.Drawing.Size(776, 88)
        Me.ListFERIASgravadas.TabIndex = 3
        '
        'lblReg2
        '
        Me.lblReg2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblReg2.Location = New System.Drawing.Point(190, 20)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(644, 13)
        Me.lblReg2.TabIndex = 30
        '
        'cmdLimpar
        '
        Me.cmdLimpar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimpar.Location = New System.Drawing.Point(595, 358)
        Me.cmdLimpar.Name = "cmdLimpar"
        Me.cmdLimpar.Size = New System.Drawing.Size(239, 24)
        Me.cmdLimpar.TabIndex = 29
        Me.cmdLimpar.Text = "&Limpar Toda Lista de Férias Acima"
        '
        'cmdIncluir
        '
        Me.cmdIncluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncluir.Location = New System.Drawing.Point(393, 183)
        Me.cmdIncluir.Name = "cmdIncluir"
        Me.cmdIncluir.Size = New System.Drawing.Size(441, 24)
        Me.cmdIncluir.TabIndex = 28
        Me.cmdIncluir.Text = "&Incluir Férias ao lado na Lista para Gravação Abaixo"
        '
        'lblFerias
        '
        Me.lblFerias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFerias.Location = New System.Drawing.Point(393, 219)
        Me.lblFerias.Name = "lblFerias"
        Me.lblFerias.Size = New System.Drawing.Size(303, 16)
        Me.lblFerias.TabIndex = 27
        Me.lblFerias.Text = "Lista para Gravação dos Períodos de Férias"
        Me.lblFerias.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListFerias
        '
        Me.ListFerias.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFerias.FormattingEnabled = True
        Me.ListFerias.Location = New System.Drawing.Point(393, 238)
        Me.ListFerias.Name = "ListFerias"
        Me.ListFerias.Size = New System.Drawing.Size(441, 108)
        Me.ListFerias.TabIndex = 26
        '
        'GB1
        '
        Me.GB1.Controls.Add(Me.txtGozo2)
        Me.GB1.Controls.Add(Me.txtGozo1)
        Me.GB1.Location = New System.Drawing.Point(41, 202)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(320, 62)
        Me.GB1.TabIndex = 25
        Me.GB1.TabStop = False
        Me.GB1.Text = "Data Inicial e Final do GOZO das FÉRIAS"
        '
        'txtGozo2
        '
        Me.txtGozo2.BackColor = System.Drawing.Color.Gainsboro
        Me.txtGozo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGozo2.Location = New System.Drawing.Point(189, 25)
        Me.txtGozo2.MaxLength = 10
        Me.txtGozo2.Name = "txtGozo2"
        Me.txtGozo2.Size = New System.Drawing.Size(114, 21)
        Me.txtGozo2.TabIndex = 20
        Me.txtGozo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGozo1
        '
        Me.txtGozo1.BackColor = System.Drawing.Color.Gainsboro
        Me.txtGozo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGozo1.Location = New System.Drawing.Point(29, 25)
        Me.txtGozo1.MaxLength = 10
        Me.txtGozo1.Name = "txtGozo1"
        Me.txtGozo1.Size = New System.Drawing.Size(114, 21)
        Me.txtGozo1.TabIndex = 14
        Me.txtGozo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GB2
        '
        Me.GB2.Controls.Add(Me.txtPerAQ2)
        Me.GB2.Controls.Add(Me.txtPerAQ1)
        Me.GB2.Location = New System.Drawing.Point(42, 280)
        Me.GB2.Name = "GB2"
        Me.GB2.Size = New System.Drawing.Size(320, 62)
        Me.GB2.TabIndex = 24
        Me.GB2.TabStop = False
        Me.GB2.Text = "Data Inicial e Final da AQUISIÇÃO das FÉRIAS"
        '
        'txtPerAQ2
        '
        Me.txtPerAQ2.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerAQ2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerAQ2.Location = New System.Drawing.Point(189, 25)
        Me.txtPerAQ2.MaxLength = 10
        Me.txtPerAQ2.Name = "txtPerAQ2"
        Me.txtPerAQ2.Size = New System.Drawing.Size(114, 21)
        Me.txtPerAQ2.TabIndex = 23
        Me.txtPerAQ2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPerAQ1
        '
        Me.txtPerAQ1.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerAQ1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerAQ1.Location = New System.Drawing.Point(29, 25)
        Me.txtPerAQ1.MaxLength = 10
        Me.txtPerAQ1.Name = "txtPerAQ1"
        Me.txtPerAQ1.Size = New System.Drawing.Size(114, 21)
        Me.txtPerAQ1.TabIndex = 21
        Me.txtPerAQ1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblReg1
        '
        Me.lblReg1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg1.Location = New System.Drawing.Point(43, 17)
        Me.lblReg1.Name = "lblReg1"
        Me.lblReg1.Size = New System.Drawing.Size(154, 16)
        Me.lblReg1.TabIndex = 4
        Me.lblReg1.Text = "Funcionário Selecionado"
        Me.lblReg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.White
        Me.lblAviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Red
        Me.lblAviso.Location = New System.Drawing.Point(42, 385)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(792, 16)
        Me.lblAviso.TabIndex = 15
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso.Visible = False
        '
        'cmdSele
        '
        Me.cmdSele.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSele.Location = New System.Drawing.Point(42, 358)
        Me.cmdSele.Name = "cmdSele"
        Me.cmdSele.Size = New System.Drawing.Size(319, 24)
        Me.cmdSele.TabIndex = 16
        Me.cmdSele.Text = "Cancelar e Fazer Nova &Seleção de Funcionário"
        '
        'FrmFeriasAjuste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1028, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmFeriasAjuste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  AJUSTE DE FÉRIAS - Informando Períodos de Férias Antigos"
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gbFeriasGravadas.ResumeLayout(False)
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.GB2.ResumeLayout(False)
        Me.GB2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg1 As System.Windows.Forms.Label
    Friend WithEvents ListFERIASgravadas As System.Windows.Forms.ListBox
    Friend WithEvents txtGozo1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents cmdSele As System.Windows.Forms.Button
    Friend WithEvents txtPerAQ2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerAQ1 As System.Windows.Forms.TextBox
    Friend WithEvents txtGozo2 As System.Windows.Forms.TextBox
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents GB2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdIncluir As System.Windows.Forms.Button
    Friend WithEvents lblFerias As System.Windows.Forms.Label
    Friend WithEvents ListFerias As System.Windows.Forms.ListBox
    Friend WithEvents cmdLimpar As System.Windows.Forms.Button
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents gbFeriasGravadas As System.Windows.Forms.GroupBox
    Friend WithEvents chkPerda As System.Windows.Forms.CheckBox
End Class
