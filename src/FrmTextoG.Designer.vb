Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmTextoG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTextoG))
        Me.TxtTexto1 = New System.Windows.Forms.TextBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdLimpar = New System.Windows.Forms.Button()
        Me.lblConsulta = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TxtTexto1
        '
        Me.TxtTexto1.BackColor = System.Drawing.Color.White
        Me.TxtTexto1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTexto1.ForeColor = System.Drawing.Color.Blue
        Me.TxtTexto1.Location = New System.Drawing.Point(26, 63)
        Me.TxtTexto1.Multiline = True
        Me.TxtTexto1.Name = "TxtTexto1"
        Me.TxtTexto1.Size = New System.Drawing.Size(719, 225)
        Me.TxtTexto1.TabIndex = 0
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVoltar.Location = New System.Drawing.Point(26, 313)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(180, 40)
        Me.cmdVoltar.TabIndex = 46
        Me.cmdVoltar.Text = "&Voltar Texto Pronto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdLimpar
        '
        Me.cmdLimpar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimpar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimpar.Image = Global.Lannelor.My.Resources.Resources.TRASH011
        Me.cmdLimpar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLimpar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLimpar.Location = New System.Drawing.Point(562, 313)
        Me.cmdLimpar.Name = "cmdLimpar"
        Me.cmdLimpar.Size = New System.Drawing.Size(180, 40)
        Me.cmdLimpar.TabIndex = 47
        Me.cmdLimpar.Text = "&Limpar o Texto"
        Me.cmdLimpar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLimpar.UseVisualStyleBackColor = False
        '
        'lblConsulta
        '
        Me.lblConsulta.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsulta.Location = New System.Drawing.Point(23, 43)
        Me.lblConsulta.Name = "lblConsulta"
        Me.lblConsulta.Size = New System.Drawing.Size(722, 17)
        Me.lblConsulta.TabIndex = 48
        Me.lblConsulta.Text = "Descreva abaixo sua dúvida ou seu probema."
        '
        'FrmTextoG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 375)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblConsulta)
        Me.Controls.Add(Me.cmdLimpar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.TxtTexto1)
        Me.Name = "FrmTextoG"
        Me.Text = "Lannelor:  Suporte - Informe sua Dúvida ou Problema."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtTexto1 As TextBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdLimpar As Button
    Friend WithEvents lblConsulta As Label
End Class
