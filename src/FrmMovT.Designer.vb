<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMovT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMovT))
        Me.cmdVerbaOrigem = New System.Windows.Forms.Button()
        Me.cmdFolha = New System.Windows.Forms.Button()
        Me.cmdVerbaDestino = New System.Windows.Forms.Button()
        Me.cmdFator = New System.Windows.Forms.Button()
        Me.lblVerbaOrigem = New System.Windows.Forms.Label()
        Me.lblFolhaOrigem = New System.Windows.Forms.Label()
        Me.lblVerbaDestino = New System.Windows.Forms.Label()
        Me.lblFator = New System.Windows.Forms.Label()
        Me.lblLote = New System.Windows.Forms.Label()
        Me.cmdLote = New System.Windows.Forms.Button()
        Me.lblMovT = New System.Windows.Forms.Label()
        Me.ListMovT = New System.Windows.Forms.CheckedListBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.chkTotal = New System.Windows.Forms.CheckBox()
        Me.gbBarra.SuspendLayout
        Me.gbForm.SuspendLayout
        Me.SuspendLayout
        '
        'cmdVerbaOrigem
        '
        Me.cmdVerbaOrigem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVerbaOrigem.Location = New System.Drawing.Point(20, 34)
        Me.cmdVerbaOrigem.Name = "cmdVerbaOrigem"
        Me.cmdVerbaOrigem.Size = New System.Drawing.Size(157, 21)
        Me.cmdVerbaOrigem.TabIndex = 0
        Me.cmdVerbaOrigem.Text = "&Verba de Origem"
        Me.cmdVerbaOrigem.UseVisualStyleBackColor = true
        '
        'cmdFolha
        '
        Me.cmdFolha.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdFolha.Location = New System.Drawing.Point(20, 84)
        Me.cmdFolha.Name = "cmdFolha"
        Me.cmdFolha.Size = New System.Drawing.Size(157, 21)
        Me.cmdFolha.TabIndex = 1
        Me.cmdFolha.Text = "&Folha de Origem"
        Me.cmdFolha.UseVisualStyleBackColor = true
        '
        'cmdVerbaDestino
        '
        Me.cmdVerbaDestino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVerbaDestino.Location = New System.Drawing.Point(20, 134)
        Me.cmdVerbaDestino.Name = "cmdVerbaDestino"
        Me.cmdVerbaDestino.Size = New System.Drawing.Size(157, 21)
        Me.cmdVerbaDestino.TabIndex = 2
        Me.cmdVerbaDestino.Text = "Verba de &Destino"
        Me.cmdVerbaDestino.UseVisualStyleBackColor = true
        '
        'cmdFator
        '
        Me.cmdFator.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdFator.Location = New System.Drawing.Point(20, 184)
        Me.cmdFator.Name = "cmdFator"
        Me.cmdFator.Size = New System.Drawing.Size(157, 21)
        Me.cmdFator.TabIndex = 3
        Me.cmdFator.Text = "&Alterar Fator"
        Me.cmdFator.UseVisualStyleBackColor = true
        '
        'lblVerbaOrigem
        '
        Me.lblVerbaOrigem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerbaOrigem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblVerbaOrigem.Location = New System.Drawing.Point(197, 34)
        Me.lblVerbaOrigem.Name = "lblVerbaOrigem"
        Me.lblVerbaOrigem.Size = New System.Drawing.Size(363, 21)
        Me.lblVerbaOrigem.TabIndex = 4
        Me.lblVerbaOrigem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFolhaOrigem
        '
        Me.lblFolhaOrigem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFolhaOrigem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFolhaOrigem.Location = New System.Drawing.Point(197, 84)
        Me.lblFolhaOrigem.Name = "lblFolhaOrigem"
        Me.lblFolhaOrigem.Size = New System.Drawing.Size(472, 21)
        Me.lblFolhaOrigem.TabIndex = 5
        Me.lblFolhaOrigem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVerbaDestino
        '
        Me.lblVerbaDestino.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerbaDestino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblVerbaDestino.Location = New System.Drawing.Point(197, 134)
        Me.lblVerbaDestino.Name = "lblVerbaDestino"
        Me.lblVerbaDestino.Size = New System.Drawing.Size(363, 21)
        Me.lblVerbaDestino.TabIndex = 6
        Me.lblVerbaDestino.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFator
        '
        Me.lblFator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFator.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblFator.Location = New System.Drawing.Point(197, 184)
        Me.lblFator.Name = "lblFator"
        Me.lblFator.Size = New System.Drawing.Size(74, 21)
        Me.lblFator.TabIndex = 7
        Me.lblFator.Text = "1"
        Me.lblFator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLote
        '
        Me.lblLote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLote.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblLote.Location = New System.Drawing.Point(197, 234)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.Size = New System.Drawing.Size(74, 21)
        Me.lblLote.TabIndex = 15
        Me.lblLote.Text = "90001"
        Me.lblLote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdLote
        '
        Me.cmdLote.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdLote.Location = New System.Drawing.Point(20, 234)
        Me.cmdLote.Name = "cmdLote"
        Me.cmdLote.Size = New System.Drawing.Size(157, 21)
        Me.cmdLote.TabIndex = 14
        Me.cmdLote.Text = "&Número do &Lote"
        Me.cmdLote.UseVisualStyleBackColor = true
        '
        'lblMovT
        '
        Me.lblMovT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblMovT.Location = New System.Drawing.Point(20, 275)
        Me.lblMovT.Name = "lblMovT"
        Me.lblMovT.Size = New System.Drawing.Size(314, 16)
        Me.lblMovT.TabIndex = 16
        Me.lblMovT.Text = "Procedimento quanto a Movimento já existente"
        '
        'ListMovT
        '
        Me.ListMovT.CheckOnClick = true
        Me.ListMovT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ListMovT.FormattingEnabled = true
        Me.ListMovT.Location = New System.Drawing.Point(23, 294)
        Me.ListMovT.Name = "ListMovT"
        Me.ListMovT.Size = New System.Drawing.Size(646, 52)
        Me.ListMovT.TabIndex = 17
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(143, 444)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(723, 56)
        Me.gbBarra.TabIndex = 50
        Me.gbBarra.TabStop = false
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"),System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 45
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = false
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"),System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(364, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = false
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.chkTotal)
        Me.gbForm.Controls.Add(Me.cmdVerbaOrigem)
        Me.gbForm.Controls.Add(Me.cmdFolha)
        Me.gbForm.Controls.Add(Me.ListMovT)
        Me.gbForm.Controls.Add(Me.cmdVerbaDestino)
        Me.gbForm.Controls.Add(Me.lblMovT)
        Me.gbForm.Controls.Add(Me.cmdFator)
        Me.gbForm.Controls.Add(Me.lblLote)
        Me.gbForm.Controls.Add(Me.lblVerbaOrigem)
        Me.gbForm.Controls.Add(Me.cmdLote)
        Me.gbForm.Controls.Add(Me.lblFolhaOrigem)
        Me.gbForm.Controls.Add(Me.lblVerbaDestino)
        Me.gbForm.Controls.Add(Me.lblFator)
        Me.gbForm.Location = New System.Drawing.Point(143, 25)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(723, 381)
        Me.gbForm.TabIndex = 51
        Me.gbForm.TabStop = false
        '
        'chkTotal
        '
        Me.chkTotal.AutoSize = true
        Me.chkTotal.Location = New System.Drawing.Point(591, 34)
        Me.chkTotal.Name = "chkTotal"
        Me.chkTotal.Size = New System.Drawing.Size(103, 17)
        Me.chkTotal.TabIndex = 18
        Me.chkTotal.Text = "Origem um Total"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkTotal.UseVisualStyleBackColor = true
        '
        'FrmMovT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = false
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Name = "FrmMovT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Transferencia de Movimento"
        Me.gbBarra.ResumeLayout(false)
        Me.gbForm.ResumeLayout(false)
        Me.gbForm.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents cmdVerbaOrigem As System.Windows.Forms.Button
    Friend WithEvents cmdFolha As System.Windows.Forms.Button
    Friend WithEvents cmdVerbaDestino As System.Windows.Forms.Button
    Friend WithEvents cmdFator As System.Windows.Forms.Button
    Friend WithEvents lblVerbaOrigem As System.Windows.Forms.Label
    Friend WithEvents lblFolhaOrigem As System.Windows.Forms.Label
    Friend WithEvents lblVerbaDestino As System.Windows.Forms.Label
    Friend WithEvents lblFator As System.Windows.Forms.Label
    Friend WithEvents lblLote As System.Windows.Forms.Label
    Friend WithEvents cmdLote As System.Windows.Forms.Button
    Friend WithEvents lblMovT As System.Windows.Forms.Label
    Friend WithEvents ListMovT As System.Windows.Forms.CheckedListBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents chkTotal As System.Windows.Forms.CheckBox
End Class
