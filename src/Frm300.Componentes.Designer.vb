Partial Class Frm300
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm300))
        Me.gb_eSocial1 = New System.Windows.Forms.GroupBox()
        Me.cmdeSocial_2200 = New System.Windows.Forms.Button()
        Me.cmdeSocial_NAO_Periodico_Remessa = New System.Windows.Forms.Button()
        Me.gb_eSocial2 = New System.Windows.Forms.GroupBox()
        Me.cmdResuminho = New System.Windows.Forms.Button()
        Me.gb_eSocial_PERIODICOS = New System.Windows.Forms.GroupBox()
        Me.cmdeSocial_PERIODICO_Remessa_1210 = New System.Windows.Forms.Button()
        Me.cmdeSocial_PERIODICO_Remessa_CI = New System.Windows.Forms.Button()
        Me.cmdeSocial_PERIODICO_Remessa = New System.Windows.Forms.Button()
        Me.cmdeSocial_Lista_Espera = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_F300_Remessa_NAO_Periodico = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1000_Altera = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1005 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1010 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1020 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1060 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1070 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2190 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2205 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2206 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2210 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2220 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2230 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2240 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2250 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2298 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2299 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2306 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2399 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2500 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s2510 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_Periodico = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1200_Funcionario = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1200_CI = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1210 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1280 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Remessa_s1295 = New System.Windows.Forms.ToolStripMenuItem()
        Me.F300_Remessa_s1298 = New System.Windows.Forms.ToolStripMenuItem()
        Me.F300_Remessa_s1299 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Lista_de_Espera = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Lista_de_Espera_Verifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Lista_de_Espera_Exclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Listagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Controle_Manual = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Controle_Manual_Inclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Controle_Manual_Exclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Verificacoes = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_ReativarBotao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_Recibo_Manual = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_DataDissidio = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_GerarRemessas = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_RecuperarRecibos = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_Localiza_XML = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Suporte = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Suporte_LimparBase = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Conferencia = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_Gerenciamento_Resumo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_F300_s3000_Exclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.lblAmbiente2 = New System.Windows.Forms.Label()
        Me.lblAmbiente1 = New System.Windows.Forms.Label()
        Me.cmdeSocial_1000 = New System.Windows.Forms.Button()
        Me.gb_eSocial3 = New System.Windows.Forms.GroupBox()
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240 = New System.Windows.Forms.Button()
        Me.cmdVerificaFechamento = New System.Windows.Forms.Button()
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha = New System.Windows.Forms.Button()
        Me.cmdeSocial_Gerencia_Conferencia = New System.Windows.Forms.Button()
        Me.cmdeSocial_Gerencia_Ativar_Reativar = New System.Windows.Forms.Button()
        Me.cmdeSocial_Gerencia_Listagem = New System.Windows.Forms.Button()
        Me.lblFase = New System.Windows.Forms.Label()
        Me.lblLayout_Pre_Selecionado = New System.Windows.Forms.Label()
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado = New System.Windows.Forms.Button()
        Me.cmdTeste_s2200 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblFAP1 = New System.Windows.Forms.Label()
        Me.lblFAP = New System.Windows.Forms.Label()
        Me.lblLote = New System.Windows.Forms.Label()
        Me.cmdAjuste_VerbasNovoLayout202204 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lbleS1299 = New System.Windows.Forms.Label()
        Me.gb_eSocial1.SuspendLayout()
        Me.gb_eSocial2.SuspendLayout()
        Me.gb_eSocial_PERIODICOS.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gb_eSocial3.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_eSocial1
        '
        Me.gb_eSocial1.Controls.Add(Me.cmdeSocial_2200)
        Me.gb_eSocial1.Controls.Add(Me.cmdeSocial_NAO_Periodico_Remessa)
        Me.gb_eSocial1.Location = New System.Drawing.Point(18, 63)
        Me.gb_eSocial1.Name = "gb_eSocial1"
        Me.gb_eSocial1.Size = New System.Drawing.Size(333, 93)
        Me.gb_eSocial1.TabIndex = 102
        Me.gb_eSocial1.TabStop = False
        Me.gb_eSocial1.Text = "eSocial - NÃO Periódicos (Cadastros)"
        '
        'cmdeSocial_2200
        '
        Me.cmdeSocial_2200.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_2200.Location = New System.Drawing.Point(7, 20)
        Me.cmdeSocial_2200.Name = "cmdeSocial_2200"
        Me.cmdeSocial_2200.Size = New System.Drawing.Size(307, 25)
        Me.cmdeSocial_2200.TabIndex = 1
        Me.cmdeSocial_2200.Text = "&A = Remessa 2200 - Funcionários Novos"
        Me.cmdeSocial_2200.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_2200.UseVisualStyleBackColor = False
        '
        'cmdeSocial_NAO_Periodico_Remessa
        '
        Me.cmdeSocial_NAO_Periodico_Remessa.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdeSocial_NAO_Periodico_Remessa.Location = New System.Drawing.Point(7, 51)
        Me.cmdeSocial_NAO_Periodico_Remessa.Name = "cmdeSocial_NAO_Periodico_Remessa"
        Me.cmdeSocial_NAO_Periodico_Remessa.Size = New System.Drawing.Size(308, 25)
        Me.cmdeSocial_NAO_Periodico_Remessa.TabIndex = 0
        Me.cmdeSocial_NAO_Periodico_Remessa.Text = "&Remessa:  Verifica &Todos Layouts NÃO Periódicos"
        Me.cmdeSocial_NAO_Periodico_Remessa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_NAO_Periodico_Remessa.UseVisualStyleBackColor = False
        Me.cmdeSocial_NAO_Periodico_Remessa.Visible = False
        '
        'gb_eSocial2
        '
        Me.gb_eSocial2.Controls.Add(Me.cmdResuminho)
        Me.gb_eSocial2.Controls.Add(Me.gb_eSocial_PERIODICOS)
        Me.gb_eSocial2.Location = New System.Drawing.Point(357, 63)
        Me.gb_eSocial2.Name = "gb_eSocial2"
        Me.gb_eSocial2.Size = New System.Drawing.Size(320, 205)
        Me.gb_eSocial2.TabIndex = 105
        Me.gb_eSocial2.TabStop = False
        Me.gb_eSocial2.Text = "eSocial - Periódicos (Folha)"
        '
        'cmdResuminho
        '
        Me.cmdResuminho.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResuminho.Location = New System.Drawing.Point(13, 174)
        Me.cmdResuminho.Name = "cmdResuminho"
        Me.cmdResuminho.Size = New System.Drawing.Size(278, 25)
        Me.cmdResuminho.TabIndex = 102
        Me.cmdResuminho.Text = "Resuminho para Conferir o eSocial"
        Me.cmdResuminho.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdResuminho.UseVisualStyleBackColor = False
        '
        'gb_eSocial_PERIODICOS
        '
        Me.gb_eSocial_PERIODICOS.BackColor = System.Drawing.SystemColors.Control
        Me.gb_eSocial_PERIODICOS.Controls.Add(Me.cmdeSocial_PERIODICO_Remessa_1210)
        Me.gb_eSocial_PERIODICOS.Controls.Add(Me.cmdeSocial_PERIODICO_Remessa_CI)
        Me.gb_eSocial_PERIODICOS.Controls.Add(Me.cmdeSocial_PERIODICO_Remessa)
        Me.gb_eSocial_PERIODICOS.Location = New System.Drawing.Point(6, 31)
        Me.gb_eSocial_PERIODICOS.Name = "gb_eSocial_PERIODICOS"
        Me.gb_eSocial_PERIODICOS.Size = New System.Drawing.Size(308, 135)
        Me.gb_eSocial_PERIODICOS.TabIndex = 101
        Me.gb_eSocial_PERIODICOS.TabStop = False
        Me.gb_eSocial_PERIODICOS.Text = "Periódicos:  Folha Mensal"
        '
        'cmdeSocial_PERIODICO_Remessa_1210
        '
        Me.cmdeSocial_PERIODICO_Remessa_1210.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_PERIODICO_Remessa_1210.Location = New System.Drawing.Point(7, 104)
        Me.cmdeSocial_PERIODICO_Remessa_1210.Name = "cmdeSocial_PERIODICO_Remessa_1210"
        Me.cmdeSocial_PERIODICO_Remessa_1210.Size = New System.Drawing.Size(278, 25)
        Me.cmdeSocial_PERIODICO_Remessa_1210.TabIndex = 2
        Me.cmdeSocial_PERIODICO_Remessa_1210.Text = "Remessa 1210: Rendimentos &Trabalho"
        Me.cmdeSocial_PERIODICO_Remessa_1210.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_PERIODICO_Remessa_1210.UseVisualStyleBackColor = False
        '
        'cmdeSocial_PERIODICO_Remessa_CI
        '
        Me.cmdeSocial_PERIODICO_Remessa_CI.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_PERIODICO_Remessa_CI.Location = New System.Drawing.Point(7, 61)
        Me.cmdeSocial_PERIODICO_Remessa_CI.Name = "cmdeSocial_PERIODICO_Remessa_CI"
        Me.cmdeSocial_PERIODICO_Remessa_CI.Size = New System.Drawing.Size(280, 25)
        Me.cmdeSocial_PERIODICO_Remessa_CI.TabIndex = 1
        Me.cmdeSocial_PERIODICO_Remessa_CI.Text = "Remessa 1200: Contibuinte &Individual"
        Me.cmdeSocial_PERIODICO_Remessa_CI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_PERIODICO_Remessa_CI.UseVisualStyleBackColor = False
        '
        'cmdeSocial_PERIODICO_Remessa
        '
        Me.cmdeSocial_PERIODICO_Remessa.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_PERIODICO_Remessa.Location = New System.Drawing.Point(7, 20)
        Me.cmdeSocial_PERIODICO_Remessa.Name = "cmdeSocial_PERIODICO_Remessa"
        Me.cmdeSocial_PERIODICO_Remessa.Size = New System.Drawing.Size(280, 25)
        Me.cmdeSocial_PERIODICO_Remessa.TabIndex = 0
        Me.cmdeSocial_PERIODICO_Remessa.Text = "Remessa 1200: &Folha Pagamento"
        Me.cmdeSocial_PERIODICO_Remessa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_PERIODICO_Remessa.UseVisualStyleBackColor = False
        '
        'cmdeSocial_Lista_Espera
        '
        Me.cmdeSocial_Lista_Espera.BackColor = System.Drawing.Color.LightGreen
        Me.cmdeSocial_Lista_Espera.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdeSocial_Lista_Espera.Location = New System.Drawing.Point(370, 277)
        Me.cmdeSocial_Lista_Espera.Name = "cmdeSocial_Lista_Espera"
        Me.cmdeSocial_Lista_Espera.Size = New System.Drawing.Size(278, 50)
        Me.cmdeSocial_Lista_Espera.TabIndex = 106
        Me.cmdeSocial_Lista_Espera.Text = "Lista de &Espera"
        Me.cmdeSocial_Lista_Espera.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Remessa_NAO_Periodico, Me.Menu_F300_Remessa_Periodico, Me.Menu_F300_Lista_de_Espera, Me.Menu_F300_Gerenciamento, Me.Menu_F300_s3000_Exclusao})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 107
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_F300_Remessa_NAO_Periodico
        '
        Me.Menu_F300_Remessa_NAO_Periodico.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Remessa_s1000_Altera, Me.Menu_F300_Remessa_s1005, Me.Menu_F300_Remessa_s1010, Me.Menu_F300_Remessa_s1020, Me.Menu_F300_Remessa_s1060, Me.Menu_F300_Remessa_s1070, Me.Menu_F300_Remessa_s2190, Me.Menu_F300_Remessa_s2200, Me.Menu_F300_Remessa_s2205, Me.Menu_F300_Remessa_s2206, Me.Menu_F300_Remessa_s2210, Me.Menu_F300_Remessa_s2220, Me.Menu_F300_Remessa_s2230, Me.Menu_F300_Remessa_s2240, Me.Menu_F300_Remessa_s2250, Me.Menu_F300_Remessa_s2298, Me.Menu_F300_Remessa_s2299, Me.Menu_F300_Remessa_s2300, Me.Menu_F300_Remessa_s2306, Me.Menu_F300_Remessa_s2399, Me.Menu_F300_Remessa_s2500, Me.Menu_F300_Remessa_s2510})
        Me.Menu_F300_Remessa_NAO_Periodico.Name = "Menu_F300_Remessa_NAO_Periodico"
        Me.Menu_F300_Remessa_NAO_Periodico.Size = New System.Drawing.Size(139, 20)
        Me.Menu_F300_Remessa_NAO_Periodico.Text = "&1- Remessas Cadastros"
        Me.Menu_F300_Remessa_NAO_Periodico.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.Menu_F300_Remessa_NAO_Periodico.ToolTipText = "Apenas se Folha NÃO FECHADA"
        '
        'Menu_F300_Remessa_s1000_Altera
        '
        Me.Menu_F300_Remessa_s1000_Altera.Name = "Menu_F300_Remessa_s1000_Altera"
        Me.Menu_F300_Remessa_s1000_Altera.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s1000_Altera.Text = "0- s1000 = Empresa (Alteração)"
        '
        'Menu_F300_Remessa_s1005
        '
        Me.Menu_F300_Remessa_s1005.Name = "Menu_F300_Remessa_s1005"
        Me.Menu_F300_Remessa_s1005.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s1005.Text = "1- s1005 = Estabelecimentos"
        '
        'Menu_F300_Remessa_s1010
        '
        Me.Menu_F300_Remessa_s1010.Name = "Menu_F300_Remessa_s1010"
        Me.Menu_F300_Remessa_s1010.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s1010.Text = "2- s1010 = Verbas"
        '
        'Menu_F300_Remessa_s1020
        '
        Me.Menu_F300_Remessa_s1020.Name = "Menu_F300_Remessa_s1020"
        Me.Menu_F300_Remessa_s1020.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s1020.Text = "3- s1020 = Lotações (Centros de Custo)"
        '
        'Menu_F300_Remessa_s1060
        '
        Me.Menu_F300_Remessa_s1060.Name = "Menu_F300_Remessa_s1060"
        Me.Menu_F300_Remessa_s1060.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s1060.Text = "7- s1060 = Ambiente de Trabalho"
        '
        'Menu_F300_Remessa_s1070
        '
        Me.Menu_F300_Remessa_s1070.Name = "Menu_F300_Remessa_s1070"
        Me.Menu_F300_Remessa_s1070.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s1070.Text = "8- s1070 = Processos"
        '
        'Menu_F300_Remessa_s2190
        '
        Me.Menu_F300_Remessa_s2190.Name = "Menu_F300_Remessa_s2190"
        Me.Menu_F300_Remessa_s2190.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2190.Text = "9- s2190 = Admissão Trabalhador - Registro PROVISÓRIO"
        '
        'Menu_F300_Remessa_s2200
        '
        Me.Menu_F300_Remessa_s2200.Name = "Menu_F300_Remessa_s2200"
        Me.Menu_F300_Remessa_s2200.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2200.Text = "A- s2200 = Admissão Trabalhador"
        '
        'Menu_F300_Remessa_s2205
        '
        Me.Menu_F300_Remessa_s2205.Name = "Menu_F300_Remessa_s2205"
        Me.Menu_F300_Remessa_s2205.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2205.Text = "B- s2205 = Alteração de Dados Cadastrais do Trabalhador"
        '
        'Menu_F300_Remessa_s2206
        '
        Me.Menu_F300_Remessa_s2206.Name = "Menu_F300_Remessa_s2206"
        Me.Menu_F300_Remessa_s2206.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2206.Text = "C- s2206 = Alteração de Contrato de Trabalho"
        '
        'Menu_F300_Remessa_s2210
        '
        Me.Menu_F300_Remessa_s2210.Name = "Menu_F300_Remessa_s2210"
        Me.Menu_F300_Remessa_s2210.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2210.Text = "D- s2210 = Comunicação de Acidente de Trabalho"
        '
        'Menu_F300_Remessa_s2220
        '
        Me.Menu_F300_Remessa_s2220.Name = "Menu_F300_Remessa_s2220"
        Me.Menu_F300_Remessa_s2220.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2220.Text = "E- s2220 = Monitoramento da Saúde do Trabalhador"
        '
        'Menu_F300_Remessa_s2230
        '
        Me.Menu_F300_Remessa_s2230.Name = "Menu_F300_Remessa_s2230"
        Me.Menu_F300_Remessa_s2230.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2230.Text = "F- s2230 = Afastamento / Férias"
        '
        'Menu_F300_Remessa_s2240
        '
        Me.Menu_F300_Remessa_s2240.Name = "Menu_F300_Remessa_s2240"
        Me.Menu_F300_Remessa_s2240.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2240.Text = "G- s2240 = Condições Ambientais do Trabaho - Fatores de Risco"
        '
        'Menu_F300_Remessa_s2250
        '
        Me.Menu_F300_Remessa_s2250.Name = "Menu_F300_Remessa_s2250"
        Me.Menu_F300_Remessa_s2250.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2250.Text = "I- s2250 = Aviso Prévio"
        '
        'Menu_F300_Remessa_s2298
        '
        Me.Menu_F300_Remessa_s2298.Name = "Menu_F300_Remessa_s2298"
        Me.Menu_F300_Remessa_s2298.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2298.Text = "K- s2298 = Reintegração"
        '
        'Menu_F300_Remessa_s2299
        '
        Me.Menu_F300_Remessa_s2299.Name = "Menu_F300_Remessa_s2299"
        Me.Menu_F300_Remessa_s2299.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2299.Text = "L- s2299 = Desligamento"
        '
        'Menu_F300_Remessa_s2300
        '
        Me.Menu_F300_Remessa_s2300.Name = "Menu_F300_Remessa_s2300"
        Me.Menu_F300_Remessa_s2300.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2300.Text = "M- s2300 = Cadastramento de Contribuinte/Estagário"
        '
        'Menu_F300_Remessa_s2306
        '
        Me.Menu_F300_Remessa_s2306.Name = "Menu_F300_Remessa_s2306"
        Me.Menu_F300_Remessa_s2306.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2306.Text = "N- s2306 = Alteração de Contribuinte/Estagiário"
        '
        'Menu_F300_Remessa_s2399
        '
        Me.Menu_F300_Remessa_s2399.Name = "Menu_F300_Remessa_s2399"
        Me.Menu_F300_Remessa_s2399.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2399.Text = "P- s2399 =  Desligamento - Trabalhador sem Vinculo (Estagiário)"
        '
        'Menu_F300_Remessa_s2500
        '
        Me.Menu_F300_Remessa_s2500.Name = "Menu_F300_Remessa_s2500"
        Me.Menu_F300_Remessa_s2500.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2500.Text = "Q- s2500 = Processos Trabalhistas"
        '
        'Menu_F300_Remessa_s2510
        '
        Me.Menu_F300_Remessa_s2510.Name = "Menu_F300_Remessa_s2510"
        Me.Menu_F300_Remessa_s2510.Size = New System.Drawing.Size(411, 22)
        Me.Menu_F300_Remessa_s2510.Text = "R- s2501 = Processos Trabalhistas = Pagamentos"
        '
        'Menu_F300_Remessa_Periodico
        '
        Me.Menu_F300_Remessa_Periodico.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Remessa_s1200_Funcionario, Me.Menu_F300_Remessa_s1200_CI, Me.Menu_F300_Remessa_s1210, Me.Menu_F300_Remessa_s1280, Me.Menu_F300_Remessa_s1295, Me.F300_Remessa_s1298, Me.F300_Remessa_s1299})
        Me.Menu_F300_Remessa_Periodico.Name = "Menu_F300_Remessa_Periodico"
        Me.Menu_F300_Remessa_Periodico.Size = New System.Drawing.Size(182, 20)
        Me.Menu_F300_Remessa_Periodico.Text = "&2- Remessas Folha (Periódicos)"
        '
        'Menu_F300_Remessa_s1200_Funcionario
        '
        Me.Menu_F300_Remessa_s1200_Funcionario.Name = "Menu_F300_Remessa_s1200_Funcionario"
        Me.Menu_F300_Remessa_s1200_Funcionario.Size = New System.Drawing.Size(340, 22)
        Me.Menu_F300_Remessa_s1200_Funcionario.Text = "1- s1200 - Folha Funcionários"
        '
        'Menu_F300_Remessa_s1200_CI
        '
        Me.Menu_F300_Remessa_s1200_CI.Name = "Menu_F300_Remessa_s1200_CI"
        Me.Menu_F300_Remessa_s1200_CI.Size = New System.Drawing.Size(340, 22)
        Me.Menu_F300_Remessa_s1200_CI.Text = "2- s1200 - Contribuinte Individual"
        '
        'Menu_F300_Remessa_s1210
        '
        Me.Menu_F300_Remessa_s1210.Name = "Menu_F300_Remessa_s1210"
        Me.Menu_F300_Remessa_s1210.Size = New System.Drawing.Size(340, 22)
        Me.Menu_F300_Remessa_s1210.Text = "3- s1210 - Pagamento de Rendimentos do Trabaho"
        '
        'Menu_F300_Remessa_s1280
        '
        Me.Menu_F300_Remessa_s1280.Name = "Menu_F300_Remessa_s1280"
        Me.Menu_F300_Remessa_s1280.Size = New System.Drawing.Size(340, 22)
        Me.Menu_F300_Remessa_s1280.Text = "4- s1280 - Desoneração"
        '
        'Menu_F300_Remessa_s1295
        '
        Me.Menu_F300_Remessa_s1295.Name = "Menu_F300_Remessa_s1295"
        Me.Menu_F300_Remessa_s1295.Size = New System.Drawing.Size(340, 22)
        Me.Menu_F300_Remessa_s1295.Text = "C- s1295 - Contingencia"
        '
        'F300_Remessa_s1298
        '
        Me.F300_Remessa_s1298.Name = "F300_Remessa_s1298"
        Me.F300_Remessa_s1298.Size = New System.Drawing.Size(340, 22)
        Me.F300_Remessa_s1298.Text = "R- s1298 - Reabertura para Nova Remessa"
        '
        'F300_Remessa_s1299
        '
        Me.F300_Remessa_s1299.Name = "F300_Remessa_s1299"
        Me.F300_Remessa_s1299.Size = New System.Drawing.Size(340, 22)
        Me.F300_Remessa_s1299.Text = "F- s1299 - Fechamento"
        '
        'Menu_F300_Lista_de_Espera
        '
        Me.Menu_F300_Lista_de_Espera.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Lista_de_Espera_Verifica, Me.Menu_F300_Lista_de_Espera_Exclusao})
        Me.Menu_F300_Lista_de_Espera.Name = "Menu_F300_Lista_de_Espera"
        Me.Menu_F300_Lista_de_Espera.Size = New System.Drawing.Size(122, 20)
        Me.Menu_F300_Lista_de_Espera.Text = "&3- Lista de Remessa"
        '
        'Menu_F300_Lista_de_Espera_Verifica
        '
        Me.Menu_F300_Lista_de_Espera_Verifica.Name = "Menu_F300_Lista_de_Espera_Verifica"
        Me.Menu_F300_Lista_de_Espera_Verifica.Size = New System.Drawing.Size(274, 22)
        Me.Menu_F300_Lista_de_Espera_Verifica.Text = "1- VERIFICA a Lista de Espera"
        '
        'Menu_F300_Lista_de_Espera_Exclusao
        '
        Me.Menu_F300_Lista_de_Espera_Exclusao.Name = "Menu_F300_Lista_de_Espera_Exclusao"
        Me.Menu_F300_Lista_de_Espera_Exclusao.Size = New System.Drawing.Size(274, 22)
        Me.Menu_F300_Lista_de_Espera_Exclusao.Text = "4- EXCLUSÃO Lista de Espera sem Uso"
        '
        'Menu_F300_Gerenciamento
        '
        Me.Menu_F300_Gerenciamento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Gerenciamento_Listagem, Me.Menu_F300_Gerenciamento_Controle_Manual, Me.Menu_F300_Gerenciamento_Verificacoes, Me.Menu_F300_Gerenciamento_Diversos, Me.Menu_F300_Gerenciamento_Suporte, Me.Menu_F300_Gerenciamento_Conferencia, Me.Menu_F300_Gerenciamento_Resumo})
        Me.Menu_F300_Gerenciamento.Name = "Menu_F300_Gerenciamento"
        Me.Menu_F300_Gerenciamento.Size = New System.Drawing.Size(116, 20)
        Me.Menu_F300_Gerenciamento.Text = "&G- Gerenciamento"
        '
        'Menu_F300_Gerenciamento_Listagem
        '
        Me.Menu_F300_Gerenciamento_Listagem.Name = "Menu_F300_Gerenciamento_Listagem"
        Me.Menu_F300_Gerenciamento_Listagem.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Listagem.Text = "1- Listagem da Posição dos Registros de Remessas"
        '
        'Menu_F300_Gerenciamento_Controle_Manual
        '
        Me.Menu_F300_Gerenciamento_Controle_Manual.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Gerenciamento_Controle_Manual_Inclusao, Me.Menu_F300_Gerenciamento_Controle_Manual_Exclusao})
        Me.Menu_F300_Gerenciamento_Controle_Manual.Name = "Menu_F300_Gerenciamento_Controle_Manual"
        Me.Menu_F300_Gerenciamento_Controle_Manual.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Controle_Manual.Text = "2- Registros de Remessas - Controle Manual"
        '
        'Menu_F300_Gerenciamento_Controle_Manual_Inclusao
        '
        Me.Menu_F300_Gerenciamento_Controle_Manual_Inclusao.Name = "Menu_F300_Gerenciamento_Controle_Manual_Inclusao"
        Me.Menu_F300_Gerenciamento_Controle_Manual_Inclusao.Size = New System.Drawing.Size(134, 22)
        Me.Menu_F300_Gerenciamento_Controle_Manual_Inclusao.Text = "1- Inclusão"
        '
        'Menu_F300_Gerenciamento_Controle_Manual_Exclusao
        '
        Me.Menu_F300_Gerenciamento_Controle_Manual_Exclusao.Name = "Menu_F300_Gerenciamento_Controle_Manual_Exclusao"
        Me.Menu_F300_Gerenciamento_Controle_Manual_Exclusao.Size = New System.Drawing.Size(134, 22)
        Me.Menu_F300_Gerenciamento_Controle_Manual_Exclusao.Text = "3- Exclusão"
        '
        'Menu_F300_Gerenciamento_Verificacoes
        '
        Me.Menu_F300_Gerenciamento_Verificacoes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo, Me.Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout})
        Me.Menu_F300_Gerenciamento_Verificacoes.Name = "Menu_F300_Gerenciamento_Verificacoes"
        Me.Menu_F300_Gerenciamento_Verificacoes.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Verificacoes.Text = "3- Verificações"
        '
        'Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo
        '
        Me.Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo.Name = "Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo"
        Me.Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo.Size = New System.Drawing.Size(203, 22)
        Me.Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo.Text = "1- Registros sem Recibo"
        '
        'Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout
        '
        Me.Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout.Name = "Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout"
        Me.Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout.Size = New System.Drawing.Size(203, 22)
        Me.Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout.Text = "2- Remessas de 1 Layout"
        '
        'Menu_F300_Gerenciamento_Diversos
        '
        Me.Menu_F300_Gerenciamento_Diversos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Gerenciamento_Diversos_ReativarBotao, Me.Menu_F300_Gerenciamento_Diversos_Recibo_Manual, Me.Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados, Me.Menu_F300_Gerenciamento_Diversos_DataDissidio, Me.Menu_F300_Gerenciamento_Diversos_GerarRemessas, Me.Menu_F300_Gerenciamento_Diversos_RecuperarRecibos, Me.Menu_F300_Gerenciamento_Diversos_Localiza_XML, Me.Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010})
        Me.Menu_F300_Gerenciamento_Diversos.Name = "Menu_F300_Gerenciamento_Diversos"
        Me.Menu_F300_Gerenciamento_Diversos.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Diversos.Text = "9- Diversos"
        '
        'Menu_F300_Gerenciamento_Diversos_ReativarBotao
        '
        Me.Menu_F300_Gerenciamento_Diversos_ReativarBotao.Name = "Menu_F300_Gerenciamento_Diversos_ReativarBotao"
        Me.Menu_F300_Gerenciamento_Diversos_ReativarBotao.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_ReativarBotao.Text = "A- Ativar/Desativar Remessa Cadastros(NÃO Periódicos)"
        '
        'Menu_F300_Gerenciamento_Diversos_Recibo_Manual
        '
        Me.Menu_F300_Gerenciamento_Diversos_Recibo_Manual.Name = "Menu_F300_Gerenciamento_Diversos_Recibo_Manual"
        Me.Menu_F300_Gerenciamento_Diversos_Recibo_Manual.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_Recibo_Manual.Text = "R- Informar RECIBO manualmente"
        '
        'Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados
        '
        Me.Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados.Name = "Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados"
        Me.Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados.Text = "C- Mostrar Todos os Certificados deste Computador"
        '
        'Menu_F300_Gerenciamento_Diversos_DataDissidio
        '
        Me.Menu_F300_Gerenciamento_Diversos_DataDissidio.Name = "Menu_F300_Gerenciamento_Diversos_DataDissidio"
        Me.Menu_F300_Gerenciamento_Diversos_DataDissidio.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_DataDissidio.Text = "D- Data Efetiva do Dissidio (s1200=Rescisão Complementar)"
        '
        'Menu_F300_Gerenciamento_Diversos_GerarRemessas
        '
        Me.Menu_F300_Gerenciamento_Diversos_GerarRemessas.Name = "Menu_F300_Gerenciamento_Diversos_GerarRemessas"
        Me.Menu_F300_Gerenciamento_Diversos_GerarRemessas.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_GerarRemessas.Text = "G- Gerar Remessas"
        '
        'Menu_F300_Gerenciamento_Diversos_RecuperarRecibos
        '
        Me.Menu_F300_Gerenciamento_Diversos_RecuperarRecibos.Name = "Menu_F300_Gerenciamento_Diversos_RecuperarRecibos"
        Me.Menu_F300_Gerenciamento_Diversos_RecuperarRecibos.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_RecuperarRecibos.Text = "&P- Recuperar Recibos"
        '
        'Menu_F300_Gerenciamento_Diversos_Localiza_XML
        '
        Me.Menu_F300_Gerenciamento_Diversos_Localiza_XML.Name = "Menu_F300_Gerenciamento_Diversos_Localiza_XML"
        Me.Menu_F300_Gerenciamento_Diversos_Localiza_XML.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_Localiza_XML.Text = "&L- Localiza XML"
        '
        'Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010
        '
        Me.Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010.Name = "Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010"
        Me.Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010.Size = New System.Drawing.Size(389, 22)
        Me.Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010.Text = "V- Pacote de Verbas s1010"
        '
        'Menu_F300_Gerenciamento_Suporte
        '
        Me.Menu_F300_Gerenciamento_Suporte.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_F300_Gerenciamento_Suporte_LimparBase, Me.Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO, Me.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA, Me.Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT})
        Me.Menu_F300_Gerenciamento_Suporte.Name = "Menu_F300_Gerenciamento_Suporte"
        Me.Menu_F300_Gerenciamento_Suporte.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Suporte.Text = "S- Suporte"
        '
        'Menu_F300_Gerenciamento_Suporte_LimparBase
        '
        Me.Menu_F300_Gerenciamento_Suporte_LimparBase.Name = "Menu_F300_Gerenciamento_Suporte_LimparBase"
        Me.Menu_F300_Gerenciamento_Suporte_LimparBase.Size = New System.Drawing.Size(387, 22)
        Me.Menu_F300_Gerenciamento_Suporte_LimparBase.Text = "1- Ambiente Teste:  Limpar Base para Recomeçar Testes"
        '
        'Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO
        '
        Me.Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO.Name = "Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO"
        Me.Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO.Size = New System.Drawing.Size(387, 22)
        Me.Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO.Text = "2- Gerador de Remessa NAO PERIÓDICOS SEM RECIBO"
        '
        'Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA
        '
        Me.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA.Name = "Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA"
        Me.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA.Size = New System.Drawing.Size(387, 22)
        Me.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA.Text = "3- Gerador de Remessa PERIÓDICOS (FOLHA) - s1200/s1210"
        '
        'Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT
        '
        Me.Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT.Name = "Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT"
        Me.Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT.Size = New System.Drawing.Size(387, 22)
        Me.Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT.Text = "4- Gerador de Remessa Ajuste de VERBAS"
        '
        'Menu_F300_Gerenciamento_Conferencia
        '
        Me.Menu_F300_Gerenciamento_Conferencia.Name = "Menu_F300_Gerenciamento_Conferencia"
        Me.Menu_F300_Gerenciamento_Conferencia.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Conferencia.Text = "C- Conferencia F10 x eSocial"
        '
        'Menu_F300_Gerenciamento_Resumo
        '
        Me.Menu_F300_Gerenciamento_Resumo.Name = "Menu_F300_Gerenciamento_Resumo"
        Me.Menu_F300_Gerenciamento_Resumo.Size = New System.Drawing.Size(339, 22)
        Me.Menu_F300_Gerenciamento_Resumo.Text = "R- Resuminho F10 - Valores para Conferir"
        '
        'Menu_F300_s3000_Exclusao
        '
        Me.Menu_F300_s3000_Exclusao.Name = "Menu_F300_s3000_Exclusao"
        Me.Menu_F300_s3000_Exclusao.Size = New System.Drawing.Size(186, 20)
        Me.Menu_F300_s3000_Exclusao.Text = "&X- Exclusão de Eventos (S-3000)"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdSaida)
        Me.gbBarra.Location = New System.Drawing.Point(25, 349)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Size = New System.Drawing.Size(141, 70)
        Me.gbBarra.TabIndex = 108
        Me.gbBarra.TabStop = False
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.Image = CType(resources.GetObject("cmdSaida.Image"), System.Drawing.Image)
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaida.Location = New System.Drawing.Point(6, 14)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(129, 40)
        Me.cmdSaida.TabIndex = 39
        Me.cmdSaida.Text = "&Tela Principal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = False
        '
        'lblAmbiente2
        '
        Me.lblAmbiente2.AutoSize = True
        Me.lblAmbiente2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbiente2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmbiente2.Location = New System.Drawing.Point(247, 289)
        Me.lblAmbiente2.Name = "lblAmbiente2"
        Me.lblAmbiente2.Size = New System.Drawing.Size(100, 15)
        Me.lblAmbiente2.TabIndex = 109
        Me.lblAmbiente2.Text = "1 - PRODUÇÃO"
        Me.lblAmbiente2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAmbiente2.Visible = False
        '
        'lblAmbiente1
        '
        Me.lblAmbiente1.AutoSize = True
        Me.lblAmbiente1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmbiente1.Location = New System.Drawing.Point(23, 289)
        Me.lblAmbiente1.Name = "lblAmbiente1"
        Me.lblAmbiente1.Size = New System.Drawing.Size(218, 13)
        Me.lblAmbiente1.TabIndex = 110
        Me.lblAmbiente1.Text = "Ambiente do eSocial nesta Empresa:"
        Me.lblAmbiente1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAmbiente1.Visible = False
        '
        'cmdeSocial_1000
        '
        Me.cmdeSocial_1000.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_1000.Location = New System.Drawing.Point(18, 27)
        Me.cmdeSocial_1000.Name = "cmdeSocial_1000"
        Me.cmdeSocial_1000.Size = New System.Drawing.Size(259, 25)
        Me.cmdeSocial_1000.TabIndex = 111
        Me.cmdeSocial_1000.Text = "&0 = Remessa 1000 - Carga da Empresa"
        Me.cmdeSocial_1000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_1000.UseVisualStyleBackColor = False
        '
        'gb_eSocial3
        '
        Me.gb_eSocial3.Controls.Add(Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240)
        Me.gb_eSocial3.Controls.Add(Me.cmdVerificaFechamento)
        Me.gb_eSocial3.Controls.Add(Me.cmdeSocial_Gerencia_VerificaRemessasFolha)
        Me.gb_eSocial3.Controls.Add(Me.cmdeSocial_Gerencia_Conferencia)
        Me.gb_eSocial3.Controls.Add(Me.cmdeSocial_Gerencia_Ativar_Reativar)
        Me.gb_eSocial3.Controls.Add(Me.cmdeSocial_Gerencia_Listagem)
        Me.gb_eSocial3.Location = New System.Drawing.Point(683, 64)
        Me.gb_eSocial3.Name = "gb_eSocial3"
        Me.gb_eSocial3.Size = New System.Drawing.Size(294, 277)
        Me.gb_eSocial3.TabIndex = 112
        Me.gb_eSocial3.TabStop = False
        Me.gb_eSocial3.Text = "Gerenciamento"
        '
        'cmdeSocial_Gerencia_Posicao_Remessas_2220_2240
        '
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.Location = New System.Drawing.Point(6, 230)
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.Name = "cmdeSocial_Gerencia_Posicao_Remessas_2220_2240"
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.Size = New System.Drawing.Size(282, 25)
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.TabIndex = 121
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.Text = "&P = Posição das Remessas 2220 ou 2240"
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.UseVisualStyleBackColor = False
        '
        'cmdVerificaFechamento
        '
        Me.cmdVerificaFechamento.BackColor = System.Drawing.Color.Coral
        Me.cmdVerificaFechamento.ForeColor = System.Drawing.Color.White
        Me.cmdVerificaFechamento.Location = New System.Drawing.Point(6, 150)
        Me.cmdVerificaFechamento.Name = "cmdVerificaFechamento"
        Me.cmdVerificaFechamento.Size = New System.Drawing.Size(282, 25)
        Me.cmdVerificaFechamento.TabIndex = 120
        Me.cmdVerificaFechamento.Text = "&9 = Conferência dos Totais entre eS x F10"
        Me.cmdVerificaFechamento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVerificaFechamento.UseVisualStyleBackColor = False
        '
        'cmdeSocial_Gerencia_VerificaRemessasFolha
        '
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.Location = New System.Drawing.Point(6, 190)
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.Name = "cmdeSocial_Gerencia_VerificaRemessasFolha"
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.Size = New System.Drawing.Size(282, 25)
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.TabIndex = 6
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.Text = "&V = Verificar Pendencias na Remessa de Folha"
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_Gerencia_VerificaRemessasFolha.UseVisualStyleBackColor = False
        '
        'cmdeSocial_Gerencia_Conferencia
        '
        Me.cmdeSocial_Gerencia_Conferencia.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_Gerencia_Conferencia.Location = New System.Drawing.Point(6, 110)
        Me.cmdeSocial_Gerencia_Conferencia.Name = "cmdeSocial_Gerencia_Conferencia"
        Me.cmdeSocial_Gerencia_Conferencia.Size = New System.Drawing.Size(282, 25)
        Me.cmdeSocial_Gerencia_Conferencia.TabIndex = 5
        Me.cmdeSocial_Gerencia_Conferencia.Text = "&C = Conferência Individual:  eS x F10"
        Me.cmdeSocial_Gerencia_Conferencia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_Gerencia_Conferencia.UseVisualStyleBackColor = False
        '
        'cmdeSocial_Gerencia_Ativar_Reativar
        '
        Me.cmdeSocial_Gerencia_Ativar_Reativar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_Gerencia_Ativar_Reativar.Location = New System.Drawing.Point(6, 70)
        Me.cmdeSocial_Gerencia_Ativar_Reativar.Name = "cmdeSocial_Gerencia_Ativar_Reativar"
        Me.cmdeSocial_Gerencia_Ativar_Reativar.Size = New System.Drawing.Size(282, 25)
        Me.cmdeSocial_Gerencia_Ativar_Reativar.TabIndex = 2
        Me.cmdeSocial_Gerencia_Ativar_Reativar.Text = "&Y = Ativar/Desativar Remessa NÃO Periódicos"
        Me.cmdeSocial_Gerencia_Ativar_Reativar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_Gerencia_Ativar_Reativar.UseVisualStyleBackColor = False
        '
        'cmdeSocial_Gerencia_Listagem
        '
        Me.cmdeSocial_Gerencia_Listagem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdeSocial_Gerencia_Listagem.Location = New System.Drawing.Point(6, 30)
        Me.cmdeSocial_Gerencia_Listagem.Name = "cmdeSocial_Gerencia_Listagem"
        Me.cmdeSocial_Gerencia_Listagem.Size = New System.Drawing.Size(282, 25)
        Me.cmdeSocial_Gerencia_Listagem.TabIndex = 1
        Me.cmdeSocial_Gerencia_Listagem.Text = "&L = Listagem da Posição das Remessas"
        Me.cmdeSocial_Gerencia_Listagem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_Gerencia_Listagem.UseVisualStyleBackColor = False
        '
        'lblFase
        '
        Me.lblFase.AutoSize = True
        Me.lblFase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFase.Location = New System.Drawing.Point(686, 382)
        Me.lblFase.Name = "lblFase"
        Me.lblFase.Size = New System.Drawing.Size(110, 13)
        Me.lblFase.TabIndex = 115
        Me.lblFase.Text = "Grupo do eSocial:"
        Me.lblFase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLayout_Pre_Selecionado
        '
        Me.lblLayout_Pre_Selecionado.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLayout_Pre_Selecionado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLayout_Pre_Selecionado.Location = New System.Drawing.Point(191, 265)
        Me.lblLayout_Pre_Selecionado.Name = "lblLayout_Pre_Selecionado"
        Me.lblLayout_Pre_Selecionado.Size = New System.Drawing.Size(102, 16)
        Me.lblLayout_Pre_Selecionado.TabIndex = 4
        Me.lblLayout_Pre_Selecionado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLayout_Pre_Selecionado.Visible = False
        '
        'cmdeSocial_Gerencia_Layout_PreSelecionado
        '
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.Location = New System.Drawing.Point(26, 261)
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.Name = "cmdeSocial_Gerencia_Layout_PreSelecionado"
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.Size = New System.Drawing.Size(159, 25)
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.TabIndex = 3
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.Text = "Layout Pré-Selecionado"
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.UseVisualStyleBackColor = False
        Me.cmdeSocial_Gerencia_Layout_PreSelecionado.Visible = False
        '
        'cmdTeste_s2200
        '
        Me.cmdTeste_s2200.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.cmdTeste_s2200.ForeColor = System.Drawing.Color.Black
        Me.cmdTeste_s2200.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTeste_s2200.Location = New System.Drawing.Point(26, 238)
        Me.cmdTeste_s2200.Name = "cmdTeste_s2200"
        Me.cmdTeste_s2200.Size = New System.Drawing.Size(251, 24)
        Me.cmdTeste_s2200.TabIndex = 113
        Me.cmdTeste_s2200.Text = "eSocial - FUNCIONÁRIOS - Teste Aqui" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdTeste_s2200.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Gainsboro
        Me.Button1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button1.Location = New System.Drawing.Point(18, 497)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(86, 23)
        Me.Button1.TabIndex = 116
        Me.Button1.Text = "eSocial - Ajuste de Verbas para Folha 13 Final - Processar 1x para cada Empresa"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'lblFAP1
        '
        Me.lblFAP1.AutoSize = True
        Me.lblFAP1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFAP1.Location = New System.Drawing.Point(686, 422)
        Me.lblFAP1.Name = "lblFAP1"
        Me.lblFAP1.Size = New System.Drawing.Size(153, 13)
        Me.lblFAP1.TabIndex = 117
        Me.lblFAP1.Text = "FAP - Fator Previdenciario"
        Me.lblFAP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFAP1.Visible = False
        '
        'lblFAP
        '
        Me.lblFAP.BackColor = System.Drawing.Color.White
        Me.lblFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFAP.ForeColor = System.Drawing.Color.Red
        Me.lblFAP.Location = New System.Drawing.Point(686, 344)
        Me.lblFAP.Name = "lblFAP"
        Me.lblFAP.Size = New System.Drawing.Size(291, 13)
        Me.lblFAP.TabIndex = 118
        Me.lblFAP.Text = "Ano: "
        Me.lblFAP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLote
        '
        Me.lblLote.Location = New System.Drawing.Point(686, 400)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.Size = New System.Drawing.Size(278, 13)
        Me.lblLote.TabIndex = 119
        Me.lblLote.Text = "Numero do Lote:"
        Me.lblLote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAjuste_VerbasNovoLayout202204
        '
        Me.cmdAjuste_VerbasNovoLayout202204.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdAjuste_VerbasNovoLayout202204.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdAjuste_VerbasNovoLayout202204.Location = New System.Drawing.Point(116, 484)
        Me.cmdAjuste_VerbasNovoLayout202204.Name = "cmdAjuste_VerbasNovoLayout202204"
        Me.cmdAjuste_VerbasNovoLayout202204.Size = New System.Drawing.Size(69, 36)
        Me.cmdAjuste_VerbasNovoLayout202204.TabIndex = 120
        Me.cmdAjuste_VerbasNovoLayout202204.Text = "eSocial - Ajuste de Verbas para novo Layout 04/2022"
        Me.cmdAjuste_VerbasNovoLayout202204.UseVisualStyleBackColor = False
        Me.cmdAjuste_VerbasNovoLayout202204.Visible = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gainsboro
        Me.Button3.Location = New System.Drawing.Point(18, 468)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(86, 23)
        Me.Button3.TabIndex = 122
        Me.Button3.Text = "&Z = s1010 = VERBAS - PROVISÓRIO"
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'lbleS1299
        '
        Me.lbleS1299.BackColor = System.Drawing.Color.PaleGreen
        Me.lbleS1299.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbleS1299.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbleS1299.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleS1299.ForeColor = System.Drawing.Color.Black
        Me.lbleS1299.Location = New System.Drawing.Point(683, 30)
        Me.lbleS1299.Name = "lbleS1299"
        Me.lbleS1299.Size = New System.Drawing.Size(288, 22)
        Me.lbleS1299.TabIndex = 123
        Me.lbleS1299.Text = "eSocial - s1299 = OK"
        Me.lbleS1299.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frm300
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbleS1299)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmdAjuste_VerbasNovoLayout202204)
        Me.Controls.Add(Me.lblLote)
        Me.Controls.Add(Me.lblFase)
        Me.Controls.Add(Me.lblFAP)
        Me.Controls.Add(Me.lblFAP1)
        Me.Controls.Add(Me.lblLayout_Pre_Selecionado)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdTeste_s2200)
        Me.Controls.Add(Me.cmdeSocial_Gerencia_Layout_PreSelecionado)
        Me.Controls.Add(Me.gb_eSocial3)
        Me.Controls.Add(Me.cmdeSocial_1000)
        Me.Controls.Add(Me.lblAmbiente1)
        Me.Controls.Add(Me.lblAmbiente2)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.cmdeSocial_Lista_Espera)
        Me.Controls.Add(Me.gb_eSocial1)
        Me.Controls.Add(Me.gb_eSocial2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Frm300"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Sistema de Folha de Pagamento - eSocial - Painel de Controle"
        Me.gb_eSocial1.ResumeLayout(False)
        Me.gb_eSocial2.ResumeLayout(False)
        Me.gb_eSocial_PERIODICOS.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gb_eSocial3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
