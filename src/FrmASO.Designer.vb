''' <summary>
''' ASO (2-A-1): the examination of the employee chosen in FrmFun1: date, type, procedure, result
''' and the doctor.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmASO
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFuncionario = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.txtTipo = New System.Windows.Forms.TextBox()
        Me.lblProcedimento = New System.Windows.Forms.Label()
        Me.txtProcedimento = New System.Windows.Forms.TextBox()
        Me.lblResultado = New System.Windows.Forms.Label()
        Me.txtResultado = New System.Windows.Forms.TextBox()
        Me.lblMedico = New System.Windows.Forms.Label()
        Me.txtMedico = New System.Windows.Forms.TextBox()
        Me.lblCRM = New System.Windows.Forms.Label()
        Me.txtCRM = New System.Windows.Forms.TextBox()
        Me.txtUF = New System.Windows.Forms.TextBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFuncionario
        '
        Me.lblFuncionario.Location = New System.Drawing.Point(20, 15)
        Me.lblFuncionario.Name = "lblFuncionario"
        Me.lblFuncionario.Size = New System.Drawing.Size(520, 18)
        Me.lblFuncionario.TabIndex = 0
        Me.lblFuncionario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblData
        '
        Me.lblData.Location = New System.Drawing.Point(20, 45)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(230, 18)
        Me.lblData.TabIndex = 1
        Me.lblData.Text = "Data do Exame (DDMMAAAA):"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(260, 42)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(110, 21)
        Me.txtData.TabIndex = 2
        Me.txtData.BackColor = System.Drawing.Color.Gainsboro
        '
        'lblTipo
        '
        Me.lblTipo.Location = New System.Drawing.Point(20, 75)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(230, 18)
        Me.lblTipo.TabIndex = 3
        Me.lblTipo.Text = "Tipo (0 Admissional, 1 Periódico, 2 Retorno, 3 Mudança, 4 Monitoração, 9 Demissional):"
        '
        'txtTipo
        '
        Me.txtTipo.Location = New System.Drawing.Point(260, 72)
        Me.txtTipo.Name = "txtTipo"
        Me.txtTipo.Size = New System.Drawing.Size(40, 21)
        Me.txtTipo.TabIndex = 4
        Me.txtTipo.BackColor = System.Drawing.Color.Gainsboro
        '
        'lblProcedimento
        '
        Me.lblProcedimento.Location = New System.Drawing.Point(20, 105)
        Me.lblProcedimento.Name = "lblProcedimento"
        Me.lblProcedimento.Size = New System.Drawing.Size(230, 18)
        Me.lblProcedimento.TabIndex = 5
        Me.lblProcedimento.Text = "Procedimento (Tabela 27):"
        '
        'txtProcedimento
        '
        Me.txtProcedimento.Location = New System.Drawing.Point(260, 102)
        Me.txtProcedimento.Name = "txtProcedimento"
        Me.txtProcedimento.Size = New System.Drawing.Size(80, 21)
        Me.txtProcedimento.TabIndex = 6
        Me.txtProcedimento.BackColor = System.Drawing.Color.Gainsboro
        '
        'lblResultado
        '
        Me.lblResultado.Location = New System.Drawing.Point(20, 135)
        Me.lblResultado.Name = "lblResultado"
        Me.lblResultado.Size = New System.Drawing.Size(230, 18)
        Me.lblResultado.TabIndex = 7
        Me.lblResultado.Text = "Resultado (1 Apto, 2 Inapto):"
        '
        'txtResultado
        '
        Me.txtResultado.Location = New System.Drawing.Point(260, 132)
        Me.txtResultado.Name = "txtResultado"
        Me.txtResultado.Size = New System.Drawing.Size(40, 21)
        Me.txtResultado.TabIndex = 8
        Me.txtResultado.BackColor = System.Drawing.Color.Gainsboro
        '
        'lblMedico
        '
        Me.lblMedico.Location = New System.Drawing.Point(20, 165)
        Me.lblMedico.Name = "lblMedico"
        Me.lblMedico.Size = New System.Drawing.Size(230, 18)
        Me.lblMedico.TabIndex = 9
        Me.lblMedico.Text = "Médico:"
        '
        'txtMedico
        '
        Me.txtMedico.Location = New System.Drawing.Point(260, 162)
        Me.txtMedico.Name = "txtMedico"
        Me.txtMedico.Size = New System.Drawing.Size(280, 21)
        Me.txtMedico.TabIndex = 10
        Me.txtMedico.BackColor = System.Drawing.Color.Gainsboro
        '
        'lblCRM
        '
        Me.lblCRM.Location = New System.Drawing.Point(20, 195)
        Me.lblCRM.Name = "lblCRM"
        Me.lblCRM.Size = New System.Drawing.Size(230, 18)
        Me.lblCRM.TabIndex = 11
        Me.lblCRM.Text = "CRM / UF:"
        '
        'txtCRM
        '
        Me.txtCRM.Location = New System.Drawing.Point(260, 192)
        Me.txtCRM.Name = "txtCRM"
        Me.txtCRM.Size = New System.Drawing.Size(100, 21)
        Me.txtCRM.TabIndex = 12
        Me.txtCRM.BackColor = System.Drawing.Color.Gainsboro
        '
        'txtUF
        '
        Me.txtUF.Location = New System.Drawing.Point(370, 192)
        Me.txtUF.Name = "txtUF"
        Me.txtUF.Size = New System.Drawing.Size(40, 21)
        Me.txtUF.TabIndex = 13
        Me.txtUF.BackColor = System.Drawing.Color.Gainsboro
        '
        'cmdGravar
        '
        Me.cmdGravar.Location = New System.Drawing.Point(280, 230)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 36)
        Me.cmdGravar.TabIndex = 14
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Location = New System.Drawing.Point(420, 230)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 36)
        Me.cmdVoltar.TabIndex = 15
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmASO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.txtUF)
        Me.Controls.Add(Me.txtCRM)
        Me.Controls.Add(Me.lblCRM)
        Me.Controls.Add(Me.txtMedico)
        Me.Controls.Add(Me.lblMedico)
        Me.Controls.Add(Me.txtResultado)
        Me.Controls.Add(Me.lblResultado)
        Me.Controls.Add(Me.txtProcedimento)
        Me.Controls.Add(Me.lblProcedimento)
        Me.Controls.Add(Me.txtTipo)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.lblFuncionario)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmASO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  ASO - Atestado de Saúde Ocupacional"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFuncionario As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents txtTipo As System.Windows.Forms.TextBox
    Friend WithEvents lblProcedimento As System.Windows.Forms.Label
    Friend WithEvents txtProcedimento As System.Windows.Forms.TextBox
    Friend WithEvents lblResultado As System.Windows.Forms.Label
    Friend WithEvents txtResultado As System.Windows.Forms.TextBox
    Friend WithEvents lblMedico As System.Windows.Forms.Label
    Friend WithEvents txtMedico As System.Windows.Forms.TextBox
    Friend WithEvents lblCRM As System.Windows.Forms.Label
    Friend WithEvents txtCRM As System.Windows.Forms.TextBox
    Friend WithEvents txtUF As System.Windows.Forms.TextBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
