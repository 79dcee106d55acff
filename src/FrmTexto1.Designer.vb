<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTexto1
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
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.ListTexto = New System.Windows.Forms.ListBox()
        Me.lblLinha1 = New System.Windows.Forms.Label()
        Me.lblLinha2 = New System.Windows.Forms.Label()
        Me.txtLinha = New System.Windows.Forms.TextBox()
        Me.chkCentraliza = New System.Windows.Forms.CheckBox()
        Me.cmdIncluir = New System.Windows.Forms.Button()
        Me.cmdAlterar = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdLinhaBranco = New System.Windows.Forms.Button()
        Me.cmdSaida_Modo = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMensagem
        '
        Me.lblMensagem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.Location = New System.Drawing.Point(20, 10)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(760, 18)
        Me.lblMensagem.TabIndex = 0
        Me.lblMensagem.Text = ""
        '
        'ListTexto
        '
        Me.ListTexto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListTexto.FormattingEnabled = True
        Me.ListTexto.Location = New System.Drawing.Point(20, 32)
        Me.ListTexto.Name = "ListTexto"
        Me.ListTexto.Size = New System.Drawing.Size(760, 342)
        Me.ListTexto.TabIndex = 1
        Me.ListTexto.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblLinha1
        '
        Me.lblLinha1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinha1.Location = New System.Drawing.Point(20, 385)
        Me.lblLinha1.Name = "lblLinha1"
        Me.lblLinha1.Size = New System.Drawing.Size(120, 18)
        Me.lblLinha1.TabIndex = 2
        Me.lblLinha1.Text = "Linha:"
        '
        'lblLinha2
        '
        Me.lblLinha2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinha2.Location = New System.Drawing.Point(145, 385)
        Me.lblLinha2.Name = "lblLinha2"
        Me.lblLinha2.Size = New System.Drawing.Size(635, 18)
        Me.lblLinha2.TabIndex = 3
        Me.lblLinha2.Text = ""
        '
        'txtLinha
        '
        Me.txtLinha.BackColor = System.Drawing.Color.Gainsboro
        Me.txtLinha.Location = New System.Drawing.Point(20, 407)
        Me.txtLinha.Name = "txtLinha"
        Me.txtLinha.Size = New System.Drawing.Size(760, 21)
        Me.txtLinha.TabIndex = 4
        Me.txtLinha.MaxLength = 200
        Me.txtLinha.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'chkCentraliza
        '
        Me.chkCentraliza.AutoSize = True
        Me.chkCentraliza.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCentraliza.Location = New System.Drawing.Point(20, 437)
        Me.chkCentraliza.Name = "chkCentraliza"
        Me.chkCentraliza.Size = New System.Drawing.Size(160, 17)
        Me.chkCentraliza.TabIndex = 5
        Me.chkCentraliza.Text = "&Centralizar a Linha"
        Me.chkCentraliza.UseVisualStyleBackColor = True
        '
        'cmdIncluir
        '
        Me.cmdIncluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncluir.Location = New System.Drawing.Point(20, 470)
        Me.cmdIncluir.Name = "cmdIncluir"
        Me.cmdIncluir.Size = New System.Drawing.Size(140, 34)
        Me.cmdIncluir.TabIndex = 6
        Me.cmdIncluir.Text = "&Incluir Linha"
        Me.cmdIncluir.UseVisualStyleBackColor = True
        '
        'cmdAlterar
        '
        Me.cmdAlterar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlterar.Location = New System.Drawing.Point(170, 470)
        Me.cmdAlterar.Name = "cmdAlterar"
        Me.cmdAlterar.Size = New System.Drawing.Size(140, 34)
        Me.cmdAlterar.TabIndex = 7
        Me.cmdAlterar.Text = "&Alterar Linha"
        Me.cmdAlterar.UseVisualStyleBackColor = True
        '
        'cmdExcluir
        '
        Me.cmdExcluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcluir.Location = New System.Drawing.Point(320, 470)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.Size = New System.Drawing.Size(140, 34)
        Me.cmdExcluir.TabIndex = 8
        Me.cmdExcluir.Text = "&Excluir Linha"
        Me.cmdExcluir.UseVisualStyleBackColor = True
        '
        'cmdLinhaBranco
        '
        Me.cmdLinhaBranco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLinhaBranco.Location = New System.Drawing.Point(470, 470)
        Me.cmdLinhaBranco.Name = "cmdLinhaBranco"
        Me.cmdLinhaBranco.Size = New System.Drawing.Size(150, 34)
        Me.cmdLinhaBranco.TabIndex = 9
        Me.cmdLinhaBranco.Text = "Linha em &Branco"
        Me.cmdLinhaBranco.UseVisualStyleBackColor = True
        Me.cmdLinhaBranco.Visible = False
        '
        'cmdSaida_Modo
        '
        Me.cmdSaida_Modo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida_Modo.Location = New System.Drawing.Point(170, 512)
        Me.cmdSaida_Modo.Name = "cmdSaida_Modo"
        Me.cmdSaida_Modo.Size = New System.Drawing.Size(290, 34)
        Me.cmdSaida_Modo.TabIndex = 10
        Me.cmdSaida_Modo.Text = "&Sair do Modo Alteração"
        Me.cmdSaida_Modo.UseVisualStyleBackColor = True
        Me.cmdSaida_Modo.Visible = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(630, 470)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 34)
        Me.cmdGravar.TabIndex = 11
        Me.cmdGravar.Text = "&Gravar Texto"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(630, 512)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 34)
        Me.cmdVoltar.TabIndex = 12
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmTexto1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdSaida_Modo)
        Me.Controls.Add(Me.cmdLinhaBranco)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdAlterar)
        Me.Controls.Add(Me.cmdIncluir)
        Me.Controls.Add(Me.chkCentraliza)
        Me.Controls.Add(Me.txtLinha)
        Me.Controls.Add(Me.lblLinha2)
        Me.Controls.Add(Me.lblLinha1)
        Me.Controls.Add(Me.ListTexto)
        Me.Controls.Add(Me.lblMensagem)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTexto1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Textos e Contratos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Friend WithEvents ListTexto As System.Windows.Forms.ListBox
    Friend WithEvents lblLinha1 As System.Windows.Forms.Label
    Friend WithEvents lblLinha2 As System.Windows.Forms.Label
    Friend WithEvents txtLinha As System.Windows.Forms.TextBox
    Friend WithEvents chkCentraliza As System.Windows.Forms.CheckBox
    Friend WithEvents cmdIncluir As System.Windows.Forms.Button
    Friend WithEvents cmdAlterar As System.Windows.Forms.Button
    Friend WithEvents cmdExcluir As System.Windows.Forms.Button
    Friend WithEvents cmdLinhaBranco As System.Windows.Forms.Button
    Friend WithEvents cmdSaida_Modo As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
