<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFun2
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
        Me.txtREG = New System.Windows.Forms.TextBox()
        Me.GB_DadosIniciais = New System.Windows.Forms.GroupBox()
        Me.ListDadosI = New System.Windows.Forms.ListBox()
        Me.GB_Documentos = New System.Windows.Forms.GroupBox()
        Me.ListDoc = New System.Windows.Forms.ListBox()
        Me.GB_Endereco = New System.Windows.Forms.GroupBox()
        Me.ListEndereco = New System.Windows.Forms.ListBox()
        Me.GB_Esocial = New System.Windows.Forms.GroupBox()
        Me.ListEsocial = New System.Windows.Forms.ListBox()
        Me.GB_Variavel1 = New System.Windows.Forms.GroupBox()
        Me.ListVariavel1 = New System.Windows.Forms.ListBox()
        Me.GB_Variavel2 = New System.Windows.Forms.GroupBox()
        Me.ListVariavel2 = New System.Windows.Forms.ListBox()
        Me.GB_Variavel3 = New System.Windows.Forms.GroupBox()
        Me.ListVariavel3 = New System.Windows.Forms.ListBox()
        Me.GB_Outros = New System.Windows.Forms.GroupBox()
        Me.ListOutros = New System.Windows.Forms.ListBox()
        Me.GB_MOVFIXO = New System.Windows.Forms.GroupBox()
        Me.ListMovFixo = New System.Windows.Forms.ListBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdProxima = New System.Windows.Forms.Button()
        Me.cmdOutraMat = New System.Windows.Forms.Button()
        Me.cmdHELP = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_Cadastro_DadosIniciais = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Documentos = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Enderecos = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_ContaBanco = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Vinculo = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_FilialCCLocais = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_FILIAL = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_CC = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_LT = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_Horario = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_Sindicato = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_Funcao = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_Salario = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_HorasTrab = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_HorasTrab_Semanal = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_ContratoExperiencia = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_Periculosidade = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_Insalubridade = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_RiscoVida = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_AgenteNocivo = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_ValeT = New System.Windows.Forms.MenuItem()
        Me.Menu_Cadastro_Variaveis_eSocial_Categoria = New System.Windows.Forms.MenuItem()
        Me.GB_DadosIniciais.SuspendLayout()
        Me.GB_Documentos.SuspendLayout()
        Me.GB_Endereco.SuspendLayout()
        Me.GB_Esocial.SuspendLayout()
        Me.GB_Variavel1.SuspendLayout()
        Me.GB_Variavel2.SuspendLayout()
        Me.GB_Variavel3.SuspendLayout()
        Me.GB_Outros.SuspendLayout()
        Me.GB_MOVFIXO.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtREG
        '
        Me.txtREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtREG.Location = New System.Drawing.Point(20, 12)
        Me.txtREG.Name = "txtREG"
        Me.txtREG.Size = New System.Drawing.Size(120, 21)
        Me.txtREG.TabIndex = 0
        '
        'GB_DadosIniciais
        '
        Me.GB_DadosIniciais.Controls.Add(Me.ListDadosI)
        Me.GB_DadosIniciais.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_DadosIniciais.Location = New System.Drawing.Point(20, 44)
        Me.GB_DadosIniciais.Name = "GB_DadosIniciais"
        Me.GB_DadosIniciais.Size = New System.Drawing.Size(480, 110)
        Me.GB_DadosIniciais.TabIndex = 1
        Me.GB_DadosIniciais.TabStop = False
        Me.GB_DadosIniciais.Text = "Dados Iniciais"
        '
        'ListDadosI
        '
        Me.ListDadosI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDadosI.Location = New System.Drawing.Point(8, 20)
        Me.ListDadosI.Name = "ListDadosI"
        Me.ListDadosI.Size = New System.Drawing.Size(464, 82)
        Me.ListDadosI.TabIndex = 0
        Me.ListDadosI.IntegralHeight = False
        '
        'GB_Documentos
        '
        Me.GB_Documentos.Controls.Add(Me.ListDoc)
        Me.GB_Documentos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Documentos.Location = New System.Drawing.Point(510, 44)
        Me.GB_Documentos.Name = "GB_Documentos"
        Me.GB_Documentos.Size = New System.Drawing.Size(470, 110)
        Me.GB_Documentos.TabIndex = 2
        Me.GB_Documentos.TabStop = False
        Me.GB_Documentos.Text = "Documentos"
        '
        'ListDoc
        '
        Me.ListDoc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDoc.Location = New System.Drawing.Point(8, 20)
        Me.ListDoc.Name = "ListDoc"
        Me.ListDoc.Size = New System.Drawing.Size(454, 82)
        Me.ListDoc.TabIndex = 0
        Me.ListDoc.IntegralHeight = False
        '
        'GB_Endereco
        '
        Me.GB_Endereco.Controls.Add(Me.ListEndereco)
        Me.GB_Endereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Endereco.Location = New System.Drawing.Point(20, 160)
        Me.GB_Endereco.Name = "GB_Endereco"
        Me.GB_Endereco.Size = New System.Drawing.Size(480, 80)
        Me.GB_Endereco.TabIndex = 3
        Me.GB_Endereco.TabStop = False
        Me.GB_Endereco.Text = "Endereço"
        '
        'ListEndereco
        '
        Me.ListEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEndereco.Location = New System.Drawing.Point(8, 20)
        Me.ListEndereco.Name = "ListEndereco"
        Me.ListEndereco.Size = New System.Drawing.Size(464, 52)
        Me.ListEndereco.TabIndex = 0
        Me.ListEndereco.IntegralHeight = False
        '
        'GB_Esocial
        '
        Me.GB_Esocial.Controls.Add(Me.ListEsocial)
        Me.GB_Esocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Esocial.Location = New System.Drawing.Point(510, 160)
        Me.GB_Esocial.Name = "GB_Esocial"
        Me.GB_Esocial.Size = New System.Drawing.Size(470, 80)
        Me.GB_Esocial.TabIndex = 4
        Me.GB_Esocial.TabStop = False
        Me.GB_Esocial.Text = "e-Social"
        '
        'ListEsocial
        '
        Me.ListEsocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEsocial.Location = New System.Drawing.Point(8, 20)
        Me.ListEsocial.Name = "ListEsocial"
        Me.ListEsocial.Size = New System.Drawing.Size(454, 52)
        Me.ListEsocial.TabIndex = 0
        Me.ListEsocial.IntegralHeight = False
        '
        'GB_Variavel1
        '
        Me.GB_Variavel1.Controls.Add(Me.ListVariavel1)
        Me.GB_Variavel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Variavel1.Location = New System.Drawing.Point(20, 246)
        Me.GB_Variavel1.Name = "GB_Variavel1"
        Me.GB_Variavel1.Size = New System.Drawing.Size(480, 96)
        Me.GB_Variavel1.TabIndex = 5
        Me.GB_Variavel1.TabStop = False
        Me.GB_Variavel1.Text = "Filial - Centro de Custo - Local de Trabalho - Horário"
        '
        'ListVariavel1
        '
        Me.ListVariavel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListVariavel1.Location = New System.Drawing.Point(8, 20)
        Me.ListVariavel1.Name = "ListVariavel1"
        Me.ListVariavel1.Size = New System.Drawing.Size(464, 68)
        Me.ListVariavel1.TabIndex = 0
        Me.ListVariavel1.IntegralHeight = False
        '
        'GB_Variavel2
        '
        Me.GB_Variavel2.Controls.Add(Me.ListVariavel2)
        Me.GB_Variavel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Variavel2.Location = New System.Drawing.Point(510, 246)
        Me.GB_Variavel2.Name = "GB_Variavel2"
        Me.GB_Variavel2.Size = New System.Drawing.Size(470, 96)
        Me.GB_Variavel2.TabIndex = 6
        Me.GB_Variavel2.TabStop = False
        Me.GB_Variavel2.Text = "Sindicato - Função - Salário - Horas - Tipo de Salário"
        '
        'ListVariavel2
        '
        Me.ListVariavel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListVariavel2.Location = New System.Drawing.Point(8, 20)
        Me.ListVariavel2.Name = "ListVariavel2"
        Me.ListVariavel2.Size = New System.Drawing.Size(454, 68)
        Me.ListVariavel2.TabIndex = 0
        Me.ListVariavel2.IntegralHeight = False
        '
        'GB_Variavel3
        '
        Me.GB_Variavel3.Controls.Add(Me.ListVariavel3)
        Me.GB_Variavel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Variavel3.Location = New System.Drawing.Point(20, 348)
        Me.GB_Variavel3.Name = "GB_Variavel3"
        Me.GB_Variavel3.Size = New System.Drawing.Size(480, 80)
        Me.GB_Variavel3.TabIndex = 7
        Me.GB_Variavel3.TabStop = False
        Me.GB_Variavel3.Text = "Periculosidade - Insalubridade - Risco de Vida"
        '
        'ListVariavel3
        '
        Me.ListVariavel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListVariavel3.Location = New System.Drawing.Point(8, 20)
        Me.ListVariavel3.Name = "ListVariavel3"
        Me.ListVariavel3.Size = New System.Drawing.Size(464, 52)
        Me.ListVariavel3.TabIndex = 0
        Me.ListVariavel3.IntegralHeight = False
        '
        'GB_Outros
        '
        Me.GB_Outros.Controls.Add(Me.ListOutros)
        Me.GB_Outros.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Outros.Location = New System.Drawing.Point(510, 348)
        Me.GB_Outros.Name = "GB_Outros"
        Me.GB_Outros.Size = New System.Drawing.Size(470, 96)
        Me.GB_Outros.TabIndex = 8
        Me.GB_Outros.TabStop = False
        Me.GB_Outros.Text = "Vínculo - Conta Banco - Vale Transporte"
        '
        'ListOutros
        '
        Me.ListOutros.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListOutros.Location = New System.Drawing.Point(8, 20)
        Me.ListOutros.Name = "ListOutros"
        Me.ListOutros.Size = New System.Drawing.Size(454, 68)
        Me.ListOutros.TabIndex = 0
        Me.ListOutros.IntegralHeight = False
        '
        'GB_MOVFIXO
        '
        Me.GB_MOVFIXO.Controls.Add(Me.ListMovFixo)
        Me.GB_MOVFIXO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_MOVFIXO.Location = New System.Drawing.Point(20, 450)
        Me.GB_MOVFIXO.Name = "GB_MOVFIXO"
        Me.GB_MOVFIXO.Size = New System.Drawing.Size(960, 80)
        Me.GB_MOVFIXO.TabIndex = 9
        Me.GB_MOVFIXO.TabStop = False
        Me.GB_MOVFIXO.Text = "Movimento Fixo"
        '
        'ListMovFixo
        '
        Me.ListMovFixo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMovFixo.Location = New System.Drawing.Point(8, 20)
        Me.ListMovFixo.Name = "ListMovFixo"
        Me.ListMovFixo.Size = New System.Drawing.Size(944, 52)
        Me.ListMovFixo.TabIndex = 0
        Me.ListMovFixo.IntegralHeight = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(20, 545)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 10
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdProxima
        '
        Me.cmdProxima.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProxima.Location = New System.Drawing.Point(180, 545)
        Me.cmdProxima.Name = "cmdProxima"
        Me.cmdProxima.Size = New System.Drawing.Size(150, 60)
        Me.cmdProxima.TabIndex = 11
        Me.cmdProxima.Text = "&Próxima Matrícula"
        Me.cmdProxima.UseVisualStyleBackColor = True
        '
        'cmdOutraMat
        '
        Me.cmdOutraMat.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutraMat.Location = New System.Drawing.Point(340, 545)
        Me.cmdOutraMat.Name = "cmdOutraMat"
        Me.cmdOutraMat.Size = New System.Drawing.Size(150, 60)
        Me.cmdOutraMat.TabIndex = 12
        Me.cmdOutraMat.Text = "&Outra Matrícula"
        Me.cmdOutraMat.UseVisualStyleBackColor = True
        '
        'cmdHELP
        '
        Me.cmdHELP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHELP.Location = New System.Drawing.Point(500, 545)
        Me.cmdHELP.Name = "cmdHELP"
        Me.cmdHELP.Size = New System.Drawing.Size(150, 60)
        Me.cmdHELP.TabIndex = 13
        Me.cmdHELP.Text = "&Ajuda (Vídeo)"
        Me.cmdHELP.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(830, 545)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 14
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_DadosIniciais, Me.Menu_Cadastro_Documentos, Me.Menu_Cadastro_Enderecos, Me.Menu_Cadastro_ContaBanco, Me.Menu_Cadastro_Vinculo, Me.Menu_Cadastro_FilialCCLocais, Me.Menu_Cadastro_Variaveis})
        '
        'Menu_Cadastro_DadosIniciais
        '
        Me.Menu_Cadastro_DadosIniciais.Index = 0
        Me.Menu_Cadastro_DadosIniciais.Text = "1- Dados Iniciais"
        '
        'Menu_Cadastro_Documentos
        '
        Me.Menu_Cadastro_Documentos.Index = 1
        Me.Menu_Cadastro_Documentos.Text = "2- Documentos"
        '
        'Menu_Cadastro_Enderecos
        '
        Me.Menu_Cadastro_Enderecos.Index = 2
        Me.Menu_Cadastro_Enderecos.Text = "3- Endereço"
        '
        'Menu_Cadastro_ContaBanco
        '
        Me.Menu_Cadastro_ContaBanco.Index = 3
        Me.Menu_Cadastro_ContaBanco.Text = "4- Conta Banco"
        '
        'Menu_Cadastro_Vinculo
        '
        Me.Menu_Cadastro_Vinculo.Index = 4
        Me.Menu_Cadastro_Vinculo.Text = "5- Vínculo"
        '
        'Menu_Cadastro_FilialCCLocais
        '
        Me.Menu_Cadastro_FilialCCLocais.Index = 5
        Me.Menu_Cadastro_FilialCCLocais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Variaveis_FILIAL, Me.Menu_Cadastro_Variaveis_CC, Me.Menu_Cadastro_Variaveis_LT, Me.Menu_Cadastro_Variaveis_Horario})
        Me.Menu_Cadastro_FilialCCLocais.Text = "6- Filial, Centro de Custo e Locais"
        '
        'Menu_Cadastro_Variaveis_FILIAL
        '
        Me.Menu_Cadastro_Variaveis_FILIAL.Index = 0
        Me.Menu_Cadastro_Variaveis_FILIAL.Text = "1- Filial"
        '
        'Menu_Cadastro_Variaveis_CC
        '
        Me.Menu_Cadastro_Variaveis_CC.Index = 1
        Me.Menu_Cadastro_Variaveis_CC.Text = "2- Centro de Custo"
        '
        'Menu_Cadastro_Variaveis_LT
        '
        Me.Menu_Cadastro_Variaveis_LT.Index = 2
        Me.Menu_Cadastro_Variaveis_LT.Text = "3- Local de Trabalho"
        '
        'Menu_Cadastro_Variaveis_Horario
        '
        Me.Menu_Cadastro_Variaveis_Horario.Index = 3
        Me.Menu_Cadastro_Variaveis_Horario.Text = "4- Horário"
        '
        'Menu_Cadastro_Variaveis
        '
        Me.Menu_Cadastro_Variaveis.Index = 6
        Me.Menu_Cadastro_Variaveis.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Variaveis_Sindicato, Me.Menu_Cadastro_Variaveis_Funcao, Me.Menu_Cadastro_Variaveis_Salario, Me.Menu_Cadastro_Variaveis_HorasTrab, Me.Menu_Cadastro_Variaveis_HorasTrab_Semanal, Me.Menu_Cadastro_Variaveis_ContratoExperiencia, Me.Menu_Cadastro_Variaveis_Periculosidade, Me.Menu_Cadastro_Variaveis_Insalubridade, Me.Menu_Cadastro_Variaveis_RiscoVida, Me.Menu_Cadastro_Variaveis_AgenteNocivo, Me.Menu_Cadastro_Variaveis_ValeT, Me.Menu_Cadastro_Variaveis_eSocial_Categoria})
        Me.Menu_Cadastro_Variaveis.Text = "7- Variáveis"
        '
        'Menu_Cadastro_Variaveis_Sindicato
        '
        Me.Menu_Cadastro_Variaveis_Sindicato.Index = 0
        Me.Menu_Cadastro_Variaveis_Sindicato.Text = "1- Sindicato"
        '
        'Menu_Cadastro_Variaveis_Funcao
        '
        Me.Menu_Cadastro_Variaveis_Funcao.Index = 1
        Me.Menu_Cadastro_Variaveis_Funcao.Text = "2- Função"
        '
        'Menu_Cadastro_Variaveis_Salario
        '
        Me.Menu_Cadastro_Variaveis_Salario.Index = 2
        Me.Menu_Cadastro_Variaveis_Salario.Text = "3- Salário"
        '
        'Menu_Cadastro_Variaveis_HorasTrab
        '
        Me.Menu_Cadastro_Variaveis_HorasTrab.Index = 3
        Me.Menu_Cadastro_Variaveis_HorasTrab.Text = "4- Horas Trabalhadas no Mês"
        '
        'Menu_Cadastro_Variaveis_HorasTrab_Semanal
        '
        Me.Menu_Cadastro_Variaveis_HorasTrab_Semanal.Index = 4
        Me.Menu_Cadastro_Variaveis_HorasTrab_Semanal.Text = "5- Horas Trabalhadas na Semana"
        '
        'Menu_Cadastro_Variaveis_ContratoExperiencia
        '
        Me.Menu_Cadastro_Variaveis_ContratoExperiencia.Index = 5
        Me.Menu_Cadastro_Variaveis_ContratoExperiencia.Text = "6- Contrato de Experiência"
        '
        'Menu_Cadastro_Variaveis_Periculosidade
        '
        Me.Menu_Cadastro_Variaveis_Periculosidade.Index = 6
        Me.Menu_Cadastro_Variaveis_Periculosidade.Text = "7- Periculosidade"
        '
        'Menu_Cadastro_Variaveis_Insalubridade
        '
        Me.Menu_Cadastro_Variaveis_Insalubridade.Index = 7
        Me.Menu_Cadastro_Variaveis_Insalubridade.Text = "8- Insalubridade"
        '
        'Menu_Cadastro_Variaveis_RiscoVida
        '
        Me.Menu_Cadastro_Variaveis_RiscoVida.Index = 8
        Me.Menu_Cadastro_Variaveis_RiscoVida.Text = "9- Risco de Vida"
        '
        'Menu_Cadastro_Variaveis_AgenteNocivo
        '
        Me.Menu_Cadastro_Variaveis_AgenteNocivo.Index = 9
        Me.Menu_Cadastro_Variaveis_AgenteNocivo.Text = "A- Agente Nocivo"
        '
        'Menu_Cadastro_Variaveis_ValeT
        '
        Me.Menu_Cadastro_Variaveis_ValeT.Index = 10
        Me.Menu_Cadastro_Variaveis_ValeT.Text = "B- Vale Transporte"
        '
        'Menu_Cadastro_Variaveis_eSocial_Categoria
        '
        Me.Menu_Cadastro_Variaveis_eSocial_Categoria.Index = 11
        Me.Menu_Cadastro_Variaveis_eSocial_Categoria.Text = "C- e-Social: Categoria"
        '
        'FrmFun2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtREG)
        Me.Controls.Add(Me.GB_DadosIniciais)
        Me.Controls.Add(Me.GB_Documentos)
        Me.Controls.Add(Me.GB_Endereco)
        Me.Controls.Add(Me.GB_Esocial)
        Me.Controls.Add(Me.GB_Variavel1)
        Me.Controls.Add(Me.GB_Variavel2)
        Me.Controls.Add(Me.GB_Variavel3)
        Me.Controls.Add(Me.GB_Outros)
        Me.Controls.Add(Me.GB_MOVFIXO)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdProxima)
        Me.Controls.Add(Me.cmdOutraMat)
        Me.Controls.Add(Me.cmdHELP)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmFun2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Cadastro do Funcionário"
        Me.GB_DadosIniciais.ResumeLayout(False)
        Me.GB_DadosIniciais.PerformLayout()
        Me.GB_Documentos.ResumeLayout(False)
        Me.GB_Documentos.PerformLayout()
        Me.GB_Endereco.ResumeLayout(False)
        Me.GB_Endereco.PerformLayout()
        Me.GB_Esocial.ResumeLayout(False)
        Me.GB_Esocial.PerformLayout()
        Me.GB_Variavel1.ResumeLayout(False)
        Me.GB_Variavel1.PerformLayout()
        Me.GB_Variavel2.ResumeLayout(False)
        Me.GB_Variavel2.PerformLayout()
        Me.GB_Variavel3.ResumeLayout(False)
        Me.GB_Variavel3.PerformLayout()
        Me.GB_Outros.ResumeLayout(False)
        Me.GB_Outros.PerformLayout()
        Me.GB_MOVFIXO.ResumeLayout(False)
        Me.GB_MOVFIXO.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtREG As System.Windows.Forms.TextBox
    Friend WithEvents GB_DadosIniciais As System.Windows.Forms.GroupBox
    Friend WithEvents ListDadosI As System.Windows.Forms.ListBox
    Friend WithEvents GB_Documentos As System.Windows.Forms.GroupBox
    Friend WithEvents ListDoc As System.Windows.Forms.ListBox
    Friend WithEvents GB_Endereco As System.Windows.Forms.GroupBox
    Friend WithEvents ListEndereco As System.Windows.Forms.ListBox
    Friend WithEvents GB_Esocial As System.Windows.Forms.GroupBox
    Friend WithEvents ListEsocial As System.Windows.Forms.ListBox
    Friend WithEvents GB_Variavel1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListVariavel1 As System.Windows.Forms.ListBox
    Friend WithEvents GB_Variavel2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListVariavel2 As System.Windows.Forms.ListBox
    Friend WithEvents GB_Variavel3 As System.Windows.Forms.GroupBox
    Friend WithEvents ListVariavel3 As System.Windows.Forms.ListBox
    Friend WithEvents GB_Outros As System.Windows.Forms.GroupBox
    Friend WithEvents ListOutros As System.Windows.Forms.ListBox
    Friend WithEvents GB_MOVFIXO As System.Windows.Forms.GroupBox
    Friend WithEvents ListMovFixo As System.Windows.Forms.ListBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdProxima As System.Windows.Forms.Button
    Friend WithEvents cmdOutraMat As System.Windows.Forms.Button
    Friend WithEvents cmdHELP As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_Cadastro_DadosIniciais As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Documentos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Enderecos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_ContaBanco As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Vinculo As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_FilialCCLocais As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_FILIAL As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_CC As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_LT As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_Horario As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_Sindicato As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_Funcao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_Salario As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_HorasTrab As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_HorasTrab_Semanal As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_ContratoExperiencia As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_Periculosidade As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_Insalubridade As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_RiscoVida As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_AgenteNocivo As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_ValeT As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Variaveis_eSocial_Categoria As System.Windows.Forms.MenuItem
End Class
