<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFunDadosFixos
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
        Me.lblNome1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtNomePeq = New System.Windows.Forms.TextBox()
        Me.chk_Estagiario = New System.Windows.Forms.CheckBox()
        Me.txtNomeMae = New System.Windows.Forms.TextBox()
        Me.txtNomePai = New System.Windows.Forms.TextBox()
        Me.txtCPF = New System.Windows.Forms.TextBox()
        Me.txtDataNasc = New System.Windows.Forms.TextBox()
        Me.txtDataAdmissao = New System.Windows.Forms.TextBox()
        Me.ListSexo = New System.Windows.Forms.ListBox()
        Me.ListRaca = New System.Windows.Forms.ListBox()
        Me.ListEstCivil = New System.Windows.Forms.ListBox()
        Me.ListSangue = New System.Windows.Forms.ListBox()
        Me.ListGrauI = New System.Windows.Forms.ListBox()
        Me.ListNacionalidade = New System.Windows.Forms.ListBox()
        Me.ListDeficiente = New System.Windows.Forms.ListBox()
        Me.ListEmprego = New System.Windows.Forms.ListBox()
        Me.gb_MenorAprendiz = New System.Windows.Forms.GroupBox()
        Me.txtCNPJ_Entidade = New System.Windows.Forms.TextBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gb_MenorAprendiz.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNome1
        '
        Me.lblNome1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome1.Location = New System.Drawing.Point(20, 12)
        Me.lblNome1.Name = "lblNome1"
        Me.lblNome1.Size = New System.Drawing.Size(940, 18)
        Me.lblNome1.TabIndex = 0
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(20, 40)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(460, 21)
        Me.txtNome.TabIndex = 1
        '
        'txtNomePeq
        '
        Me.txtNomePeq.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomePeq.Location = New System.Drawing.Point(500, 40)
        Me.txtNomePeq.Name = "txtNomePeq"
        Me.txtNomePeq.Size = New System.Drawing.Size(250, 21)
        Me.txtNomePeq.TabIndex = 2
        '
        'chk_Estagiario
        '
        Me.chk_Estagiario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Estagiario.AutoSize = True
        Me.chk_Estagiario.Location = New System.Drawing.Point(770, 42)
        Me.chk_Estagiario.Name = "chk_Estagiario"
        Me.chk_Estagiario.Size = New System.Drawing.Size(120, 17)
        Me.chk_Estagiario.TabIndex = 3
        Me.chk_Estagiario.Text = "Estagiário"
        '
        'txtNomeMae
        '
        Me.txtNomeMae.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeMae.Location = New System.Drawing.Point(20, 72)
        Me.txtNomeMae.Name = "txtNomeMae"
        Me.txtNomeMae.Size = New System.Drawing.Size(460, 21)
        Me.txtNomeMae.TabIndex = 4
        '
        'txtNomePai
        '
        Me.txtNomePai.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomePai.Location = New System.Drawing.Point(500, 72)
        Me.txtNomePai.Name = "txtNomePai"
        Me.txtNomePai.Size = New System.Drawing.Size(460, 21)
        Me.txtNomePai.TabIndex = 5
        '
        'txtCPF
        '
        Me.txtCPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(20, 104)
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(150, 21)
        Me.txtCPF.TabIndex = 6
        '
        'txtDataNasc
        '
        Me.txtDataNasc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataNasc.Location = New System.Drawing.Point(190, 104)
        Me.txtDataNasc.Name = "txtDataNasc"
        Me.txtDataNasc.Size = New System.Drawing.Size(110, 21)
        Me.txtDataNasc.TabIndex = 7
        '
        'txtDataAdmissao
        '
        Me.txtDataAdmissao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAdmissao.Location = New System.Drawing.Point(320, 104)
        Me.txtDataAdmissao.Name = "txtDataAdmissao"
        Me.txtDataAdmissao.Size = New System.Drawing.Size(110, 21)
        Me.txtDataAdmissao.TabIndex = 8
        '
        'ListSexo
        '
        Me.ListSexo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSexo.Location = New System.Drawing.Point(20, 140)
        Me.ListSexo.Name = "ListSexo"
        Me.ListSexo.Size = New System.Drawing.Size(220, 60)
        Me.ListSexo.TabIndex = 9
        Me.ListSexo.IntegralHeight = False
        '
        'ListRaca
        '
        Me.ListRaca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListRaca.Location = New System.Drawing.Point(250, 140)
        Me.ListRaca.Name = "ListRaca"
        Me.ListRaca.Size = New System.Drawing.Size(220, 60)
        Me.ListRaca.TabIndex = 10
        Me.ListRaca.IntegralHeight = False
        '
        'ListEstCivil
        '
        Me.ListEstCivil.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEstCivil.Location = New System.Drawing.Point(480, 140)
        Me.ListEstCivil.Name = "ListEstCivil"
        Me.ListEstCivil.Size = New System.Drawing.Size(220, 60)
        Me.ListEstCivil.TabIndex = 11
        Me.ListEstCivil.IntegralHeight = False
        '
        'ListSangue
        '
        Me.ListSangue.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSangue.Location = New System.Drawing.Point(710, 140)
        Me.ListSangue.Name = "ListSangue"
        Me.ListSangue.Size = New System.Drawing.Size(250, 60)
        Me.ListSangue.TabIndex = 12
        Me.ListSangue.IntegralHeight = False
        '
        'ListGrauI
        '
        Me.ListGrauI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListGrauI.Location = New System.Drawing.Point(20, 210)
        Me.ListGrauI.Name = "ListGrauI"
        Me.ListGrauI.Size = New System.Drawing.Size(450, 90)
        Me.ListGrauI.TabIndex = 13
        Me.ListGrauI.IntegralHeight = False
        '
        'ListNacionalidade
        '
        Me.ListNacionalidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListNacionalidade.Location = New System.Drawing.Point(480, 210)
        Me.ListNacionalidade.Name = "ListNacionalidade"
        Me.ListNacionalidade.Size = New System.Drawing.Size(480, 90)
        Me.ListNacionalidade.TabIndex = 14
        Me.ListNacionalidade.IntegralHeight = False
        '
        'ListDeficiente
        '
        Me.ListDeficiente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDeficiente.Location = New System.Drawing.Point(20, 310)
        Me.ListDeficiente.Name = "ListDeficiente"
        Me.ListDeficiente.Size = New System.Drawing.Size(450, 90)
        Me.ListDeficiente.TabIndex = 15
        Me.ListDeficiente.IntegralHeight = False
        '
        'ListEmprego
        '
        Me.ListEmprego.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEmprego.Location = New System.Drawing.Point(480, 310)
        Me.ListEmprego.Name = "ListEmprego"
        Me.ListEmprego.Size = New System.Drawing.Size(480, 90)
        Me.ListEmprego.TabIndex = 16
        Me.ListEmprego.IntegralHeight = False
        '
        'gb_MenorAprendiz
        '
        Me.gb_MenorAprendiz.Controls.Add(Me.txtCNPJ_Entidade)
        Me.gb_MenorAprendiz.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_MenorAprendiz.Location = New System.Drawing.Point(20, 410)
        Me.gb_MenorAprendiz.Name = "gb_MenorAprendiz"
        Me.gb_MenorAprendiz.Size = New System.Drawing.Size(450, 60)
        Me.gb_MenorAprendiz.TabIndex = 17
        Me.gb_MenorAprendiz.TabStop = False
        Me.gb_MenorAprendiz.Text = "Menor Aprendiz - CNPJ da Entidade Qualificadora"
        '
        'txtCNPJ_Entidade
        '
        Me.txtCNPJ_Entidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ_Entidade.Location = New System.Drawing.Point(10, 25)
        Me.txtCNPJ_Entidade.Name = "txtCNPJ_Entidade"
        Me.txtCNPJ_Entidade.Size = New System.Drawing.Size(200, 21)
        Me.txtCNPJ_Entidade.TabIndex = 0
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(650, 500)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltarcomTeste.TabIndex = 18
        Me.cmdVoltarcomTeste.Text = "&OK"
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(810, 500)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 19
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmFunDadosFixos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNome1)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtNomePeq)
        Me.Controls.Add(Me.chk_Estagiario)
        Me.Controls.Add(Me.txtNomeMae)
        Me.Controls.Add(Me.txtNomePai)
        Me.Controls.Add(Me.txtCPF)
        Me.Controls.Add(Me.txtDataNasc)
        Me.Controls.Add(Me.txtDataAdmissao)
        Me.Controls.Add(Me.ListSexo)
        Me.Controls.Add(Me.ListRaca)
        Me.Controls.Add(Me.ListEstCivil)
        Me.Controls.Add(Me.ListSangue)
        Me.Controls.Add(Me.ListGrauI)
        Me.Controls.Add(Me.ListNacionalidade)
        Me.Controls.Add(Me.ListDeficiente)
        Me.Controls.Add(Me.ListEmprego)
        Me.Controls.Add(Me.gb_MenorAprendiz)
        Me.Controls.Add(Me.cmdVoltarcomTeste)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmFunDadosFixos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Cadastro do Funcionário - Dados Iniciais"
        Me.gb_MenorAprendiz.ResumeLayout(False)
        Me.gb_MenorAprendiz.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNome1 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtNomePeq As System.Windows.Forms.TextBox
    Friend WithEvents chk_Estagiario As System.Windows.Forms.CheckBox
    Friend WithEvents txtNomeMae As System.Windows.Forms.TextBox
    Friend WithEvents txtNomePai As System.Windows.Forms.TextBox
    Friend WithEvents txtCPF As System.Windows.Forms.TextBox
    Friend WithEvents txtDataNasc As System.Windows.Forms.TextBox
    Friend WithEvents txtDataAdmissao As System.Windows.Forms.TextBox
    Friend WithEvents ListSexo As System.Windows.Forms.ListBox
    Friend WithEvents ListRaca As System.Windows.Forms.ListBox
    Friend WithEvents ListEstCivil As System.Windows.Forms.ListBox
    Friend WithEvents ListSangue As System.Windows.Forms.ListBox
    Friend WithEvents ListGrauI As System.Windows.Forms.ListBox
    Friend WithEvents ListNacionalidade As System.Windows.Forms.ListBox
    Friend WithEvents ListDeficiente As System.Windows.Forms.ListBox
    Friend WithEvents ListEmprego As System.Windows.Forms.ListBox
    Friend WithEvents gb_MenorAprendiz As System.Windows.Forms.GroupBox
    Friend WithEvents txtCNPJ_Entidade As System.Windows.Forms.TextBox
    Friend WithEvents cmdVoltarcomTeste As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
