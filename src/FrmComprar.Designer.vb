<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmComprar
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
        Me.lblNumeroCliente = New System.Windows.Forms.Label()
        Me.lblAtual_DataFinal = New System.Windows.Forms.Label()
        Me.lblAtual_Empresas = New System.Windows.Forms.Label()
        Me.lblAtual_Funcionarios = New System.Windows.Forms.Label()
        Me.lblCredito = New System.Windows.Forms.Label()
        Me.gbSimulacoes = New System.Windows.Forms.GroupBox()
        Me.txtEmpresas = New System.Windows.Forms.TextBox()
        Me.txtFuncionarios = New System.Windows.Forms.TextBox()
        Me.chkPgMes = New System.Windows.Forms.CheckBox()
        Me.chkPgTrimestre = New System.Windows.Forms.CheckBox()
        Me.chkPgSemestre = New System.Windows.Forms.CheckBox()
        Me.chkPgAno = New System.Windows.Forms.CheckBox()
        Me.chkProrrogar = New System.Windows.Forms.CheckBox()
        Me.chkCopia = New System.Windows.Forms.CheckBox()
        Me.lblValor2 = New System.Windows.Forms.Label()
        Me.lblDataLimite2 = New System.Windows.Forms.Label()
        Me.lblValorCredito1 = New System.Windows.Forms.Label()
        Me.lblValorCredito2 = New System.Windows.Forms.Label()
        Me.lblValorFinal2 = New System.Windows.Forms.Label()
        Me.lblemail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.cmdCodigoCompra = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbSimulacoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNumeroCliente
        '
        Me.lblNumeroCliente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroCliente.Location = New System.Drawing.Point(20, 12)
        Me.lblNumeroCliente.Name = "lblNumeroCliente"
        Me.lblNumeroCliente.Size = New System.Drawing.Size(740, 18)
        Me.lblNumeroCliente.TabIndex = 0
        '
        'lblAtual_DataFinal
        '
        Me.lblAtual_DataFinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtual_DataFinal.Location = New System.Drawing.Point(20, 36)
        Me.lblAtual_DataFinal.Name = "lblAtual_DataFinal"
        Me.lblAtual_DataFinal.Size = New System.Drawing.Size(740, 18)
        Me.lblAtual_DataFinal.TabIndex = 1
        '
        'lblAtual_Empresas
        '
        Me.lblAtual_Empresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtual_Empresas.Location = New System.Drawing.Point(20, 60)
        Me.lblAtual_Empresas.Name = "lblAtual_Empresas"
        Me.lblAtual_Empresas.Size = New System.Drawing.Size(740, 18)
        Me.lblAtual_Empresas.TabIndex = 2
        '
        'lblAtual_Funcionarios
        '
        Me.lblAtual_Funcionarios.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtual_Funcionarios.Location = New System.Drawing.Point(20, 84)
        Me.lblAtual_Funcionarios.Name = "lblAtual_Funcionarios"
        Me.lblAtual_Funcionarios.Size = New System.Drawing.Size(740, 18)
        Me.lblAtual_Funcionarios.TabIndex = 3
        '
        'lblCredito
        '
        Me.lblCredito.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCredito.Location = New System.Drawing.Point(20, 108)
        Me.lblCredito.Name = "lblCredito"
        Me.lblCredito.Size = New System.Drawing.Size(740, 18)
        Me.lblCredito.TabIndex = 4
        '
        'gbSimulacoes
        '
        Me.gbSimulacoes.Controls.Add(Me.txtEmpresas)
        Me.gbSimulacoes.Controls.Add(Me.txtFuncionarios)
        Me.gbSimulacoes.Controls.Add(Me.chkPgMes)
        Me.gbSimulacoes.Controls.Add(Me.chkPgTrimestre)
        Me.gbSimulacoes.Controls.Add(Me.chkPgSemestre)
        Me.gbSimulacoes.Controls.Add(Me.chkPgAno)
        Me.gbSimulacoes.Controls.Add(Me.chkProrrogar)
        Me.gbSimulacoes.Controls.Add(Me.chkCopia)
        Me.gbSimulacoes.Controls.Add(Me.lblValor2)
        Me.gbSimulacoes.Controls.Add(Me.lblDataLimite2)
        Me.gbSimulacoes.Controls.Add(Me.lblValorCredito1)
        Me.gbSimulacoes.Controls.Add(Me.lblValorCredito2)
        Me.gbSimulacoes.Controls.Add(Me.lblValorFinal2)
        Me.gbSimulacoes.Controls.Add(Me.lblemail)
        Me.gbSimulacoes.Controls.Add(Me.txtEmail)
        Me.gbSimulacoes.Controls.Add(Me.cmdCodigoCompra)
        Me.gbSimulacoes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSimulacoes.Location = New System.Drawing.Point(20, 132)
        Me.gbSimulacoes.Name = "gbSimulacoes"
        Me.gbSimulacoes.Size = New System.Drawing.Size(740, 270)
        Me.gbSimulacoes.TabIndex = 5
        Me.gbSimulacoes.TabStop = False
        Me.gbSimulacoes.Text = "Simulações"
        '
        'txtEmpresas
        '
        Me.txtEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresas.Location = New System.Drawing.Point(10, 26)
        Me.txtEmpresas.Name = "txtEmpresas"
        Me.txtEmpresas.Size = New System.Drawing.Size(80, 21)
        Me.txtEmpresas.TabIndex = 0
        '
        'txtFuncionarios
        '
        Me.txtFuncionarios.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFuncionarios.Location = New System.Drawing.Point(100, 26)
        Me.txtFuncionarios.Name = "txtFuncionarios"
        Me.txtFuncionarios.Size = New System.Drawing.Size(80, 21)
        Me.txtFuncionarios.TabIndex = 1
        '
        'chkPgMes
        '
        Me.chkPgMes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPgMes.AutoSize = True
        Me.chkPgMes.Location = New System.Drawing.Point(10, 60)
        Me.chkPgMes.Name = "chkPgMes"
        Me.chkPgMes.Size = New System.Drawing.Size(100, 17)
        Me.chkPgMes.TabIndex = 2
        Me.chkPgMes.Text = "Mensal"
        '
        'chkPgTrimestre
        '
        Me.chkPgTrimestre.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPgTrimestre.AutoSize = True
        Me.chkPgTrimestre.Location = New System.Drawing.Point(120, 60)
        Me.chkPgTrimestre.Name = "chkPgTrimestre"
        Me.chkPgTrimestre.Size = New System.Drawing.Size(110, 17)
        Me.chkPgTrimestre.TabIndex = 3
        Me.chkPgTrimestre.Text = "Trimestral"
        '
        'chkPgSemestre
        '
        Me.chkPgSemestre.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPgSemestre.AutoSize = True
        Me.chkPgSemestre.Location = New System.Drawing.Point(240, 60)
        Me.chkPgSemestre.Name = "chkPgSemestre"
        Me.chkPgSemestre.Size = New System.Drawing.Size(110, 17)
        Me.chkPgSemestre.TabIndex = 4
        Me.chkPgSemestre.Text = "Semestral"
        '
        'chkPgAno
        '
        Me.chkPgAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPgAno.AutoSize = True
        Me.chkPgAno.Location = New System.Drawing.Point(360, 60)
        Me.chkPgAno.Name = "chkPgAno"
        Me.chkPgAno.Size = New System.Drawing.Size(100, 17)
        Me.chkPgAno.TabIndex = 5
        Me.chkPgAno.Text = "Anual"
        '
        'chkProrrogar
        '
        Me.chkProrrogar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProrrogar.AutoSize = True
        Me.chkProrrogar.Location = New System.Drawing.Point(10, 90)
        Me.chkProrrogar.Name = "chkProrrogar"
        Me.chkProrrogar.Size = New System.Drawing.Size(300, 17)
        Me.chkProrrogar.TabIndex = 6
        Me.chkProrrogar.Text = "Prorrogar a partir da Data Final atual"
        '
        'chkCopia
        '
        Me.chkCopia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCopia.AutoSize = True
        Me.chkCopia.Location = New System.Drawing.Point(320, 90)
        Me.chkCopia.Name = "chkCopia"
        Me.chkCopia.Size = New System.Drawing.Size(300, 17)
        Me.chkCopia.TabIndex = 7
        Me.chkCopia.Text = "Cópia do Lannelor para Nuvem"
        '
        'lblValor2
        '
        Me.lblValor2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor2.Location = New System.Drawing.Point(10, 124)
        Me.lblValor2.Name = "lblValor2"
        Me.lblValor2.Size = New System.Drawing.Size(200, 18)
        Me.lblValor2.TabIndex = 8
        '
        'lblDataLimite2
        '
        Me.lblDataLimite2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataLimite2.Location = New System.Drawing.Point(220, 124)
        Me.lblDataLimite2.Name = "lblDataLimite2"
        Me.lblDataLimite2.Size = New System.Drawing.Size(200, 18)
        Me.lblDataLimite2.TabIndex = 9
        '
        'lblValorCredito1
        '
        Me.lblValorCredito1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorCredito1.Location = New System.Drawing.Point(10, 154)
        Me.lblValorCredito1.Name = "lblValorCredito1"
        Me.lblValorCredito1.Size = New System.Drawing.Size(200, 18)
        Me.lblValorCredito1.TabIndex = 10
        Me.lblValorCredito1.Text = "Crédito a abater"
        '
        'lblValorCredito2
        '
        Me.lblValorCredito2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorCredito2.Location = New System.Drawing.Point(220, 154)
        Me.lblValorCredito2.Name = "lblValorCredito2"
        Me.lblValorCredito2.Size = New System.Drawing.Size(200, 18)
        Me.lblValorCredito2.TabIndex = 11
        '
        'lblValorFinal2
        '
        Me.lblValorFinal2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorFinal2.Location = New System.Drawing.Point(220, 184)
        Me.lblValorFinal2.Name = "lblValorFinal2"
        Me.lblValorFinal2.Size = New System.Drawing.Size(200, 18)
        Me.lblValorFinal2.TabIndex = 12
        '
        'lblemail
        '
        Me.lblemail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemail.Location = New System.Drawing.Point(10, 218)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(60, 18)
        Me.lblemail.TabIndex = 13
        Me.lblemail.Text = "e-mail"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(80, 216)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(340, 21)
        Me.txtEmail.TabIndex = 14
        '
        'cmdCodigoCompra
        '
        Me.cmdCodigoCompra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCodigoCompra.Location = New System.Drawing.Point(440, 200)
        Me.cmdCodigoCompra.Name = "cmdCodigoCompra"
        Me.cmdCodigoCompra.Size = New System.Drawing.Size(290, 60)
        Me.cmdCodigoCompra.TabIndex = 15
        Me.cmdCodigoCompra.Text = "Gerar &Código de Compra"
        Me.cmdCodigoCompra.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(20, 414)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(740, 18)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.Text = "https://pagseguro.uol.com.br"
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(610, 470)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 7
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmComprar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNumeroCliente)
        Me.Controls.Add(Me.lblAtual_DataFinal)
        Me.Controls.Add(Me.lblAtual_Empresas)
        Me.Controls.Add(Me.lblAtual_Funcionarios)
        Me.Controls.Add(Me.lblCredito)
        Me.Controls.Add(Me.gbSimulacoes)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmComprar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Simular e Contratar a Licença"
        Me.gbSimulacoes.ResumeLayout(False)
        Me.gbSimulacoes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNumeroCliente As System.Windows.Forms.Label
    Friend WithEvents lblAtual_DataFinal As System.Windows.Forms.Label
    Friend WithEvents lblAtual_Empresas As System.Windows.Forms.Label
    Friend WithEvents lblAtual_Funcionarios As System.Windows.Forms.Label
    Friend WithEvents lblCredito As System.Windows.Forms.Label
    Friend WithEvents gbSimulacoes As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmpresas As System.Windows.Forms.TextBox
    Friend WithEvents txtFuncionarios As System.Windows.Forms.TextBox
    Friend WithEvents chkPgMes As System.Windows.Forms.CheckBox
    Friend WithEvents chkPgTrimestre As System.Windows.Forms.CheckBox
    Friend WithEvents chkPgSemestre As System.Windows.Forms.CheckBox
    Friend WithEvents chkPgAno As System.Windows.Forms.CheckBox
    Friend WithEvents chkProrrogar As System.Windows.Forms.CheckBox
    Friend WithEvents chkCopia As System.Windows.Forms.CheckBox
    Friend WithEvents lblValor2 As System.Windows.Forms.Label
    Friend WithEvents lblDataLimite2 As System.Windows.Forms.Label
    Friend WithEvents lblValorCredito1 As System.Windows.Forms.Label
    Friend WithEvents lblValorCredito2 As System.Windows.Forms.Label
    Friend WithEvents lblValorFinal2 As System.Windows.Forms.Label
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents cmdCodigoCompra As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
