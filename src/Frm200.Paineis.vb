Partial Public Class Frm200
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm200))
        Me.cmdMenu_1_2_1.Image = My.Resources.Resources.plus_16
        Me.cmdMenu_1_2_1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_1_2_1.Location = New System.Drawing.Point(20, 61)
        Me.cmdMenu_1_2_1.Name = "cmdMenu_1_2_1"
        Me.cmdMenu_1_2_1.Size = New System.Drawing.Size(252, 30)
        Me.cmdMenu_1_2_1.TabIndex = 5
        Me.cmdMenu_1_2_1.Text = "Incluir Novo Funcionário"
        Me.cmdMenu_1_2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_1_2_1.UseVisualStyleBackColor = False
        '
        'cmdMenu_6_R
        '
        Me.cmdMenu_6_R.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_6_R.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_6_R.Image = My.Resources.Resources.user3_16x16
        Me.cmdMenu_6_R.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_6_R.Location = New System.Drawing.Point(20, 24)
        Me.cmdMenu_6_R.Name = "cmdMenu_6_R"
        Me.cmdMenu_6_R.Size = New System.Drawing.Size(252, 31)
        Me.cmdMenu_6_R.TabIndex = 4
        Me.cmdMenu_6_R.Text = "&Consulta Rápida"
        Me.cmdMenu_6_R.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_6_R.UseVisualStyleBackColor = False
        '
        'gbMenu_Cad_Folha
        '
        Me.gbMenu_Cad_Folha.Controls.Add(Me.cmdMenu_1_1_1)
        Me.gbMenu_Cad_Folha.Controls.Add(Me.cmdMenu_1_1_4)
        Me.gbMenu_Cad_Folha.Controls.Add(Me.cmdMenu_1_1_7)
        Me.gbMenu_Cad_Folha.ForeColor = System.Drawing.Color.Black
        Me.gbMenu_Cad_Folha.Location = New System.Drawing.Point(168, 32)
        Me.gbMenu_Cad_Folha.Name = "gbMenu_Cad_Folha"
        Me.gbMenu_Cad_Folha.Size = New System.Drawing.Size(292, 140)
        Me.gbMenu_Cad_Folha.TabIndex = 85
        Me.gbMenu_Cad_Folha.TabStop = False
        Me.gbMenu_Cad_Folha.Text = "Mês/Ano da Folha"
        '
        'cmdMenu_1_1_1
        '
        Me.cmdMenu_1_1_1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_1_1_1.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_1_1_1.Image = My.Resources.Resources.database__add__16x16
        Me.cmdMenu_1_1_1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_1_1_1.Location = New System.Drawing.Point(20, 24)
        Me.cmdMenu_1_1_1.Name = "cmdMenu_1_1_1"
        Me.cmdMenu_1_1_1.Size = New System.Drawing.Size(252, 31)
        Me.cmdMenu_1_1_1.TabIndex = 1
        Me.cmdMenu_1_1_1.Text = "INCLUIR = Novo Mês/Ano"
        Me.cmdMenu_1_1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_1_1_1.UseVisualStyleBackColor = False
        '
        'cmdMenu_1_1_4
        '
        Me.cmdMenu_1_1_4.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_1_1_4.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_1_1_4.Image = CType(resources.GetObject("cmdMenu_1_1_4.Image"), System.Drawing.Image)
        Me.cmdMenu_1_1_4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_1_1_4.Location = New System.Drawing.Point(20, 61)
        Me.cmdMenu_1_1_4.Name = "cmdMenu_1_1_4"
        Me.cmdMenu_1_1_4.Size = New System.Drawing.Size(252, 30)
        Me.cmdMenu_1_1_4.TabIndex = 2
        Me.cmdMenu_1_1_4.Text = "ALTERAR = Outro Mês/Ano"
        Me.cmdMenu_1_1_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_1_1_4.UseVisualStyleBackColor = False
        '
        'cmdMenu_1_1_7
        '
        Me.cmdMenu_1_1_7.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_1_1_7.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_1_1_7.Image = CType(resources.GetObject("cmdMenu_1_1_7.Image"), System.Drawing.Image)
        Me.cmdMenu_1_1_7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_1_1_7.Location = New System.Drawing.Point(20, 97)
        Me.cmdMenu_1_1_7.Name = "cmdMenu_1_1_7"
        Me.cmdMenu_1_1_7.Size = New System.Drawing.Size(252, 31)
        Me.cmdMenu_1_1_7.TabIndex = 3
        Me.cmdMenu_1_1_7.Text = "REABRIR = Novo Cálculo"
        Me.cmdMenu_1_1_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_1_1_7.UseVisualStyleBackColor = False
        '
        'gbMenu
        '
        Me.gbMenu.BackColor = System.Drawing.Color.Gainsboro
        Me.gbMenu.Controls.Add(Me.lblANO)
        Me.gbMenu.Controls.Add(Me.cmdDEZEMBRO)
        Me.gbMenu.Controls.Add(Me.gb_Avisos)
        Me.gbMenu.Controls.Add(Me.cmdNOVEMBRO)
        Me.gbMenu.Controls.Add(Me.gbMenu_Relatorio)
        Me.gbMenu.Controls.Add(Me.cmdOUTUBRO)
        Me.gbMenu.Controls.Add(Me.Button6)
        Me.gbMenu.Controls.Add(Me.cmdSETEMBRO)
        Me.gbMenu.Controls.Add(Me.Button3)
        Me.gbMenu.Controls.Add(Me.cmdAGOSTO)
        Me.gbMenu.Controls.Add(Me.lblOutroMes)
        Me.gbMenu.Controls.Add(Me.cmdJULHO)
        Me.gbMenu.Controls.Add(Me.Button1)
        Me.gbMenu.Controls.Add(Me.cmdJUNHO)
        Me.gbMenu.Controls.Add(Me.gb_eSocial)
        Me.gbMenu.Controls.Add(Me.cmdMAIO)
        Me.gbMenu.Controls.Add(Me.cmdABRIL)
        Me.gbMenu.Controls.Add(Me.gbMenu_Mov)
        Me.gbMenu.Controls.Add(Me.cmdMARCO)
        Me.gbMenu.Controls.Add(Me.cmdMenu_9_3)
        Me.gbMenu.Controls.Add(Me.cmdFEVEREIRO)
        Me.gbMenu.Controls.Add(Me.gbMenu_Calculo)
        Me.gbMenu.Controls.Add(Me.cmdJANEIRO)
        Me.gbMenu.Controls.Add(Me.gbMenu_Cad_Folha)
        Me.gbMenu.Controls.Add(Me.gbMenu_Cad_Funcionario)
        Me.gbMenu.Controls.Add(Me.cmdTeste16)
        Me.gbMenu.Location = New System.Drawing.Point(141, 92)
        Me.gbMenu.Name = "gbMenu"
        Me.gbMenu.Size = New System.Drawing.Size(1434, 446)
        Me.gbMenu.TabIndex = 86
        Me.gbMenu.TabStop = False
        '
        'lblANO
        '
        Me.lblANO.BackColor = System.Drawing.Color.Gainsboro
        Me.lblANO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblANO.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblANO.ForeColor = System.Drawing.Color.Black
        Me.lblANO.Location = New System.Drawing.Point(8, 21)
        Me.lblANO.Name = "lblANO"
        Me.lblANO.Size = New System.Drawing.Size(115, 41)
        Me.lblANO.TabIndex = 137
        Me.lblANO.Text = "0000"
        Me.lblANO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDEZEMBRO
        '
        Me.cmdDEZEMBRO.BackColor = System.Drawing.Color.White
        Me.cmdDEZEMBRO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDEZEMBRO.ForeColor = System.Drawing.Color.Black
        Me.cmdDEZEMBRO.Location = New System.Drawing.Point(11, 402)
        Me.cmdDEZEMBRO.Name = "cmdDEZEMBRO"
        Me.cmdDEZEMBRO.Size = New System.Drawing.Size(112, 28)
        Me.cmdDEZEMBRO.TabIndex = 136
        Me.cmdDEZEMBRO.Text = "Dezembro"
        Me.cmdDEZEMBRO.UseVisualStyleBackColor = False
        '
        'gb_Avisos
        '
        Me.gb_Avisos.Controls.Add(Me.lbleSocial_Pendencias)
        Me.gb_Avisos.Controls.Add(Me.lblContratosHoje)
        Me.gb_Avisos.Controls.Add(Me.cmdAvisosI)
        Me.gb_Avisos.ForeColor = System.Drawing.Color.Black
        Me.gb_Avisos.Location = New System.Drawing.Point(1133, 215)
        Me.gb_Avisos.Name = "gb_Avisos"
        Me.gb_Avisos.Size = New System.Drawing.Size(262, 154)
        Me.gb_Avisos.TabIndex = 95
        Me.gb_Avisos.TabStop = False
        Me.gb_Avisos.Text = "Avisos e Alertas (Click)"
        '
        'lbleSocial_Pendencias
        '
        Me.lbleSocial_Pendencias.BackColor = System.Drawing.Color.Gainsboro
        Me.lbleSocial_Pendencias.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbleSocial_Pendencias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbleSocial_Pendencias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleSocial_Pendencias.ForeColor = System.Drawing.Color.Black
        Me.lbleSocial_Pendencias.Location = New System.Drawing.Point(5, 21)
        Me.lbleSocial_Pendencias.Name = "lbleSocial_Pendencias"
        Me.lbleSocial_Pendencias.Size = New System.Drawing.Size(248, 26)
        Me.lbleSocial_Pendencias.TabIndex = 91
        Me.lbleSocial_Pendencias.Text = "eSocial Hoje = NÃO"
        Me.lbleSocial_Pendencias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblContratosHoje
        '
        Me.lblContratosHoje.BackColor = System.Drawing.Color.Gainsboro
        Me.lblContratosHoje.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContratosHoje.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContratosHoje.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContratosHoje.ForeColor = System.Drawing.Color.Black
        Me.lblContratosHoje.Location = New System.Drawing.Point(5, 61)
        Me.lblContratosHoje.Name = "lblContratosHoje"
        Me.lblContratosHoje.Size = New System.Drawing.Size(248, 26)
        Me.lblContratosHoje.TabIndex = 94
        Me.lblContratosHoje.Text = "Contratos: Final  AMANHÃ"
        Me.lblContratosHoje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAvisosI
        '
        Me.cmdAvisosI.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdAvisosI.ForeColor = System.Drawing.Color.Black
        Me.cmdAvisosI.Image = My.Resources.Resources.Search
        Me.cmdAvisosI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAvisosI.Location = New System.Drawing.Point(5, 107)
        Me.cmdAvisosI.Name = "cmdAvisosI"
        Me.cmdAvisosI.Size = New System.Drawing.Size(248, 31)
        Me.cmdAvisosI.TabIndex = 93
        Me.cmdAvisosI.Text = "Avisos &Importantes"
        Me.cmdAvisosI.UseVisualStyleBackColor = False
        '
        'cmdNOVEMBRO
        '
        Me.cmdNOVEMBRO.BackColor = System.Drawing.Color.White
        Me.cmdNOVEMBRO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNOVEMBRO.ForeColor = System.Drawing.Color.Black
        Me.cmdNOVEMBRO.Location = New System.Drawing.Point(11, 372)
        Me.cmdNOVEMBRO.Name = "cmdNOVEMBRO"
        Me.cmdNOVEMBRO.Size = New System.Drawing.Size(112, 28)
        Me.cmdNOVEMBRO.TabIndex = 135
        Me.cmdNOVEMBRO.Text = "Novembro"
        Me.cmdNOVEMBRO.UseVisualStyleBackColor = False
        '
        'gbMenu_Relatorio
        '
        Me.gbMenu_Relatorio.Controls.Add(Me.cmdMenu_6_2_1)
        Me.gbMenu_Relatorio.Controls.Add(Me.cmdMenu_6_1_1)
        Me.gbMenu_Relatorio.Controls.Add(Me.cmdMenu_6_1_2)
        Me.gbMenu_Relatorio.Controls.Add(Me.cmdMenu_6_1_3)
        Me.gbMenu_Relatorio.ForeColor = System.Drawing.Color.Black
        Me.gbMenu_Relatorio.Location = New System.Drawing.Point(809, 40)
        Me.gbMenu_Relatorio.Name = "gbMenu_Relatorio"
        Me.gbMenu_Relatorio.Size = New System.Drawing.Size(267, 171)
        Me.gbMenu_Relatorio.TabIndex = 87
        Me.gbMenu_Relatorio.TabStop = False
        Me.gbMenu_Relatorio.Text = "Relatórios"
        '
        'cmdMenu_6_2_1
        '
        Me.cmdMenu_6_2_1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_6_2_1.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_6_2_1.Image = CType(resources.GetObject("cmdMenu_6_2_1.Image"), System.Drawing.Image)
        Me.cmdMenu_6_2_1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_6_2_1.Location = New System.Drawing.Point(20, 131)
        Me.cmdMenu_6_2_1.Name = "cmdMenu_6_2_1"
        Me.cmdMenu_6_2_1.Size = New System.Drawing.Size(222, 31)
        Me.cmdMenu_6_2_1.TabIndex = 13
        Me.cmdMenu_6_2_1.Text = "Gerador de Relatório"
        Me.cmdMenu_6_2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_6_2_1.UseVisualStyleBackColor = False
        '
        'cmdMenu_6_1_1
        '
        Me.cmdMenu_6_1_1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_6_1_1.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_6_1_1.Image = CType(resources.GetObject("cmdMenu_6_1_1.Image"), System.Drawing.Image)
        Me.cmdMenu_6_1_1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_6_1_1.Location = New System.Drawing.Point(20, 22)
        Me.cmdMenu_6_1_1.Name = "cmdMenu_6_1_1"
        Me.cmdMenu_6_1_1.Size = New System.Drawing.Size(222, 30)
        Me.cmdMenu_6_1_1.TabIndex = 10
        Me.cmdMenu_6_1_1.Text = "&Folha de Pagamento"
        Me.cmdMenu_6_1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_6_1_1.UseVisualStyleBackColor = False
        '
        'cmdMenu_6_1_2
        '
        Me.cmdMenu_6_1_2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_6_1_2.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_6_1_2.Image = CType(resources.GetObject("cmdMenu_6_1_2.Image"), System.Drawing.Image)
        Me.cmdMenu_6_1_2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_6_1_2.Location = New System.Drawing.Point(20, 58)
        Me.cmdMenu_6_1_2.Name = "cmdMenu_6_1_2"
        Me.cmdMenu_6_1_2.Size = New System.Drawing.Size(222, 31)
        Me.cmdMenu_6_1_2.TabIndex = 11
        Me.cmdMenu_6_1_2.Text = "&Resumo"
        Me.cmdMenu_6_1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_6_1_2.UseVisualStyleBackColor = False
        '
        'cmdMenu_6_1_3
        '
        Me.cmdMenu_6_1_3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_6_1_3.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_6_1_3.Image = CType(resources.GetObject("cmdMenu_6_1_3.Image"), System.Drawing.Image)
        Me.cmdMenu_6_1_3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_6_1_3.Location = New System.Drawing.Point(20, 95)
        Me.cmdMenu_6_1_3.Name = "cmdMenu_6_1_3"
        Me.cmdMenu_6_1_3.Size = New System.Drawing.Size(222, 30)
        Me.cmdMenu_6_1_3.TabIndex = 12
        Me.cmdMenu_6_1_3.Text = "Contracheque"
        Me.cmdMenu_6_1_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_6_1_3.UseVisualStyleBackColor = False
        '
        'cmdOUTUBRO
        '
        Me.cmdOUTUBRO.BackColor = System.Drawing.Color.White
        Me.cmdOUTUBRO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOUTUBRO.ForeColor = System.Drawing.Color.Black
        Me.cmdOUTUBRO.Location = New System.Drawing.Point(11, 342)
        Me.cmdOUTUBRO.Name = "cmdOUTUBRO"
        Me.cmdOUTUBRO.Size = New System.Drawing.Size(112, 27)
        Me.cmdOUTUBRO.TabIndex = 134
        Me.cmdOUTUBRO.Text = "Outubro"
        Me.cmdOUTUBRO.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = My.Resources.Resources.database__add__16x16
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.Location = New System.Drawing.Point(347, -153)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(252, 30)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "INCLUIR = Novo Mês/Ano"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.UseVisualStyleBackColor = False
        '
        'cmdSETEMBRO
        '
        Me.cmdSETEMBRO.BackColor = System.Drawing.Color.White
        Me.cmdSETEMBRO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSETEMBRO.ForeColor = System.Drawing.Color.Black
        Me.cmdSETEMBRO.Location = New System.Drawing.Point(11, 311)
        Me.cmdSETEMBRO.Name = "cmdSETEMBRO"
        Me.cmdSETEMBRO.Size = New System.Drawing.Size(112, 27)
        Me.cmdSETEMBRO.TabIndex = 133
        Me.cmdSETEMBRO.Text = "Setembro"
        Me.cmdSETEMBRO.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(347, -117)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(252, 31)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "ALTERAR = Outro Mês/Ano"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = False
        '
        'cmdAGOSTO
        '
        Me.cmdAGOSTO.BackColor = System.Drawing.Color.White
        Me.cmdAGOSTO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAGOSTO.ForeColor = System.Drawing.Color.Black
        Me.cmdAGOSTO.Location = New System.Drawing.Point(11, 280)
        Me.cmdAGOSTO.Name = "cmdAGOSTO"
        Me.cmdAGOSTO.Size = New System.Drawing.Size(112, 28)
        Me.cmdAGOSTO.TabIndex = 132
        Me.cmdAGOSTO.Text = "Agosto"
        Me.cmdAGOSTO.UseVisualStyleBackColor = False
        '
        'cmdJULHO
        '
        Me.cmdJULHO.BackColor = System.Drawing.Color.White
        Me.cmdJULHO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdJULHO.ForeColor = System.Drawing.Color.Black
        Me.cmdJULHO.Location = New System.Drawing.Point(11, 250)
        Me.cmdJULHO.Name = "cmdJULHO"
        Me.cmdJULHO.Size = New System.Drawing.Size(112, 28)
        Me.cmdJULHO.TabIndex = 131
        Me.cmdJULHO.Text = "Julho"
        Me.cmdJULHO.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(347, -80)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(252, 30)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "REABRIR = Novo Cálculo"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdJUNHO
        '
        Me.cmdJUNHO.BackColor = System.Drawing.Color.White
        Me.cmdJUNHO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdJUNHO.ForeColor = System.Drawing.Color.Black
        Me.cmdJUNHO.Location = New System.Drawing.Point(11, 220)
        Me.cmdJUNHO.Name = "cmdJUNHO"
        Me.cmdJUNHO.Size = New System.Drawing.Size(112, 28)
        Me.cmdJUNHO.TabIndex = 130
        Me.cmdJUNHO.Text = "Junho"
        Me.cmdJUNHO.UseVisualStyleBackColor = False
        '
        'gb_eSocial
        '
        Me.gb_eSocial.Controls.Add(Me.cmdeSocial200)
        Me.gb_eSocial.ForeColor = System.Drawing.Color.Black
        Me.gb_eSocial.Location = New System.Drawing.Point(1133, 42)
        Me.gb_eSocial.Name = "gb_eSocial"
        Me.gb_eSocial.Size = New System.Drawing.Size(262, 110)
        Me.gb_eSocial.TabIndex = 91
        Me.gb_eSocial.TabStop = False
        Me.gb_eSocial.Text = "eSocial"
        '
        'cmdeSocial200
        '
        Me.cmdeSocial200.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdeSocial200.ForeColor = System.Drawing.Color.Black
        Me.cmdeSocial200.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdeSocial200.Location = New System.Drawing.Point(8, 24)
        Me.cmdeSocial200.Name = "cmdeSocial200"
        Me.cmdeSocial200.Size = New System.Drawing.Size(245, 78)
        Me.cmdeSocial200.TabIndex = 90
        Me.cmdeSocial200.Text = "&eSocial" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Painel de Controle" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdeSocial200.UseVisualStyleBackColor = False
        '
        'cmdMAIO
        '
        Me.cmdMAIO.BackColor = System.Drawing.Color.White
        Me.cmdMAIO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMAIO.ForeColor = System.Drawing.Color.Black
        Me.cmdMAIO.Location = New System.Drawing.Point(11, 189)
        Me.cmdMAIO.Name = "cmdMAIO"
        Me.cmdMAIO.Size = New System.Drawing.Size(112, 28)
        Me.cmdMAIO.TabIndex = 129
        Me.cmdMAIO.Text = "Maio"
        Me.cmdMAIO.UseVisualStyleBackColor = False
        '
        'cmdABRIL
        '
        Me.cmdABRIL.BackColor = System.Drawing.Color.White
        Me.cmdABRIL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdABRIL.ForeColor = System.Drawing.Color.Black
        Me.cmdABRIL.Location = New System.Drawing.Point(11, 159)
        Me.cmdABRIL.Name = "cmdABRIL"
        Me.cmdABRIL.Size = New System.Drawing.Size(112, 28)
        Me.cmdABRIL.TabIndex = 128
        Me.cmdABRIL.Text = "Abril"
        Me.cmdABRIL.UseVisualStyleBackColor = False
        '
        'gbMenu_Mov
        '
        Me.gbMenu_Mov.Controls.Add(Me.cmdMenu_3_2)
        Me.gbMenu_Mov.Controls.Add(Me.cmdMenu_3_1)
        Me.gbMenu_Mov.ForeColor = System.Drawing.Color.Black
        Me.gbMenu_Mov.Location = New System.Drawing.Point(498, 37)
        Me.gbMenu_Mov.Name = "gbMenu_Mov"
        Me.gbMenu_Mov.Size = New System.Drawing.Size(272, 107)
        Me.gbMenu_Mov.TabIndex = 89
        Me.gbMenu_Mov.TabStop = False
        Me.gbMenu_Mov.Text = "Movimento do Mês"
        '
        'cmdMenu_3_2
        '
        Me.cmdMenu_3_2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_3_2.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_3_2.Image = CType(resources.GetObject("cmdMenu_3_2.Image"), System.Drawing.Image)
        Me.cmdMenu_3_2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_3_2.Location = New System.Drawing.Point(20, 61)
        Me.cmdMenu_3_2.Name = "cmdMenu_3_2"
        Me.cmdMenu_3_2.Size = New System.Drawing.Size(232, 30)
        Me.cmdMenu_3_2.TabIndex = 7
        Me.cmdMenu_3_2.Text = "Alterar/Excluir um MOV"
        Me.cmdMenu_3_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_3_2.UseVisualStyleBackColor = False
        '
        'cmdMenu_3_1
        '
        Me.cmdMenu_3_1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_3_1.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_3_1.Image = CType(resources.GetObject("cmdMenu_3_1.Image"), System.Drawing.Image)
        Me.cmdMenu_3_1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_3_1.Location = New System.Drawing.Point(20, 24)
        Me.cmdMenu_3_1.Name = "cmdMenu_3_1"
        Me.cmdMenu_3_1.Size = New System.Drawing.Size(232, 31)
        Me.cmdMenu_3_1.TabIndex = 6
        Me.cmdMenu_3_1.Text = "INCLUIR = Novo MOV"
        Me.cmdMenu_3_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_3_1.UseVisualStyleBackColor = False
        '
        'cmdMARCO
        '
        Me.cmdMARCO.BackColor = System.Drawing.Color.White
        Me.cmdMARCO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMARCO.ForeColor = System.Drawing.Color.Black
        Me.cmdMARCO.Location = New System.Drawing.Point(11, 129)
        Me.cmdMARCO.Name = "cmdMARCO"
        Me.cmdMARCO.Size = New System.Drawing.Size(112, 28)
        Me.cmdMARCO.TabIndex = 127
        Me.cmdMARCO.Text = "Março"
        Me.cmdMARCO.UseVisualStyleBackColor = False
        '
        'cmdMenu_9_3
        '
        Me.cmdMenu_9_3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_9_3.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_9_3.Image = CType(resources.GetObject("cmdMenu_9_3.Image"), System.Drawing.Image)
        Me.cmdMenu_9_3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_9_3.Location = New System.Drawing.Point(828, 261)
        Me.cmdMenu_9_3.Name = "cmdMenu_9_3"
        Me.cmdMenu_9_3.Size = New System.Drawing.Size(223, 30)
        Me.cmdMenu_9_3.TabIndex = 14
        Me.cmdMenu_9_3.Text = "Cópia de Segurança"
        Me.cmdMenu_9_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_9_3.UseVisualStyleBackColor = False
        '
        'cmdFEVEREIRO
        '
        Me.cmdFEVEREIRO.BackColor = System.Drawing.Color.White
        Me.cmdFEVEREIRO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFEVEREIRO.ForeColor = System.Drawing.Color.Black
        Me.cmdFEVEREIRO.Location = New System.Drawing.Point(11, 99)
        Me.cmdFEVEREIRO.Name = "cmdFEVEREIRO"
        Me.cmdFEVEREIRO.Size = New System.Drawing.Size(112, 27)
        Me.cmdFEVEREIRO.TabIndex = 126
        Me.cmdFEVEREIRO.Text = "Fevereiro"
        Me.cmdFEVEREIRO.UseVisualStyleBackColor = False
        '
        'gbMenu_Calculo
        '
        Me.gbMenu_Calculo.Controls.Add(Me.cmdMenu_5_3)
        Me.gbMenu_Calculo.Controls.Add(Me.cmdMenu_5_2)
        Me.gbMenu_Calculo.ForeColor = System.Drawing.Color.Black
        Me.gbMenu_Calculo.Location = New System.Drawing.Point(498, 206)
        Me.gbMenu_Calculo.Name = "gbMenu_Calculo"
        Me.gbMenu_Calculo.Size = New System.Drawing.Size(272, 106)
        Me.gbMenu_Calculo.TabIndex = 86
        Me.gbMenu_Calculo.TabStop = False
        Me.gbMenu_Calculo.Text = "Cálculo"
        '
        'cmdMenu_5_3
        '
        Me.cmdMenu_5_3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_5_3.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_5_3.Image = CType(resources.GetObject("cmdMenu_5_3.Image"), System.Drawing.Image)
        Me.cmdMenu_5_3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_5_3.Location = New System.Drawing.Point(20, 61)
        Me.cmdMenu_5_3.Name = "cmdMenu_5_3"
        Me.cmdMenu_5_3.Size = New System.Drawing.Size(232, 30)
        Me.cmdMenu_5_3.TabIndex = 9
        Me.cmdMenu_5_3.Text = "&Visualiza o Cálculo"
        Me.cmdMenu_5_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_5_3.UseVisualStyleBackColor = False
        '
        'cmdMenu_5_2
        '
        Me.cmdMenu_5_2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_5_2.ForeColor = System.Drawing.Color.Black
        Me.cmdMenu_5_2.Image = CType(resources.GetObject("cmdMenu_5_2.Image"), System.Drawing.Image)
        Me.cmdMenu_5_2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu_5_2.Location = New System.Drawing.Point(20, 24)
        Me.cmdMenu_5_2.Name = "cmdMenu_5_2"
        Me.cmdMenu_5_2.Size = New System.Drawing.Size(232, 31)
        Me.cmdMenu_5_2.TabIndex = 8
        Me.cmdMenu_5_2.Text = "Cálculo da Folha"
        Me.cmdMenu_5_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu_5_2.UseVisualStyleBackColor = False
        '
        'cmdJANEIRO
        '
        Me.cmdJANEIRO.BackColor = System.Drawing.Color.White
        Me.cmdJANEIRO.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdJANEIRO.ForeColor = System.Drawing.Color.Black
        Me.cmdJANEIRO.Location = New System.Drawing.Point(11, 68)
        Me.cmdJANEIRO.Name = "cmdJANEIRO"
        Me.cmdJANEIRO.Size = New System.Drawing.Size(112, 28)
        Me.cmdJANEIRO.TabIndex = 125
        Me.cmdJANEIRO.Text = "Janeiro"
        Me.cmdJANEIRO.UseVisualStyleBackColor = False
        '
        'cmdTeste16
        '
        Me.cmdTeste16.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdTeste16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTeste16.ForeColor = System.Drawing.Color.Red
        Me.cmdTeste16.Location = New System.Drawing.Point(1075, 411)
        Me.cmdTeste16.Name = "cmdTeste16"
        Me.cmdTeste16.Size = New System.Drawing.Size(241, 25)
        Me.cmdTeste16.TabIndex = 114
        Me.cmdTeste16.Text = "Teste Rotinas"
        Me.cmdTeste16.UseVisualStyleBackColor = False
        Me.cmdTeste16.Visible = False
        '
        'cmd_Suporte
        '
        Me.cmd_Suporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Suporte.ForeColor = System.Drawing.Color.Black
        Me.cmd_Suporte.Image = My.Resources.Resources.Search
        Me.cmd_Suporte.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Suporte.Location = New System.Drawing.Point(14, 36)
        Me.cmd_Suporte.Name = "cmd_Suporte"
        Me.cmd_Suporte.Size = New System.Drawing.Size(245, 55)
        Me.cmd_Suporte.TabIndex = 116
        Me.cmd_Suporte.Text = "&1-Preciso de SUPORTE"
        Me.cmd_Suporte.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Suporte.UseVisualStyleBackColor = True
        '
        'lblAvisoProv3
        '
        Me.lblAvisoProv3.AutoSize = True
        Me.lblAvisoProv3.BackColor = System.Drawing.Color.LimeGreen
        Me.lblAvisoProv3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAvisoProv3.Font = New System.Drawing.Font("Verdana", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvisoProv3.ForeColor = System.Drawing.Color.Black
        Me.lblAvisoProv3.Location = New System.Drawing.Point(932, 826)
        Me.lblAvisoProv3.Name = "lblAvisoProv3"
        Me.lblAvisoProv3.Size = New System.Drawing.Size(249, 22)
        Me.lblAvisoProv3.TabIndex = 113
        Me.lblAvisoProv3.Text = "Mensagem Especial RAIS"
        Me.lblAvisoProv3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAvisoProv3.Visible = False
        '
        'chkMenuCovid
        '
        Me.chkMenuCovid.AutoSize = True
        Me.chkMenuCovid.BackColor = System.Drawing.Color.Gainsboro
        Me.chkMenuCovid.ForeColor = System.Drawing.Color.Black
        Me.chkMenuCovid.Location = New System.Drawing.Point(688, 931)
        Me.chkMenuCovid.Name = "chkMenuCovid"
        Me.chkMenuCovid.Size = New System.Drawing.Size(256, 21)
        Me.chkMenuCovid.TabIndex = 117
        Me.chkMenuCovid.Text = "&Mostrar Opções Covid19 (2021)"
        Me.chkMenuCovid.UseVisualStyleBackColor = False
        Me.chkMenuCovid.Visible = False
        '
        'gb_Covid
        '
        Me.gb_Covid.BackColor = System.Drawing.SystemColors.Desktop
        Me.gb_Covid.Controls.Add(Me.cmdAjudaPorTexto)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_Ferias2012_F13)
        Me.gb_Covid.Controls.Add(Me.lblCopia10)
        Me.gb_Covid.Controls.Add(Me.gb_Covid2)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_Ferias_Perda)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_ListaFerias202012)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_Interromper)
        Me.gb_Covid.Controls.Add(Me.lblTela)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_Listagem)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_Cancela)
        Me.gb_Covid.Controls.Add(Me.cmdBEM1)
        Me.gb_Covid.Controls.Add(Me.cmdBEM_Ferias)
        Me.gb_Covid.Controls.Add(Me.cmdBEM2)
        Me.gb_Covid.Controls.Add(Me.lblDataBase)
        Me.gb_Covid.ForeColor = System.Drawing.Color.Black
        Me.gb_Covid.Location = New System.Drawing.Point(1876, 66)
        Me.gb_Covid.Name = "gb_Covid"
        Me.gb_Covid.Size = New System.Drawing.Size(330, 510)
        Me.gb_Covid.TabIndex = 116
        Me.gb_Covid.TabStop = False
        Me.gb_Covid.Text = "Covid19 - Lannelor e Empreg WEB"
        Me.gb_Covid.Visible = False
        '
        'cmdBEM_Ferias2012_F13
        '
        Me.cmdBEM_Ferias2012_F13.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_Ferias2012_F13.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM_Ferias2012_F13.Location = New System.Drawing.Point(8, 322)
        Me.cmdBEM_Ferias2012_F13.Name = "cmdBEM_Ferias2012_F13"
        Me.cmdBEM_Ferias2012_F13.Size = New System.Drawing.Size(314, 31)
        Me.cmdBEM_Ferias2012_F13.TabIndex = 125
        Me.cmdBEM_Ferias2012_F13.TabStop = False
        Me.cmdBEM_Ferias2012_F13.Text = "TRANSFERE 1/3 Ferias para Folha 13"
        Me.cmdBEM_Ferias2012_F13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_Ferias2012_F13.UseVisualStyleBackColor = False
        '
        'gb_Covid2
        '
        Me.gb_Covid2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.gb_Covid2.Controls.Add(Me.cmdBEM)
        Me.gb_Covid2.ForeColor = System.Drawing.Color.Black
        Me.gb_Covid2.Location = New System.Drawing.Point(3, 361)
        Me.gb_Covid2.Name = "gb_Covid2"
        Me.gb_Covid2.Size = New System.Drawing.Size(324, 76)
        Me.gb_Covid2.TabIndex = 122
        Me.gb_Covid2.TabStop = False
        Me.gb_Covid2.Text = "Arquivos APENAS Empregador WEB"
        Me.gb_Covid2.Visible = False
        '
        'cmdBEM
        '
        Me.cmdBEM.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdBEM.Location = New System.Drawing.Point(8, 29)
        Me.cmdBEM.Name = "cmdBEM"
        Me.cmdBEM.Size = New System.Drawing.Size(314, 32)
        Me.cmdBEM.TabIndex = 116
        Me.cmdBEM.TabStop = False
        Me.cmdBEM.Text = "NOVA Suspensão ou Redução"
        Me.cmdBEM.UseVisualStyleBackColor = False
        '
        'cmdBEM_Ferias_Perda
        '
        Me.cmdBEM_Ferias_Perda.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_Ferias_Perda.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM_Ferias_Perda.Location = New System.Drawing.Point(8, 214)
        Me.cmdBEM_Ferias_Perda.Name = "cmdBEM_Ferias_Perda"
        Me.cmdBEM_Ferias_Perda.Size = New System.Drawing.Size(314, 31)
        Me.cmdBEM_Ferias_Perda.TabIndex = 124
        Me.cmdBEM_Ferias_Perda.TabStop = False
        Me.cmdBEM_Ferias_Perda.Text = "Perda de Férias por Suspensão Covid"
        Me.cmdBEM_Ferias_Perda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_Ferias_Perda.UseVisualStyleBackColor = False
        '
        'cmdBEM_ListaFerias202012
        '
        Me.cmdBEM_ListaFerias202012.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_ListaFerias202012.ForeColor = System.Drawing.Color.White
        Me.cmdBEM_ListaFerias202012.Location = New System.Drawing.Point(8, 291)
        Me.cmdBEM_ListaFerias202012.Name = "cmdBEM_ListaFerias202012"
        Me.cmdBEM_ListaFerias202012.Size = New System.Drawing.Size(314, 32)
        Me.cmdBEM_ListaFerias202012.TabIndex = 123
        Me.cmdBEM_ListaFerias202012.TabStop = False
        Me.cmdBEM_ListaFerias202012.Text = "Listagem   1/3 Férias   12/2020"
        Me.cmdBEM_ListaFerias202012.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_ListaFerias202012.UseVisualStyleBackColor = False
        '
        'cmdBEM_Interromper
        '
        Me.cmdBEM_Interromper.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_Interromper.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM_Interromper.Location = New System.Drawing.Point(8, 146)
        Me.cmdBEM_Interromper.Name = "cmdBEM_Interromper"
        Me.cmdBEM_Interromper.Size = New System.Drawing.Size(314, 31)
        Me.cmdBEM_Interromper.TabIndex = 122
        Me.cmdBEM_Interromper.TabStop = False
        Me.cmdBEM_Interromper.Text = "INTERROMPER"
        Me.cmdBEM_Interromper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_Interromper.UseVisualStyleBackColor = False
        '
        'cmdBEM_Listagem
        '
        Me.cmdBEM_Listagem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_Listagem.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM_Listagem.Location = New System.Drawing.Point(8, 253)
        Me.cmdBEM_Listagem.Name = "cmdBEM_Listagem"
        Me.cmdBEM_Listagem.Size = New System.Drawing.Size(314, 31)
        Me.cmdBEM_Listagem.TabIndex = 120
        Me.cmdBEM_Listagem.TabStop = False
        Me.cmdBEM_Listagem.Text = "LISTAGEM - Redução/Suspensão"
        Me.cmdBEM_Listagem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_Listagem.UseVisualStyleBackColor = False
        '
        'cmdBEM_Cancela
        '
        Me.cmdBEM_Cancela.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_Cancela.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM_Cancela.Location = New System.Drawing.Point(8, 107)
        Me.cmdBEM_Cancela.Name = "cmdBEM_Cancela"
        Me.cmdBEM_Cancela.Size = New System.Drawing.Size(314, 31)
        Me.cmdBEM_Cancela.TabIndex = 119
        Me.cmdBEM_Cancela.TabStop = False
        Me.cmdBEM_Cancela.Text = "CANCELAR (Apagar)"
        Me.cmdBEM_Cancela.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_Cancela.UseVisualStyleBackColor = False
        '
        'cmdBEM1
        '
        Me.cmdBEM1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM1.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM1.Location = New System.Drawing.Point(8, 24)
        Me.cmdBEM1.Name = "cmdBEM1"
        Me.cmdBEM1.Size = New System.Drawing.Size(314, 32)
        Me.cmdBEM1.TabIndex = 117
        Me.cmdBEM1.TabStop = False
        Me.cmdBEM1.Text = "REDUÇÃO Salário/Carga Horária"
        Me.cmdBEM1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM1.UseVisualStyleBackColor = False
        '
        'cmdBEM_Ferias
        '
        Me.cmdBEM_Ferias.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM_Ferias.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM_Ferias.Location = New System.Drawing.Point(8, 181)
        Me.cmdBEM_Ferias.Name = "cmdBEM_Ferias"
        Me.cmdBEM_Ferias.Size = New System.Drawing.Size(276, 31)
        Me.cmdBEM_Ferias.TabIndex = 121
        Me.cmdBEM_Ferias.TabStop = False
        Me.cmdBEM_Ferias.Text = "Verifica 1/3 Ferias para 12/2020"
        Me.cmdBEM_Ferias.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM_Ferias.UseVisualStyleBackColor = False
        Me.cmdBEM_Ferias.Visible = False
        '
        'cmdBEM2
        '
        Me.cmdBEM2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBEM2.ForeColor = System.Drawing.Color.Black
        Me.cmdBEM2.Location = New System.Drawing.Point(8, 63)
        Me.cmdBEM2.Name = "cmdBEM2"
        Me.cmdBEM2.Size = New System.Drawing.Size(314, 32)
        Me.cmdBEM2.TabIndex = 118
        Me.cmdBEM2.TabStop = False
        Me.cmdBEM2.Text = "SUSPENSÃO Contrato"
        Me.cmdBEM2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBEM2.UseVisualStyleBackColor = False
        '
        'chkMenuBotoes
        '
        Me.chkMenuBotoes.AutoSize = True
        Me.chkMenuBotoes.BackColor = System.Drawing.Color.Gainsboro
        Me.chkMenuBotoes.Checked = True
        Me.chkMenuBotoes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMenuBotoes.ForeColor = System.Drawing.Color.Black
        Me.chkMenuBotoes.Location = New System.Drawing.Point(141, 57)
        Me.chkMenuBotoes.Name = "chkMenuBotoes"
        Me.chkMenuBotoes.Size = New System.Drawing.Size(203, 21)
        Me.chkMenuBotoes.TabIndex = 87
        Me.chkMenuBotoes.Text = "&Mostrar Menu de Botões"
        Me.chkMenuBotoes.UseVisualStyleBackColor = False
        '
        'gb_Extra
        '
        Me.gb_Extra.Controls.Add(Me.Button8)
        Me.gb_Extra.Controls.Add(Me.cmdInvisivel)
        Me.gb_Extra.Controls.Add(Me.Button7)
        Me.gb_Extra.Controls.Add(Me.cmdCEP)
        Me.gb_Extra.Controls.Add(Me.cmdCopia10_Verifica)
        Me.gb_Extra.Controls.Add(Me.Button2)
        Me.gb_Extra.Controls.Add(Me.cmdImportacao)
        Me.gb_Extra.Controls.Add(Me.cmdLimpaCopias)
        Me.gb_Extra.Controls.Add(Me.cmdVendas)
        Me.gb_Extra.Controls.Add(Me.cmdNF)
        Me.gb_Extra.Controls.Add(Me.cmdCopiaNova)
        Me.gb_Extra.Controls.Add(Me.cmdemail)
        Me.gb_Extra.Controls.Add(Me.cmdAmazon)
        Me.gb_Extra.Controls.Add(Me.cmdCopia10Teste)
        Me.gb_Extra.Controls.Add(Me.cmdCopia10)
        Me.gb_Extra.Controls.Add(Me.txtProv)
        Me.gb_Extra.Controls.Add(Me.cmdDRARITIA_Senha)
        Me.gb_Extra.Location = New System.Drawing.Point(1596, 42)
        Me.gb_Extra.Name = "gb_Extra"
        Me.gb_Extra.Size = New System.Drawing.Size(216, 534)
        Me.gb_Extra.TabIndex = 88
        Me.gb_Extra.TabStop = False
        Me.gb_Extra.Text = "DRARITIA"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(9, 479)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(110, 24)
        Me.Button8.TabIndex = 112
        Me.Button8.Text = "XML-Arquivos"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'cmdInvisivel
        '
        Me.cmdInvisivel.BackColor = System.Drawing.Color.Beige
        Me.cmdInvisivel.ForeColor = System.Drawing.Color.Red
        Me.cmdInvisivel.Location = New System.Drawing.Point(3, 149)
        Me.cmdInvisivel.Name = "cmdInvisivel"
        Me.cmdInvisivel.Size = New System.Drawing.Size(84, 34)
        Me.cmdInvisivel.TabIndex = 110
        Me.cmdInvisivel.TabStop = False
        Me.cmdInvisivel.Text = "Invisivel"
        Me.cmdInvisivel.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(8, 503)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(111, 23)
        Me.Button7.TabIndex = 111
        Me.Button7.Text = "XML-Format"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'cmdCEP
        '
        Me.cmdCEP.BackColor = System.Drawing.Color.DimGray
        Me.cmdCEP.Location = New System.Drawing.Point(3, 453)
        Me.cmdCEP.Name = "cmdCEP"
        Me.cmdCEP.Size = New System.Drawing.Size(189, 29)
        Me.cmdCEP.TabIndex = 110
        Me.cmdCEP.Text = "CEP"
        Me.cmdCEP.UseVisualStyleBackColor = False
        '
        'cmdCopia10_Verifica
        '
        Me.cmdCopia10_Verifica.ForeColor = System.Drawing.Color.Black
        Me.cmdCopia10_Verifica.Location = New System.Drawing.Point(3, 120)
        Me.cmdCopia10_Verifica.Name = "cmdCopia10_Verifica"
        Me.cmdCopia10_Verifica.Size = New System.Drawing.Size(155, 27)
        Me.cmdCopia10_Verifica.TabIndex = 109
        Me.cmdCopia10_Verifica.Text = "Copia10 - Verifica"
        Me.cmdCopia10_Verifica.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.DimGray
        Me.Button2.Location = New System.Drawing.Point(3, 416)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(189, 29)
        Me.Button2.TabIndex = 106
        Me.Button2.Text = "Pesquisa em XML"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'cmdImportacao
        '
        Me.cmdImportacao.BackColor = System.Drawing.Color.Gray
        Me.cmdImportacao.ForeColor = System.Drawing.Color.Black
        Me.cmdImportacao.Location = New System.Drawing.Point(3, 348)
        Me.cmdImportacao.Name = "cmdImportacao"
        Me.cmdImportacao.Size = New System.Drawing.Size(189, 29)
        Me.cmdImportacao.TabIndex = 107
        Me.cmdImportacao.Text = "Importar Cliente Novo"
        Me.cmdImportacao.UseVisualStyleBackColor = False
        Me.cmdImportacao.Visible = False
        '
        'cmdLimpaCopias
        '
        Me.cmdLimpaCopias.BackColor = System.Drawing.Color.Orange
        Me.cmdLimpaCopias.Location = New System.Drawing.Point(3, 223)
        Me.cmdLimpaCopias.Name = "cmdLimpaCopias"
        Me.cmdLimpaCopias.Size = New System.Drawing.Size(133, 31)
        Me.cmdLimpaCopias.TabIndex = 106
        Me.cmdLimpaCopias.Text = "Limpa Cópias"
        Me.cmdLimpaCopias.UseVisualStyleBackColor = False
        '
        'cmdVendas
        '
        Me.cmdVendas.BackColor = System.Drawing.Color.Green
        Me.cmdVendas.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdVendas.Location = New System.Drawing.Point(3, 53)
        Me.cmdVendas.Name = "cmdVendas"
        Me.cmdVendas.Size = New System.Drawing.Size(169, 38)
        Me.cmdVendas.TabIndex = 92
        Me.cmdVendas.TabStop = False
        Me.cmdVendas.Text = "Registro de VENDA"
        Me.cmdVendas.UseVisualStyleBackColor = False
        '
        'cmdNF
        '
        Me.cmdNF.BackColor = System.Drawing.Color.Beige
        Me.cmdNF.ForeColor = System.Drawing.Color.Red
        Me.cmdNF.Location = New System.Drawing.Point(3, 87)
        Me.cmdNF.Name = "cmdNF"
        Me.cmdNF.Size = New System.Drawing.Size(84, 34)
        Me.cmdNF.TabIndex = 93
        Me.cmdNF.TabStop = False
        Me.cmdNF.Text = "NF"
        Me.cmdNF.UseVisualStyleBackColor = False
        '
        'cmdCopiaNova
        '
        Me.cmdCopiaNova.BackColor = System.Drawing.Color.Gold
        Me.cmdCopiaNova.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopiaNova.Location = New System.Drawing.Point(126, 510)
        Me.cmdCopiaNova.Name = "cmdCopiaNova"
        Me.cmdCopiaNova.Size = New System.Drawing.Size(142, 31)
        Me.cmdCopiaNova.TabIndex = 94
        Me.cmdCopiaNova.TabStop = False
        Me.cmdCopiaNova.Text = "Copia10 - Nova - Controle"
        Me.cmdCopiaNova.UseVisualStyleBackColor = False
        '
        'cmdemail
        '
        Me.cmdemail.ForeColor = System.Drawing.Color.Black
        Me.cmdemail.Location = New System.Drawing.Point(8, 309)
        Me.cmdemail.Name = "cmdemail"
        Me.cmdemail.Size = New System.Drawing.Size(200, 29)
        Me.cmdemail.TabIndex = 102
        Me.cmdemail.Text = "Teste de email"
        Me.cmdemail.UseVisualStyleBackColor = True
        Me.cmdemail.Visible = False
        '
        'cmdAmazon
        '
        Me.cmdAmazon.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.cmdAmazon.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdAmazon.Location = New System.Drawing.Point(8, 340)
        Me.cmdAmazon.Name = "cmdAmazon"
        Me.cmdAmazon.Size = New System.Drawing.Size(124, 36)
        Me.cmdAmazon.TabIndex = 93
        Me.cmdAmazon.TabStop = False
        Me.cmdAmazon.Text = "Amazon S3"
        Me.cmdAmazon.UseVisualStyleBackColor = False
        Me.cmdAmazon.Visible = False
        '
        'cmdCopia10Teste
        '
        Me.cmdCopia10Teste.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdCopia10Teste.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdCopia10Teste.Location = New System.Drawing.Point(3, 385)
        Me.cmdCopia10Teste.Name = "cmdCopia10Teste"
        Me.cmdCopia10Teste.Size = New System.Drawing.Size(189, 25)
        Me.cmdCopia10Teste.TabIndex = 91
        Me.cmdCopia10Teste.TabStop = False
        Me.cmdCopia10Teste.Text = "Copia10 = TESTE"
        Me.cmdCopia10Teste.UseVisualStyleBackColor = False
        Me.cmdCopia10Teste.Visible = False
        '
        'cmdCopia10
        '
        Me.cmdCopia10.BackColor = System.Drawing.Color.LightSeaGreen
        Me.cmdCopia10.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.cmdCopia10.Location = New System.Drawing.Point(3, 261)
        Me.cmdCopia10.Name = "cmdCopia10"
        Me.cmdCopia10.Size = New System.Drawing.Size(88, 28)
        Me.cmdCopia10.TabIndex = 90
        Me.cmdCopia10.TabStop = False
        Me.cmdCopia10.Text = "Copia10"
        Me.cmdCopia10.UseVisualStyleBackColor = False
        '
        'cmdDRARITIA_Senha
        '
        Me.cmdDRARITIA_Senha.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdDRARITIA_Senha.ForeColor = System.Drawing.Color.Black
        Me.cmdDRARITIA_Senha.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDRARITIA_Senha.Location = New System.Drawing.Point(3, 18)
        Me.cmdDRARITIA_Senha.Name = "cmdDRARITIA_Senha"
        Me.cmdDRARITIA_Senha.Size = New System.Drawing.Size(161, 42)
        Me.cmdDRARITIA_Senha.TabIndex = 15
        Me.cmdDRARITIA_Senha.Text = "SENHA"
        Me.cmdDRARITIA_Senha.UseVisualStyleBackColor = False
        '
        'lblAguarde
        '
        Me.lblAguarde.AutoSize = True
        Me.lblAguarde.BackColor = System.Drawing.Color.Snow
        Me.lblAguarde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAguarde.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAguarde.ForeColor = System.Drawing.Color.Red
        Me.lblAguarde.Location = New System.Drawing.Point(144, 600)
        Me.lblAguarde.Name = "lblAguarde"
        Me.lblAguarde.Size = New System.Drawing.Size(348, 31)
        Me.lblAguarde.TabIndex = 90
        Me.lblAguarde.Text = "Lannelor  -   Processando...."
        Me.lblAguarde.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAguarde.Visible = False
        '
        'Menu_Eventuais_Esocial_Gravacao_CargaInicial
        '
        Me.Menu_Eventuais_Esocial_Gravacao_CargaInicial.Index = -1
        Me.Menu_Eventuais_Esocial_Gravacao_CargaInicial.Text = "1- Carga da Empresa"
        '
        'Menu_eSocial_Gerenciamento_Pendencias_Remessa
        '
        Me.Menu_eSocial_Gerenciamento_Pendencias_Remessa.Index = -1
        Me.Menu_eSocial_Gerenciamento_Pendencias_Remessa.Text = "1 - Listagem da Posição das Remessa"
        '
        'Button5
        '
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(1865, 586)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(148, 29)
        Me.Button5.TabIndex = 104
        Me.Button5.Text = "email de Erro"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
    End Sub

#End Region
End Class
