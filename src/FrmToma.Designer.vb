<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmToma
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
        Me.LBLTOMADOR = New System.Windows.Forms.Label()
        Me.ListToma = New System.Windows.Forms.ListBox()
        Me.cmdIncluir = New System.Windows.Forms.Button()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblCNPJ = New System.Windows.Forms.Label()
        Me.txtCNPJ = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmdEndereco = New System.Windows.Forms.Button()
        Me.lblEndereco1 = New System.Windows.Forms.Label()
        Me.lblEndereco2 = New System.Windows.Forms.Label()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gb1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBLTOMADOR
        '
        Me.LBLTOMADOR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLTOMADOR.Location = New System.Drawing.Point(20, 20)
        Me.LBLTOMADOR.Name = "LBLTOMADOR"
        Me.LBLTOMADOR.Size = New System.Drawing.Size(560, 18)
        Me.LBLTOMADOR.TabIndex = 0
        Me.LBLTOMADOR.Text = "Tomadores de Serviço Cadastrados (Enter ou Duplo Clique para Alterar)"
        '
        'ListToma
        '
        Me.ListToma.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListToma.FormattingEnabled = True
        Me.ListToma.Location = New System.Drawing.Point(20, 42)
        Me.ListToma.Name = "ListToma"
        Me.ListToma.Size = New System.Drawing.Size(560, 380)
        Me.ListToma.TabIndex = 1
        Me.ListToma.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cmdIncluir
        '
        Me.cmdIncluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncluir.Location = New System.Drawing.Point(20, 440)
        Me.cmdIncluir.Name = "cmdIncluir"
        Me.cmdIncluir.Size = New System.Drawing.Size(180, 36)
        Me.cmdIncluir.TabIndex = 2
        Me.cmdIncluir.Text = "&Incluir Tomador"
        Me.cmdIncluir.UseVisualStyleBackColor = True
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblCNPJ)
        Me.gb1.Controls.Add(Me.txtCNPJ)
        Me.gb1.Controls.Add(Me.lblNome)
        Me.gb1.Controls.Add(Me.txtNome)
        Me.gb1.Controls.Add(Me.cmdEndereco)
        Me.gb1.Controls.Add(Me.lblEndereco1)
        Me.gb1.Controls.Add(Me.lblEndereco2)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(600, 36)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(380, 230)
        Me.gb1.TabIndex = 3
        Me.gb1.TabStop = False
        Me.gb1.Text = "Tomador de Serviço"
        Me.gb1.Visible = False
        '
        'lblCNPJ
        '
        Me.lblCNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCNPJ.Location = New System.Drawing.Point(15, 30)
        Me.lblCNPJ.Name = "lblCNPJ"
        Me.lblCNPJ.Size = New System.Drawing.Size(120, 18)
        Me.lblCNPJ.TabIndex = 0
        Me.lblCNPJ.Text = "CNPJ / CEI:"
        '
        'txtCNPJ
        '
        Me.txtCNPJ.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ.Location = New System.Drawing.Point(140, 27)
        Me.txtCNPJ.Name = "txtCNPJ"
        Me.txtCNPJ.Size = New System.Drawing.Size(160, 21)
        Me.txtCNPJ.TabIndex = 1
        Me.txtCNPJ.MaxLength = 14
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(15, 65)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(120, 18)
        Me.lblNome.TabIndex = 2
        Me.lblNome.Text = "Nome:"
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(140, 62)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(225, 21)
        Me.txtNome.TabIndex = 3
        Me.txtNome.MaxLength = 40
        '
        'cmdEndereco
        '
        Me.cmdEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEndereco.Location = New System.Drawing.Point(15, 100)
        Me.cmdEndereco.Name = "cmdEndereco"
        Me.cmdEndereco.Size = New System.Drawing.Size(140, 30)
        Me.cmdEndereco.TabIndex = 4
        Me.cmdEndereco.Text = "&Endereço"
        Me.cmdEndereco.UseVisualStyleBackColor = True
        '
        'lblEndereco1
        '
        Me.lblEndereco1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndereco1.Location = New System.Drawing.Point(15, 145)
        Me.lblEndereco1.Name = "lblEndereco1"
        Me.lblEndereco1.Size = New System.Drawing.Size(350, 18)
        Me.lblEndereco1.TabIndex = 5
        Me.lblEndereco1.Text = ""
        '
        'lblEndereco2
        '
        Me.lblEndereco2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndereco2.Location = New System.Drawing.Point(15, 170)
        Me.lblEndereco2.Name = "lblEndereco2"
        Me.lblEndereco2.Size = New System.Drawing.Size(350, 18)
        Me.lblEndereco2.TabIndex = 6
        Me.lblEndereco2.Text = ""
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(600, 440)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(180, 36)
        Me.cmdGravar.TabIndex = 4
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        Me.cmdGravar.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(800, 440)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(180, 36)
        Me.cmdVoltar.TabIndex = 5
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmToma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.cmdIncluir)
        Me.Controls.Add(Me.ListToma)
        Me.Controls.Add(Me.LBLTOMADOR)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmToma"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Cadastro de Tomadores de Serviço"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBLTOMADOR As System.Windows.Forms.Label
    Friend WithEvents ListToma As System.Windows.Forms.ListBox
    Friend WithEvents cmdIncluir As System.Windows.Forms.Button
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCNPJ As System.Windows.Forms.Label
    Friend WithEvents txtCNPJ As System.Windows.Forms.TextBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents cmdEndereco As System.Windows.Forms.Button
    Friend WithEvents lblEndereco1 As System.Windows.Forms.Label
    Friend WithEvents lblEndereco2 As System.Windows.Forms.Label
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
