<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmp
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
        Me.gbInclusao = New System.Windows.Forms.GroupBox()
        Me.lblNumeroEmp = New System.Windows.Forms.Label()
        Me.chkFiliais = New System.Windows.Forms.CheckBox()
        Me.chkCC = New System.Windows.Forms.CheckBox()
        Me.chkLT = New System.Windows.Forms.CheckBox()
        Me.chkTomador = New System.Windows.Forms.CheckBox()
        Me.GB_DadosIniciais = New System.Windows.Forms.GroupBox()
        Me.ListDadosI = New System.Windows.Forms.ListBox()
        Me.GB_Endereco = New System.Windows.Forms.GroupBox()
        Me.ListEndereco = New System.Windows.Forms.ListBox()
        Me.gb_ESocial = New System.Windows.Forms.GroupBox()
        Me.ListESocial = New System.Windows.Forms.ListBox()
        Me.gb_Responsavel = New System.Windows.Forms.GroupBox()
        Me.ListResp = New System.Windows.Forms.ListBox()
        Me.gb_INSS = New System.Windows.Forms.GroupBox()
        Me.ListINSS = New System.Windows.Forms.ListBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_Empresas_DadosIniciais = New System.Windows.Forms.MenuItem()
        Me.Menu_Empresas_Endereco = New System.Windows.Forms.MenuItem()
        Me.Menu_Empresas_ESocial = New System.Windows.Forms.MenuItem()
        Me.Menu_Empresas_Responsavel = New System.Windows.Forms.MenuItem()
        Me.Menu_Empresas_INSS = New System.Windows.Forms.MenuItem()
        Me.Menu_Empresas_INFO = New System.Windows.Forms.MenuItem()
        Me.gbInclusao.SuspendLayout()
        Me.GB_DadosIniciais.SuspendLayout()
        Me.GB_Endereco.SuspendLayout()
        Me.gb_ESocial.SuspendLayout()
        Me.gb_Responsavel.SuspendLayout()
        Me.gb_INSS.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbInclusao
        '
        Me.gbInclusao.Controls.Add(Me.lblNumeroEmp)
        Me.gbInclusao.Controls.Add(Me.chkFiliais)
        Me.gbInclusao.Controls.Add(Me.chkCC)
        Me.gbInclusao.Controls.Add(Me.chkLT)
        Me.gbInclusao.Controls.Add(Me.chkTomador)
        Me.gbInclusao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInclusao.Location = New System.Drawing.Point(20, 12)
        Me.gbInclusao.Name = "gbInclusao"
        Me.gbInclusao.Size = New System.Drawing.Size(960, 80)
        Me.gbInclusao.TabIndex = 0
        Me.gbInclusao.TabStop = False
        Me.gbInclusao.Text = "Esta Empresa:"
        '
        'lblNumeroEmp
        '
        Me.lblNumeroEmp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroEmp.Location = New System.Drawing.Point(10, 22)
        Me.lblNumeroEmp.Name = "lblNumeroEmp"
        Me.lblNumeroEmp.Size = New System.Drawing.Size(420, 18)
        Me.lblNumeroEmp.TabIndex = 0
        '
        'chkFiliais
        '
        Me.chkFiliais.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFiliais.AutoSize = True
        Me.chkFiliais.Location = New System.Drawing.Point(10, 50)
        Me.chkFiliais.Name = "chkFiliais"
        Me.chkFiliais.Size = New System.Drawing.Size(140, 17)
        Me.chkFiliais.TabIndex = 1
        Me.chkFiliais.Text = "Tem Filiais"
        '
        'chkCC
        '
        Me.chkCC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCC.AutoSize = True
        Me.chkCC.Location = New System.Drawing.Point(170, 50)
        Me.chkCC.Name = "chkCC"
        Me.chkCC.Size = New System.Drawing.Size(170, 17)
        Me.chkCC.TabIndex = 2
        Me.chkCC.Text = "Tem Centros de Custo"
        '
        'chkLT
        '
        Me.chkLT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLT.AutoSize = True
        Me.chkLT.Location = New System.Drawing.Point(360, 50)
        Me.chkLT.Name = "chkLT"
        Me.chkLT.Size = New System.Drawing.Size(190, 17)
        Me.chkLT.TabIndex = 3
        Me.chkLT.Text = "Tem Locais de Trabalho"
        '
        'chkTomador
        '
        Me.chkTomador.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTomador.AutoSize = True
        Me.chkTomador.Location = New System.Drawing.Point(570, 50)
        Me.chkTomador.Name = "chkTomador"
        Me.chkTomador.Size = New System.Drawing.Size(200, 17)
        Me.chkTomador.TabIndex = 4
        Me.chkTomador.Text = "Tem Tomadores de Serviço"
        '
        'GB_DadosIniciais
        '
        Me.GB_DadosIniciais.Controls.Add(Me.ListDadosI)
        Me.GB_DadosIniciais.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_DadosIniciais.Location = New System.Drawing.Point(20, 100)
        Me.GB_DadosIniciais.Name = "GB_DadosIniciais"
        Me.GB_DadosIniciais.Size = New System.Drawing.Size(475, 130)
        Me.GB_DadosIniciais.TabIndex = 1
        Me.GB_DadosIniciais.TabStop = False
        Me.GB_DadosIniciais.Text = "Dados Iniciais"
        '
        'ListDadosI
        '
        Me.ListDadosI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDadosI.Location = New System.Drawing.Point(8, 20)
        Me.ListDadosI.Name = "ListDadosI"
        Me.ListDadosI.Size = New System.Drawing.Size(459, 102)
        Me.ListDadosI.TabIndex = 0
        Me.ListDadosI.IntegralHeight = False
        '
        'GB_Endereco
        '
        Me.GB_Endereco.Controls.Add(Me.ListEndereco)
        Me.GB_Endereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Endereco.Location = New System.Drawing.Point(505, 100)
        Me.GB_Endereco.Name = "GB_Endereco"
        Me.GB_Endereco.Size = New System.Drawing.Size(475, 130)
        Me.GB_Endereco.TabIndex = 2
        Me.GB_Endereco.TabStop = False
        Me.GB_Endereco.Text = "Endereço"
        '
        'ListEndereco
        '
        Me.ListEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEndereco.Location = New System.Drawing.Point(8, 20)
        Me.ListEndereco.Name = "ListEndereco"
        Me.ListEndereco.Size = New System.Drawing.Size(459, 102)
        Me.ListEndereco.TabIndex = 0
        Me.ListEndereco.IntegralHeight = False
        '
        'gb_ESocial
        '
        Me.gb_ESocial.Controls.Add(Me.ListESocial)
        Me.gb_ESocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_ESocial.Location = New System.Drawing.Point(20, 236)
        Me.gb_ESocial.Name = "gb_ESocial"
        Me.gb_ESocial.Size = New System.Drawing.Size(475, 130)
        Me.gb_ESocial.TabIndex = 3
        Me.gb_ESocial.TabStop = False
        Me.gb_ESocial.Text = "e-Social"
        '
        'ListESocial
        '
        Me.ListESocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListESocial.Location = New System.Drawing.Point(8, 20)
        Me.ListESocial.Name = "ListESocial"
        Me.ListESocial.Size = New System.Drawing.Size(459, 102)
        Me.ListESocial.TabIndex = 0
        Me.ListESocial.IntegralHeight = False
        '
        'gb_Responsavel
        '
        Me.gb_Responsavel.Controls.Add(Me.ListResp)
        Me.gb_Responsavel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Responsavel.Location = New System.Drawing.Point(505, 236)
        Me.gb_Responsavel.Name = "gb_Responsavel"
        Me.gb_Responsavel.Size = New System.Drawing.Size(475, 130)
        Me.gb_Responsavel.TabIndex = 4
        Me.gb_Responsavel.TabStop = False
        Me.gb_Responsavel.Text = "Responsáveis"
        '
        'ListResp
        '
        Me.ListResp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListResp.Location = New System.Drawing.Point(8, 20)
        Me.ListResp.Name = "ListResp"
        Me.ListResp.Size = New System.Drawing.Size(459, 102)
        Me.ListResp.TabIndex = 0
        Me.ListResp.IntegralHeight = False
        '
        'gb_INSS
        '
        Me.gb_INSS.Controls.Add(Me.ListINSS)
        Me.gb_INSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_INSS.Location = New System.Drawing.Point(20, 372)
        Me.gb_INSS.Name = "gb_INSS"
        Me.gb_INSS.Size = New System.Drawing.Size(960, 110)
        Me.gb_INSS.TabIndex = 5
        Me.gb_INSS.TabStop = False
        Me.gb_INSS.Text = "INSS"
        '
        'ListINSS
        '
        Me.ListINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListINSS.Location = New System.Drawing.Point(8, 20)
        Me.ListINSS.Name = "ListINSS"
        Me.ListINSS.Size = New System.Drawing.Size(944, 82)
        Me.ListINSS.TabIndex = 0
        Me.ListINSS.IntegralHeight = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(20, 500)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 6
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(670, 500)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 7
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'cmdSaida
        '
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.Location = New System.Drawing.Point(830, 500)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(150, 60)
        Me.cmdSaida.TabIndex = 8
        Me.cmdSaida.Text = "&Saida do Lannelor"
        Me.cmdSaida.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Empresas_DadosIniciais, Me.Menu_Empresas_Endereco, Me.Menu_Empresas_ESocial, Me.Menu_Empresas_Responsavel, Me.Menu_Empresas_INSS, Me.Menu_Empresas_INFO})
        '
        'Menu_Empresas_DadosIniciais
        '
        Me.Menu_Empresas_DadosIniciais.Index = 0
        Me.Menu_Empresas_DadosIniciais.Text = "1- Dados Iniciais"
        '
        'Menu_Empresas_Endereco
        '
        Me.Menu_Empresas_Endereco.Index = 1
        Me.Menu_Empresas_Endereco.Text = "2- Endereço"
        '
        'Menu_Empresas_ESocial
        '
        Me.Menu_Empresas_ESocial.Index = 2
        Me.Menu_Empresas_ESocial.Text = "3- e-Social"
        '
        'Menu_Empresas_Responsavel
        '
        Me.Menu_Empresas_Responsavel.Index = 3
        Me.Menu_Empresas_Responsavel.Text = "4- Responsáveis"
        '
        'Menu_Empresas_INSS
        '
        Me.Menu_Empresas_INSS.Index = 4
        Me.Menu_Empresas_INSS.Text = "5- INSS"
        '
        'Menu_Empresas_INFO
        '
        Me.Menu_Empresas_INFO.Index = 5
        Me.Menu_Empresas_INFO.Text = "6- Informações para Cálculo"
        '
        'FrmEmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbInclusao)
        Me.Controls.Add(Me.GB_DadosIniciais)
        Me.Controls.Add(Me.GB_Endereco)
        Me.Controls.Add(Me.gb_ESocial)
        Me.Controls.Add(Me.gb_Responsavel)
        Me.Controls.Add(Me.gb_INSS)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdSaida)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmEmp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Empresa"
        Me.gbInclusao.ResumeLayout(False)
        Me.gbInclusao.PerformLayout()
        Me.GB_DadosIniciais.ResumeLayout(False)
        Me.GB_DadosIniciais.PerformLayout()
        Me.GB_Endereco.ResumeLayout(False)
        Me.GB_Endereco.PerformLayout()
        Me.gb_ESocial.ResumeLayout(False)
        Me.gb_ESocial.PerformLayout()
        Me.gb_Responsavel.ResumeLayout(False)
        Me.gb_Responsavel.PerformLayout()
        Me.gb_INSS.ResumeLayout(False)
        Me.gb_INSS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbInclusao As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumeroEmp As System.Windows.Forms.Label
    Friend WithEvents chkFiliais As System.Windows.Forms.CheckBox
    Friend WithEvents chkCC As System.Windows.Forms.CheckBox
    Friend WithEvents chkLT As System.Windows.Forms.CheckBox
    Friend WithEvents chkTomador As System.Windows.Forms.CheckBox
    Friend WithEvents GB_DadosIniciais As System.Windows.Forms.GroupBox
    Friend WithEvents ListDadosI As System.Windows.Forms.ListBox
    Friend WithEvents GB_Endereco As System.Windows.Forms.GroupBox
    Friend WithEvents ListEndereco As System.Windows.Forms.ListBox
    Friend WithEvents gb_ESocial As System.Windows.Forms.GroupBox
    Friend WithEvents ListESocial As System.Windows.Forms.ListBox
    Friend WithEvents gb_Responsavel As System.Windows.Forms.GroupBox
    Friend WithEvents ListResp As System.Windows.Forms.ListBox
    Friend WithEvents gb_INSS As System.Windows.Forms.GroupBox
    Friend WithEvents ListINSS As System.Windows.Forms.ListBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdSaida As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_Empresas_DadosIniciais As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Empresas_Endereco As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Empresas_ESocial As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Empresas_Responsavel As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Empresas_INSS As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Empresas_INFO As System.Windows.Forms.MenuItem
End Class
