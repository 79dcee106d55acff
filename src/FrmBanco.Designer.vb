<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBanco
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
        Me.lblNome = New System.Windows.Forms.Label()
        Me.lblBanco1 = New System.Windows.Forms.Label()
        Me.lblBanco2 = New System.Windows.Forms.Label()
        Me.lblMensag = New System.Windows.Forms.Label()
        Me.gb_Agencia = New System.Windows.Forms.GroupBox()
        Me.txtAgencia = New System.Windows.Forms.TextBox()
        Me.txtAgenciaDV = New System.Windows.Forms.TextBox()
        Me.gb_Conta = New System.Windows.Forms.GroupBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtContaDAC = New System.Windows.Forms.TextBox()
        Me.txtContaC2 = New System.Windows.Forms.TextBox()
        Me.lblTipoConta = New System.Windows.Forms.Label()
        Me.ListTipoConta = New System.Windows.Forms.CheckedListBox()
        Me.gb_Convenio = New System.Windows.Forms.GroupBox()
        Me.lblConvenio = New System.Windows.Forms.Label()
        Me.txtConvenio = New System.Windows.Forms.TextBox()
        Me.gb_Caixa = New System.Windows.Forms.GroupBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdPgCaixa = New System.Windows.Forms.Button()
        Me.cmdVoltarConta = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gb_Agencia.SuspendLayout()
        Me.gb_Conta.SuspendLayout()
        Me.gb_Convenio.SuspendLayout()
        Me.gb_Caixa.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(20, 12)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(600, 18)
        Me.lblNome.TabIndex = 0
        '
        'lblBanco1
        '
        Me.lblBanco1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBanco1.Location = New System.Drawing.Point(20, 40)
        Me.lblBanco1.Name = "lblBanco1"
        Me.lblBanco1.Size = New System.Drawing.Size(140, 18)
        Me.lblBanco1.TabIndex = 1
        Me.lblBanco1.Text = "Banco"
        '
        'lblBanco2
        '
        Me.lblBanco2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBanco2.Location = New System.Drawing.Point(165, 40)
        Me.lblBanco2.Name = "lblBanco2"
        Me.lblBanco2.Size = New System.Drawing.Size(455, 18)
        Me.lblBanco2.TabIndex = 2
        '
        'lblMensag
        '
        Me.lblMensag.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensag.Location = New System.Drawing.Point(20, 66)
        Me.lblMensag.Name = "lblMensag"
        Me.lblMensag.Size = New System.Drawing.Size(600, 18)
        Me.lblMensag.TabIndex = 3
        '
        'gb_Agencia
        '
        Me.gb_Agencia.Controls.Add(Me.txtAgencia)
        Me.gb_Agencia.Controls.Add(Me.txtAgenciaDV)
        Me.gb_Agencia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Agencia.Location = New System.Drawing.Point(20, 92)
        Me.gb_Agencia.Name = "gb_Agencia"
        Me.gb_Agencia.Size = New System.Drawing.Size(190, 60)
        Me.gb_Agencia.TabIndex = 4
        Me.gb_Agencia.TabStop = False
        Me.gb_Agencia.Text = "Agência - DV"
        '
        'txtAgencia
        '
        Me.txtAgencia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgencia.Location = New System.Drawing.Point(10, 24)
        Me.txtAgencia.Name = "txtAgencia"
        Me.txtAgencia.Size = New System.Drawing.Size(110, 21)
        Me.txtAgencia.TabIndex = 0
        '
        'txtAgenciaDV
        '
        Me.txtAgenciaDV.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgenciaDV.Location = New System.Drawing.Point(130, 24)
        Me.txtAgenciaDV.Name = "txtAgenciaDV"
        Me.txtAgenciaDV.Size = New System.Drawing.Size(40, 21)
        Me.txtAgenciaDV.TabIndex = 1
        '
        'gb_Conta
        '
        Me.gb_Conta.Controls.Add(Me.txtConta)
        Me.gb_Conta.Controls.Add(Me.txtContaDAC)
        Me.gb_Conta.Controls.Add(Me.txtContaC2)
        Me.gb_Conta.Controls.Add(Me.lblTipoConta)
        Me.gb_Conta.Controls.Add(Me.ListTipoConta)
        Me.gb_Conta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Conta.Location = New System.Drawing.Point(220, 92)
        Me.gb_Conta.Name = "gb_Conta"
        Me.gb_Conta.Size = New System.Drawing.Size(400, 150)
        Me.gb_Conta.TabIndex = 5
        Me.gb_Conta.TabStop = False
        Me.gb_Conta.Text = "Conta - Dígitos"
        '
        'txtConta
        '
        Me.txtConta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConta.Location = New System.Drawing.Point(10, 24)
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Size = New System.Drawing.Size(150, 21)
        Me.txtConta.TabIndex = 0
        '
        'txtContaDAC
        '
        Me.txtContaDAC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaDAC.Location = New System.Drawing.Point(170, 24)
        Me.txtContaDAC.Name = "txtContaDAC"
        Me.txtContaDAC.Size = New System.Drawing.Size(40, 21)
        Me.txtContaDAC.TabIndex = 1
        '
        'txtContaC2
        '
        Me.txtContaC2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaC2.Location = New System.Drawing.Point(220, 24)
        Me.txtContaC2.Name = "txtContaC2"
        Me.txtContaC2.Size = New System.Drawing.Size(40, 21)
        Me.txtContaC2.TabIndex = 2
        '
        'lblTipoConta
        '
        Me.lblTipoConta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoConta.Location = New System.Drawing.Point(10, 56)
        Me.lblTipoConta.Name = "lblTipoConta"
        Me.lblTipoConta.Size = New System.Drawing.Size(200, 18)
        Me.lblTipoConta.TabIndex = 3
        Me.lblTipoConta.Text = "Tipo de Conta"
        '
        'ListTipoConta
        '
        Me.ListTipoConta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTipoConta.Location = New System.Drawing.Point(10, 76)
        Me.ListTipoConta.Name = "ListTipoConta"
        Me.ListTipoConta.Size = New System.Drawing.Size(250, 66)
        Me.ListTipoConta.TabIndex = 4
        Me.ListTipoConta.CheckOnClick = True
        Me.ListTipoConta.IntegralHeight = False
        '
        'gb_Convenio
        '
        Me.gb_Convenio.Controls.Add(Me.lblConvenio)
        Me.gb_Convenio.Controls.Add(Me.txtConvenio)
        Me.gb_Convenio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Convenio.Location = New System.Drawing.Point(20, 250)
        Me.gb_Convenio.Name = "gb_Convenio"
        Me.gb_Convenio.Size = New System.Drawing.Size(400, 60)
        Me.gb_Convenio.TabIndex = 6
        Me.gb_Convenio.TabStop = False
        Me.gb_Convenio.Text = "Número Convenio"
        '
        'lblConvenio
        '
        Me.lblConvenio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConvenio.Location = New System.Drawing.Point(10, 27)
        Me.lblConvenio.Name = "lblConvenio"
        Me.lblConvenio.Size = New System.Drawing.Size(110, 18)
        Me.lblConvenio.TabIndex = 0
        Me.lblConvenio.Text = "Número"
        '
        'txtConvenio
        '
        Me.txtConvenio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConvenio.Location = New System.Drawing.Point(125, 24)
        Me.txtConvenio.Name = "txtConvenio"
        Me.txtConvenio.Size = New System.Drawing.Size(260, 21)
        Me.txtConvenio.TabIndex = 1
        '
        'gb_Caixa
        '
        Me.gb_Caixa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Caixa.Location = New System.Drawing.Point(20, 160)
        Me.gb_Caixa.Name = "gb_Caixa"
        Me.gb_Caixa.Size = New System.Drawing.Size(190, 82)
        Me.gb_Caixa.TabIndex = 7
        Me.gb_Caixa.TabStop = False
        Me.gb_Caixa.Text = "Pagamento no Caixa"
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(20, 330)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(140, 60)
        Me.cmdGravar.TabIndex = 8
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdPgCaixa
        '
        Me.cmdPgCaixa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPgCaixa.Location = New System.Drawing.Point(170, 330)
        Me.cmdPgCaixa.Name = "cmdPgCaixa"
        Me.cmdPgCaixa.Size = New System.Drawing.Size(140, 60)
        Me.cmdPgCaixa.TabIndex = 9
        Me.cmdPgCaixa.Text = "Pagamento no &Caixa"
        Me.cmdPgCaixa.UseVisualStyleBackColor = True
        '
        'cmdVoltarConta
        '
        Me.cmdVoltarConta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarConta.Location = New System.Drawing.Point(320, 330)
        Me.cmdVoltarConta.Name = "cmdVoltarConta"
        Me.cmdVoltarConta.Size = New System.Drawing.Size(140, 60)
        Me.cmdVoltarConta.TabIndex = 10
        Me.cmdVoltarConta.Text = "Pagamento em &Conta Banco"
        Me.cmdVoltarConta.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(470, 330)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 11
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmBanco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 430)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.lblBanco1)
        Me.Controls.Add(Me.lblBanco2)
        Me.Controls.Add(Me.lblMensag)
        Me.Controls.Add(Me.gb_Agencia)
        Me.Controls.Add(Me.gb_Conta)
        Me.Controls.Add(Me.gb_Convenio)
        Me.Controls.Add(Me.gb_Caixa)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdPgCaixa)
        Me.Controls.Add(Me.cmdVoltarConta)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmBanco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Cadastramento da Conta Banco"
        Me.gb_Agencia.ResumeLayout(False)
        Me.gb_Agencia.PerformLayout()
        Me.gb_Conta.ResumeLayout(False)
        Me.gb_Conta.PerformLayout()
        Me.gb_Convenio.ResumeLayout(False)
        Me.gb_Convenio.PerformLayout()
        Me.gb_Caixa.ResumeLayout(False)
        Me.gb_Caixa.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents lblBanco1 As System.Windows.Forms.Label
    Friend WithEvents lblBanco2 As System.Windows.Forms.Label
    Friend WithEvents lblMensag As System.Windows.Forms.Label
    Friend WithEvents gb_Agencia As System.Windows.Forms.GroupBox
    Friend WithEvents txtAgencia As System.Windows.Forms.TextBox
    Friend WithEvents txtAgenciaDV As System.Windows.Forms.TextBox
    Friend WithEvents gb_Conta As System.Windows.Forms.GroupBox
    Friend WithEvents txtConta As System.Windows.Forms.TextBox
    Friend WithEvents txtContaDAC As System.Windows.Forms.TextBox
    Friend WithEvents txtContaC2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTipoConta As System.Windows.Forms.Label
    Friend WithEvents ListTipoConta As System.Windows.Forms.CheckedListBox
    Friend WithEvents gb_Convenio As System.Windows.Forms.GroupBox
    Friend WithEvents lblConvenio As System.Windows.Forms.Label
    Friend WithEvents txtConvenio As System.Windows.Forms.TextBox
    Friend WithEvents gb_Caixa As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdPgCaixa As System.Windows.Forms.Button
    Friend WithEvents cmdVoltarConta As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
