Partial Class Frm200
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm200))
        '
        'cmdINSS_2020
        '
        Me.cmdINSS_2020.BackColor = System.Drawing.Color.Red
        Me.cmdINSS_2020.ForeColor = System.Drawing.Color.White
        Me.cmdINSS_2020.Location = New System.Drawing.Point(13, 955)
        Me.cmdINSS_2020.Name = "cmdINSS_2020"
        Me.cmdINSS_2020.Size = New System.Drawing.Size(279, 26)
        Me.cmdINSS_2020.TabIndex = 114
        Me.cmdINSS_2020.Text = "INSS 2019/2020 - Comparativo"
        Me.cmdINSS_2020.UseVisualStyleBackColor = False
        Me.cmdINSS_2020.Visible = False
        '
        'LinkFAP
        '
        Me.LinkFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkFAP.Location = New System.Drawing.Point(1282, 619)
        Me.LinkFAP.Name = "LinkFAP"
        Me.LinkFAP.Size = New System.Drawing.Size(59, 16)
        Me.LinkFAP.TabIndex = 115
        Me.LinkFAP.TabStop = True
        Me.LinkFAP.Text = "http://www.previdencia.gov.br/saude-e-seguranca-do-trabalhador/politicas-de-preven" &
    "cao/fator-acidentario-de-prevencao-fap/"
        Me.LinkFAP.Visible = False
        '
        'cmdExcel
        '
        Me.cmdExcel.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdExcel.Location = New System.Drawing.Point(987, 886)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(181, 26)
        Me.cmdExcel.TabIndex = 124
        Me.cmdExcel.Text = "Teste Leitura Excel"
        Me.cmdExcel.UseVisualStyleBackColor = False
        Me.cmdExcel.Visible = False
        '
        'cmdGarvelor_HelpDesk
        '
        Me.cmdGarvelor_HelpDesk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGarvelor_HelpDesk.ForeColor = System.Drawing.Color.Black
        Me.cmdGarvelor_HelpDesk.Image = CType(resources.GetObject("cmdGarvelor_HelpDesk.Image"), System.Drawing.Image)
        Me.cmdGarvelor_HelpDesk.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdGarvelor_HelpDesk.Location = New System.Drawing.Point(13, 988)
        Me.cmdGarvelor_HelpDesk.Name = "cmdGarvelor_HelpDesk"
        Me.cmdGarvelor_HelpDesk.Size = New System.Drawing.Size(187, 43)
        Me.cmdGarvelor_HelpDesk.TabIndex = 37
        Me.cmdGarvelor_HelpDesk.Tag = "Aqui você deixa Registrado sua Dúvida"
        Me.cmdGarvelor_HelpDesk.Text = "Suporte: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      Enviar Mensagem" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGarvelor_HelpDesk.UseVisualStyleBackColor = False
        Me.cmdGarvelor_HelpDesk.Visible = False
        '
        'cmdCodigoCliente
        '
        Me.cmdCodigoCliente.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdCodigoCliente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCodigoCliente.ForeColor = System.Drawing.Color.Black
        Me.cmdCodigoCliente.Image = CType(resources.GetObject("cmdCodigoCliente.Image"), System.Drawing.Image)
        Me.cmdCodigoCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCodigoCliente.Location = New System.Drawing.Point(1285, 546)
        Me.cmdCodigoCliente.Name = "cmdCodigoCliente"
        Me.cmdCodigoCliente.Size = New System.Drawing.Size(243, 54)
        Me.cmdCodigoCliente.TabIndex = 58
        Me.cmdCodigoCliente.Text = "Meu Código Definitivo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "no Lannelor"
        Me.cmdCodigoCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCodigoCliente.UseVisualStyleBackColor = False
        Me.cmdCodigoCliente.Visible = False
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComprar.ForeColor = System.Drawing.Color.Red
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdComprar.Location = New System.Drawing.Point(1033, 546)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(202, 54)
        Me.cmdComprar.TabIndex = 54
        Me.cmdComprar.Text = "Simular e/ou" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contratar Licença"
        Me.cmdComprar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComprar.UseVisualStyleBackColor = False
        Me.cmdComprar.Visible = False
        '
        'pbLogo
        '
        Me.pbLogo.ErrorImage = CType(resources.GetObject("pbLogo.ErrorImage"), System.Drawing.Image)
        Me.pbLogo.Image = Global.Lannelor.My.Resources.Resources.lannelor_48
        Me.pbLogo.Location = New System.Drawing.Point(13, 15)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(63, 58)
        Me.pbLogo.TabIndex = 23
        Me.pbLogo.TabStop = False
        '
        'cmdMenu
        '
        Me.cmdMenu.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu.Image = Global.Lannelor.My.Resources.Resources.rewind_32
        Me.cmdMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMenu.Location = New System.Drawing.Point(16, 897)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.Size = New System.Drawing.Size(114, 43)
        Me.cmdMenu.TabIndex = 0
        Me.cmdMenu.TabStop = False
        Me.cmdMenu.Text = "Menu Principal"
        Me.cmdMenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMenu.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.ForeColor = System.Drawing.Color.DimGray
        Me.Button9.Location = New System.Drawing.Point(740, 858)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(184, 28)
        Me.Button9.TabIndex = 125
        Me.Button9.Text = "Teste Gravar Excel"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'gb_Suporte
        '
        Me.gb_Suporte.BackColor = System.Drawing.Color.Gainsboro
        Me.gb_Suporte.Controls.Add(Me.cmdVoltar)
        Me.gb_Suporte.Controls.Add(Me.cmd_Suporte)
        Me.gb_Suporte.Controls.Add(Me.cmdTeamViewer)
        Me.gb_Suporte.Controls.Add(Me.cmdVideo)
        Me.gb_Suporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Suporte.ForeColor = System.Drawing.Color.Black
        Me.gb_Suporte.Location = New System.Drawing.Point(1451, 814)
        Me.gb_Suporte.Name = "gb_Suporte"
        Me.gb_Suporte.Size = New System.Drawing.Size(266, 335)
        Me.gb_Suporte.TabIndex = 126
        Me.gb_Suporte.TabStop = False
        Me.gb_Suporte.Text = "Suporte"
        Me.gb_Suporte.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.ForeColor = System.Drawing.Color.Black
        Me.cmdVoltar.Image = Global.Lannelor.My.Resources.Resources.left_32
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(14, 272)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(245, 55)
        Me.cmdVoltar.TabIndex = 117
        Me.cmdVoltar.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&9-Voltar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'chkSuporte
        '
        Me.chkSuporte.BackColor = System.Drawing.Color.Gainsboro
        Me.chkSuporte.ForeColor = System.Drawing.Color.Black
        Me.chkSuporte.Location = New System.Drawing.Point(141, 29)
        Me.chkSuporte.Name = "chkSuporte"
        Me.chkSuporte.Size = New System.Drawing.Size(219, 21)
        Me.chkSuporte.TabIndex = 127
        Me.chkSuporte.Text = "&Opções de Suporte"
        Me.chkSuporte.UseVisualStyleBackColor = False
        '
        'cmdINSS2024
        '
        Me.cmdINSS2024.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.cmdINSS2024.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdINSS2024.ForeColor = System.Drawing.Color.Black
        Me.cmdINSS2024.Location = New System.Drawing.Point(1755, 814)
        Me.cmdINSS2024.Name = "cmdINSS2024"
        Me.cmdINSS2024.Size = New System.Drawing.Size(167, 43)
        Me.cmdINSS2024.TabIndex = 128
        Me.cmdINSS2024.Text = "INSS 2023/2024 - Incluir Verbas de Ajuste"
        Me.cmdINSS2024.UseVisualStyleBackColor = False
        Me.cmdINSS2024.Visible = False
        '
        'cmdMSG
        '
        Me.cmdMSG.ForeColor = System.Drawing.Color.Black
        Me.cmdMSG.Location = New System.Drawing.Point(1737, 716)
        Me.cmdMSG.Name = "cmdMSG"
        Me.cmdMSG.Size = New System.Drawing.Size(155, 27)
        Me.cmdMSG.TabIndex = 129
        Me.cmdMSG.Text = "Form Mensagem"
        Me.cmdMSG.UseVisualStyleBackColor = True
        Me.cmdMSG.Visible = False
        '
        'cmdCoral
        '
        Me.cmdCoral.BackColor = System.Drawing.Color.White
        Me.cmdCoral.ForeColor = System.Drawing.Color.Red
        Me.cmdCoral.Location = New System.Drawing.Point(843, 638)
        Me.cmdCoral.Name = "cmdCoral"
        Me.cmdCoral.Size = New System.Drawing.Size(300, 27)
        Me.cmdCoral.TabIndex = 130
        Me.cmdCoral.Text = "Coral - Relatorio Planos de Saude"
        Me.cmdCoral.UseVisualStyleBackColor = False
        Me.cmdCoral.Visible = False
        '
        'Frm200
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 17)
        Me.BackColor = System.Drawing.Color.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1522, 1029)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCoral)
        Me.Controls.Add(Me.cmdMSG)
        Me.Controls.Add(Me.cmdINSS2024)
        Me.Controls.Add(Me.chkSuporte)
        Me.Controls.Add(Me.gb_Suporte)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.cmdExcel)
        Me.Controls.Add(Me.lblAvisoProv3)
        Me.Controls.Add(Me.chkMenuCovid)
        Me.Controls.Add(Me.gb_Covid)
        Me.Controls.Add(Me.LinkFAP)
        Me.Controls.Add(Me.cmdINSS_2020)
        Me.Controls.Add(Me.lblAvisoProv2)
        Me.Controls.Add(Me.cmdGarvelor_HelpDesk)
        Me.Controls.Add(Me.lblAvisoProv1)
        Me.Controls.Add(Me.lblFast)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.lblAguarde)
        Me.Controls.Add(Me.LBLMENSAG)
        Me.Controls.Add(Me.gb_Extra)
        Me.Controls.Add(Me.chkMenuBotoes)
        Me.Controls.Add(Me.gbMenu)
        Me.Controls.Add(Me.LinkVideo)
        Me.Controls.Add(Me.LinkCodigoCliente)
        Me.Controls.Add(Me.cmdCodigoCliente)
        Me.Controls.Add(Me.cmdComprar)
        Me.Controls.Add(Me.Link_Garvelor)
        Me.Controls.Add(Me.lblTunelTempo2)
        Me.Controls.Add(Me.cmdProv)
        Me.Controls.Add(Me.lblTunelTempo1)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.gp200)
        Me.Controls.Add(Me.cmdMenu)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "Frm200"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Sistema de Folha de Pagamento"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.gp200.ResumeLayout(False)
        Me.gbMenu_Cad_Funcionario.ResumeLayout(False)
        Me.gbMenu_Cad_Folha.ResumeLayout(False)
        Me.gbMenu.ResumeLayout(False)
        Me.gbMenu.PerformLayout()
        Me.gb_Avisos.ResumeLayout(False)
        Me.gbMenu_Relatorio.ResumeLayout(False)
        Me.gb_eSocial.ResumeLayout(False)
        Me.gbMenu_Mov.ResumeLayout(False)
        Me.gbMenu_Calculo.ResumeLayout(False)
        Me.gb_Covid.ResumeLayout(False)
        Me.gb_Covid2.ResumeLayout(False)
        Me.gb_Extra.ResumeLayout(False)
        Me.gb_Extra.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Suporte.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
