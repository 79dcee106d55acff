' Drives a screen for recording one change across a selected set of employees, and its behaviour
' branches throughout on the shared global Opcao. ListREG holds the chosen employees. txtNovo
' takes the new value, which is reformatted on Enter and then handed to cmdGravar by focus and a
' sent Enter. cmdSele empties both lists and opens one of three selection screens (FrmFun1x,
' FrmListx or FrmRegSelx), passing parameters through the shared mParaForm array. Several handlers
' also resize ListREG, and the label and colour changes are made in matched pairs across focus
' events.
Partial Public Class FrmFun5
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFun5))
        Me.lblData1 = New System.Windows.Forms.Label()
        Me.lblData2 = New System.Windows.Forms.Label()
        Me.ListREG = New System.Windows.Forms.ListBox()
        Me.lblListREG = New System.Windows.Forms.Label()
        Me.lblNova1 = New System.Windows.Forms.Label()
        Me.lblNova2 = New System.Windows.Forms.Label()
        Me.txtNovo = New System.Windows.Forms.TextBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.cmdSele = New System.Windows.Forms.Button()
        Me.cmdOutra = New System.Windows.Forms.Button()
        Me.cmdOutra_Data = New System.Windows.Forms.Button()
        Me.lblTXTNova = New System.Windows.Forms.Label()
        Me.lblListDados = New System.Windows.Forms.Label()
        Me.ListDados = New System.Windows.Forms.ListBox()
        Me.chkFun5a = New System.Windows.Forms.CheckBox()
        Me.chkFun5b = New System.Windows.Forms.CheckBox()
        Me.cmdOutra_Data2 = New System.Windows.Forms.Button()
        Me.lblData22 = New System.Windows.Forms.Label()
        Me.lblData12 = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.chkSalarioInicial = New System.Windows.Forms.CheckBox()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblData1
        '
        Me.lblData1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData1.Location = New System.Drawing.Point(756, 19)
        Me.lblData1.Name = "lblData1"
        Me.lblData1.Size = New System.Drawing.Size(136, 16)
        Me.lblData1.TabIndex = 1
        Me.lblData1.Text = "Data Mudança eSocial"
        Me.lblData1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblData2
        '
        Me.lblData2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblData2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData2.Location = New System.Drawing.Point(756, 39)
        Me.lblData2.Name = "lblData2"
        Me.lblData2.Size = New System.Drawing.Size(135, 16)
        Me.lblData2.TabIndex = 2
        Me.lblData2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListREG
        '
        Me.ListREG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListREG.ItemHeight = 14
        Me.ListREG.Location = New System.Drawing.Point(20, 37)
        Me.ListREG.Name = "ListREG"
        Me.ListREG.Size = New System.Drawing.Size(702, 88)
        Me.ListREG.TabIndex = 3
        '
        'lblListREG
        '
        Me.lblListREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListREG.Location = New System.Drawing.Point(20, 17)
        Me.lblListREG.Name = "lblListREG"
        Me.lblListREG.Size = New System.Drawing.Size(600, 16)
        Me.lblListREG.TabIndex = 4
        Me.lblListREG.Text = "Funcionários Selecionados com suas Funções Atuais"
        Me.lblListREG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNova1
        '
        Me.lblNova1.AutoSize = True
        Me.lblNova1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova1.Location = New System.Drawing.Point(20, 191)
        Me.lblNova1.Name = "lblNova1"
        Me.lblNova1.Size = New System.Drawing.Size(166, 13)
        Me.lblNova1.TabIndex = 6
        Me.lblNova1.Text = "Nova Função a ser Gravada"
        Me.lblNova1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNova2
        '
        Me.lblNova2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNova2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNova2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova2.Location = New System.Drawing.Point(20, 210)
        Me.lblNova2.Name = "lblNova2"
        Me.lblNova2.Size = New System.Drawing.Size(440, 16)
        Me.lblNova2.TabIndex = 7
        Me.lblNova2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNova2.Visible = False
        '
        'txtNovo
        '
        Me.txtNovo.BackColor = System.Drawing.Color.White
        Me.txtNovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNovo.Location = New System.Drawing.Point(20, 259)
        Me.txtNovo.MaxLength = 4
        Me.txtNovo.Name = "txtNovo"
        Me.txtNovo.Size = New System.Drawing.Size(171, 21)
        Me.txtNovo.TabIndex = 14
        Me.txtNovo.Visible = False
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.White
        Me.lblAviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Red
        Me.lblAviso.Location = New System.Drawing.Point(20, 329)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(744, 16)
        Me.lblAviso.TabIndex = 15
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso.Visible = False
        '
        'cmdSele
        '
        Me.cmdSele.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSele.Location = New System.Drawing.Point(20, 302)
        Me.cmdSele.Name = "cmdSele"
        Me.cmdSele.Size = New System.Drawing.Size(297, 24)
        Me.cmdSele.TabIndex = 16
        Me.cmdSele.Text = "Cancelar e Fazer Nova &Seleção de Funcionários"
        '
        'cmdOutra
        '
        Me.cmdOutra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutra.Location = New System.Drawing.Point(486, 206)
        Me.cmdOutra.Name = "cmdOutra"
        Me.cmdOutra.Size = New System.Drawing.Size(211, 25)
        Me.cmdOutra.TabIndex = 17
        Me.cmdOutra.Text = "Escolher &Outra"
        Me.cmdOutra.UseVisualStyleBackColor = True
        '
        'cmdOutra_Data
        '
        Me.cmdOutra_Data.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutra_Data.Location = New System.Drawing.Point(756, 58)
        Me.cmdOutra_Data.Name = "cmdOutra_Data"
        Me.cmdOutra_Data.Size = New System.Drawing.Size(135, 24)
        Me.cmdOutra_Data.TabIndex = 18
        Me.cmdOutra_Data.Text = "Escolher Outra &Data"
        Me.cmdOutra_Data.UseVisualStyleBackColor = True
        '
        'lblTXTNova
        '
        Me.lblTXTNova.AutoSize = True
        Me.lblTXTNova.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTXTNova.Location = New System.Drawing.Point(20, 239)
        Me.lblTXTNova.Name = "lblTXTNova"
        Me.lblTXTNova.Size = New System.Drawing.Size(166, 13)
        Me.lblTXTNova.TabIndex = 19
        Me.lblTXTNova.Text = "Nova Função a ser Gravada"
        Me.lblTXTNova.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTXTNova.Visible = False
        '
        'lblListDados
        '
        Me.lblListDados.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListDados.Location = New System.Drawing.Point(20, 142)
        Me.lblListDados.Name = "lblListDados"
        Me.lblListDados.Size = New System.Drawing.Size(360, 16)
        Me.lblListDados.TabIndex = 20
        Me.lblListDados.Text = "Lista com Dados"
        Me.lblListDados.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListDados
        '
        Me.ListDados.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListDados.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDados.ItemHeight = 14
        Me.ListDados.Location = New System.Drawing.Point(20, 161)
        Me.ListDados.Name = "ListDados"
        Me.ListDados.Size = New System.Drawing.Size(702, 18)
        Me.ListDados.TabIndex = 21
        '
        'chkFun5a
        '
        Me.chkFun5a.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFun5a.Location = New System.Drawing.Point(245, 261)
        Me.chkFun5a.Name = "chkFun5a"
        Me.chkFun5a.Size = New System.Drawing.Size(321, 17)
        Me.chkFun5a.TabIndex = 22
        Me.chkFun5a.Text = "Liberar Falta de outras Folhas apenas para Registro"
        Me.chkFun5a.UseVisualStyleBackColor = True
        Me.chkFun5a.Visible = False
        '
        'chkFun5b
        '
        Me.chkFun5b.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFun5b.Location = New System.Drawing.Point(245, 281)
        Me.chkFun5b.Name = "chkFun5b"
        Me.chkFun5b.Size = New System.Drawing.Size(321, 17)
        Me.chkFun5b.TabIndex = 23
        Me.chkFun5b.Text = "Falta Justificada (NÃO será descontada no Cálculo)"
        Me.chkFun5b.UseVisualStyleBackColor = True
        Me.chkFun5b.Visible = False
        '
        'cmdOutra_Data2
        '
        Me.cmdOutra_Data2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutra_Data2.Location = New System.Drawing.Point(754, 124)
        Me.cmdOutra_Data2.Name = "cmdOutra_Data2"
        Me.cmdOutra_Data2.Size = New System.Drawing.Size(135, 24)
        Me.cmdOutra_Data2.TabIndex = 26
        Me.cmdOutra_Data2.Text = "Escolher Outra &Data"
        Me.cmdOutra_Data2.UseVisualStyleBackColor = True
        Me.cmdOutra_Data2.Visible = False
        '
        'lblData22
        '
        Me.lblData22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblData22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData22.Location = New System.Drawing.Point(754, 105)
        Me.lblData22.Name = "lblData22"
        Me.lblData22.Size = New System.Drawing.Size(135, 16)
        Me.lblData22.TabIndex = 25
        Me.lblData22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblData22.Visible = False
        '
        'lblData12
        '
        Me.lblData12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData12.Location = New System.Drawing.Point(756, 85)
        Me.lblData12.Name = "lblData12"
        Me.lblData12.Size = New System.Drawing.Size(133, 16)
        Me.lblData12.TabIndex = 24
        Me.lblData12.Text = "Data da Mudança"
        Me.lblData12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblData12.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(41, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(920, 64)
        Me.gbBarra.TabIndex = 46
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_16
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 17)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 47
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(602, 17)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "&OK=Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.chkSalarioInicial)
        Me.gbForm.Controls.Add(Me.lblListREG)
        Me.gbForm.Controls.Add(Me.lblData1)
        Me.gbForm.Controls.Add(Me.cmdOutra_Data2)
        Me.gbForm.Controls.Add(Me.lblData2)
        Me.gbForm.Controls.Add(Me.lblData22)
        Me.gbForm.Controls.Add(Me.ListREG)
        Me.gbForm.Controls.Add(Me.lblData12)
        Me.gbForm.Controls.Add(Me.lblNova1)
        Me.gbForm.Controls.Add(Me.chkFun5b)
        Me.gbForm.Controls.Add(Me.lblNova2)
        Me.gbForm.Controls.Add(Me.chkFun5a)
        Me.gbForm.Controls.Add(Me.txtNovo)
        Me.gbForm.Controls.Add(Me.ListDados)
        Me.gbForm.Controls.Add(Me.lblAviso)
        Me.gbForm.Controls.Add(Me.lblListDados)
        Me.gbForm.Controls.Add(Me.cmdSele)
        Me.gbForm.Controls.Add(Me.lblTXTNova)
        Me.gbForm.Controls.Add(Me.cmdOutra)
        Me.gbForm.Controls.Add(Me.cmdOutra_Data)
        Me.gbForm.Location = New System.Drawing.Point(41, 35)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(920, 372)
        Me.gbForm.TabIndex = 47
        Me.gbForm.TabStop = False
        '
        'chkSalarioInicial
        '
        Me.chkSalarioInicial.AutoSize = True
        Me.chkSalarioInicial.Location = New System.Drawing.Point(20, 131)
        Me.chkSalarioInicial.Name = "chkSalarioInicial"
        Me.chkSalarioInicial.Size = New System.Drawing.Size(193, 17)
        Me.chkSalarioInicial.TabIndex = 31
        Me.chkSalarioInicial.Text = "Alterar Apenas Salário &Inicial"
        Me.chkSalarioInicial.UseVisualStyleBackColor = True
        Me.chkSalarioInicial.Visible = False
        '
        'FrmFun5
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFun5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Mudanças nos Funcionários"
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Two independent checks run on the same keystroke: Delete removes the highlighted employee,
    ''' and Enter opens the dismissal-date prompt.
    ''' </summary>
    Private Sub ListREG_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListREG.KeyDown

        ' Pushes this procedure's name at the next ELLocal depth. The decrement at the end pops
        ' it, so every exit path must pass through that line.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmFun5.ListREG_KeyDown"

        'EXCLUI DA LISTA
        If e.KeyCode = Keys.Delete Then
            ' SelectedIndex is -1 when nothing is selected, and RemoveAt(-1) would throw, so
            ' Delete does nothing then.
            If ListREG.SelectedIndex <> -1 Then
                ListREG.Items.RemoveAt(ListREG.SelectedIndex)
            End If
        End If

        ' Termination (2-3-2): Enter on an employee asks his dismissal date in FrmTexto, whose
        ' RESCISAO_INFORMAR step puts it on the line (column 69).
        If e.KeyCode = Keys.Enter And Opcao = "RESCISAO_INFORMAR" And ListREG.SelectedIndex <> -1 Then
            mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
            mParaForm(11) = "Data da Demissão (DDMMAAAA)"
            mParaForm(101) = mParaForm(11)
            mParaForm(103) = 10
            mParaForm(20) = "DATA1"
            ' Pushes the option onto the Opcao1 stack at the next ELop depth, and nothing in this
            ' handler pops it.
            ELop = ELop + 1 : Opcao1(ELop) = "RESCISAO_INFORMAR"
            ' Called only after every mParaForm slot above is filled, so FrmTexto is configured
            ' from complete parameters.
            Call SR_ConfigForm.Configura_FrmTexto(0)
        End If

        ' The clamp keeps ELLocal from going below zero even if the pushes and pops get out of
        ' step.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub
    ''' <summary>
    ''' Shrinks ListREG to 102 pixels high; the Click handler below enlarges it to 120, so the list
    ''' grows while in use and shrinks when left.
    ''' </summary>
    Private Sub ListREG_LostFocus(sender As Object, e As System.EventArgs) Handles ListREG.LostFocus
        ListREG.Size = New System.Drawing.Size(600, 102)

        ' This hides the label through FrmFun5x, not through Me.
        If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Then
            FrmFun5x.lblNova2.Visible = False
        End If

    End Sub
    Private Sub ListREG_Click(sender As Object, e As System.EventArgs) Handles ListREG.Click
        ListREG.Size = New System.Drawing.Size(600, 120)

        ' Labels stay visible for RESCISAO_INFORMAR or any CAD_FUN_ALT option; for every other
        ' option both new-value labels are hidden.
        If Opcao <> "RESCISAO_INFORMAR" Then
            ' "CAD_FUN_ALT" is 11 characters, so every option starting with that prefix keeps the
            ' new-value labels visible.
            If Mid(Opcao, 1, 11) <> "CAD_FUN_ALT" Then
                Me.lblNova1.Visible = False
                Me.lblNova2.Visible = False
                Exit Sub
            End If
        End If

    End Sub

    Private Sub txtNovo_GotFocus(sender As Object, e As System.EventArgs) Handles txtNovo.GotFocus

        ' Paired with the Gainsboro colour set on LostFocus, so the box is white only while it has
        ' focus.
        Me.txtNovo.BackColor = Color.White     'COLORIDO

        ' Each branch sets Timer1x to 1 together with the hint text for its option; any other
        ' option leaves both values as they were.
        If Opcao = "CAD_FUN_ALT_PER" Then
            ' Percentages here are typed with two implied decimals, so 3000 means 30%.
            Timer1x = 1 : wwTimer1x = "% da PERICULOSIDADE com 2 decimais.  Exemplo: 30% = 3000"
        End If
        If Opcao = "CAD_FUN_ALT_INS" Then
            Timer1x = 1 : wwTimer1x = "% da INSALUBRIDADE com 2 decimais.  Exemplo: 20% = 2000"
        End If
        If Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
            Timer1x = 1 : wwTimer1x = "% da RISCO DE VIDA com 2 decimais.  Exemplo: 20% = 2000"
        End If
        If Opcao = "CAD_FUN_ALT_ADIANTA" Then
            ' The advance percentage is a whole number (40 means 40%). Str() puts a leading space
            ' before a positive company default.
            Timer1x = 1 : wwTimer1x = "% do ADIANTAMENTO.  Exemplo: 40% = 40 - Atenção: % Padrão da Empresa = " & Str(xRow_EMP("peradianta"))
        End If

    End Sub

    ''' <summary>
    ''' Only Enter is acted on; every other key reaches the box unchanged.
    ''' </summary>
    Private Sub txtNovo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNovo.KeyPress

        If e.KeyChar = ChrW(13) Then
            ' For suspension events the text is left unformatted and only the save step below
            ' runs.
            If Opcao <> "EVENTOS_SUSPENSOES_INFORMAR" Then
                ' Texto_Numero leaves its result in CampoNumero, which is read below. PONTUA
                ' leaves its formatted text in wwsNew(1).
                Call Texto_Numero(Me.txtNovo.Text)

                ' For the experience-contract option, Texto_Numero still runs but the typed text
                ' is never replaced.
                If Opcao <> "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                    ' The advance percentage skips PONTUA and takes wwsNew(1) as it stands.
                    If Opcao <> "CAD_FUN_ALT_ADIANTA" Then
                        w1 = Val(CampoNumero)
                        ' Example: if CampoNumero holds "3000", w1 becomes 3000 and is formatted
                        ' with 2 decimals before being written back.
                        Call PONTUA(w1, 2)
                        Me.txtNovo.Text = wwsNew(1)
                    Else
                        Me.txtNovo.Text = wwsNew(1)
                    End If
                End If
            End If

            ' Focus must move first so that the sent Enter presses cmdGravar instead of coming
            ' back to txtNovo.
            Me.cmdGravar.Focus() : SendKeys.Send("{ENTER}")
        End If

    End Sub

    Private Sub txtNovo_LostFocus(sender As Object, e As System.EventArgs) Handles txtNovo.LostFocus

        ' An individual salary is also formatted when the user leaves the box without pressing
        ' Enter.
        If Opcao = "EVENTOS_SALARIO_IND" Then
            Call Texto_Numero(Me.txtNovo.Text)
            w1 = Val(CampoNumero)
            Call PONTUA(w1, 2)
            Me.txtNovo.Text = wwsNew(1)
        End If

        ' Collapses ListREG to 18 pixels, the same height the designer gives ListDados.
        ListREG.Size = New System.Drawing.Size(600, 18)
        Me.txtNovo.BackColor = System.Drawing.Color.Gainsboro       'COLORIDO

    End Sub

    ''' <summary>
    ''' Each branch below that opens another form exits at once, so only one selection screen is
    ''' opened per click.
    ''' </summary>
    Private Sub cmdSele_Click(sender As Object, e As System.EventArgs) Handles cmdSele.Click

        ' Both lists are emptied before any new selection so that no earlier employees stay in
        ' them.
        ListREG.Items.Clear()
        ListDados.Items.Clear()

        Me.lblNova2.Text = "" : Me.txtNovo.Text = ""

        'SALARIO & EVENTOS
        If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_AFASTA_AFASTA_RET" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Then
            ' Exit so the normal employee selection below is not opened as well.
            FrmFun1x.Show() : FrmFun1x.TxtRegistro.Focus() : Exit Sub
        End If

        'NF´s - nova tomador
        If Opcao = "NF_TOMADOR" Then
            ' Fills the mParaForm slots that configure FrmListx as a list of active TOMADOR
            ' records for choosing a single entry.
            mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
            mParaForm(20) = "TOMADOR" : mParaForm(80) = "1" : mParaForm(82) = "0" : mParaForm(83) = "0"
            mParaForm(11) = "Lannelor: Listagem dos TOMADORES Ativos" : mParaForm(12) = "TOMADOR para Informar o Valor da NOTA FISCAL" : mParaForm(41) = "LISTSELE"
            FrmListx.Visible = True : FrmListx.Activate() : LOAD_FrmLIST() : LOAD_FrmLIST() : FrmListx.Focus()
            Exit Sub
        End If

        'NORMAL
        Call FrmRegSel_Original() : FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR FAIXAS SALARIAIS"

        'PEGAR TODOS OS NOMES
        FrmRegSel_Altera = 1 : mParaForm(201) = "" : mParaForm(202) = "" : mParaForm(203) = "" : mParaForm(204) = "" : mParaForm(205) = ""
        ' Together with the line above, clears the selection-filter slots so filters from an
        ' earlier selection do not carry over.
        mParaForm(211) = "" : mParaForm(212) = "" : mParaForm(213) = "" : mParaForm(215) = "" : mParaForm(216) = "" : mParaForm(217) = "" : mParaForm(218) = "" : mParaForm(219) = ""
        ' Runs after FrmRegSel_Original, so these status settings override whatever defaults it
        ' sets.
        If Opcao = "RESCISAO_INFORMAR" Then
            ' For rescissions the status filter is locked to active and notice-period staff, and
            ' dismissed staff are excluded.
            FrmRegSelx.GB_Situacao.Enabled = False : FrmRegSelx.chkSit_Ativo.Checked = True : FrmRegSelx.chkSit_Demitidos.Checked = False : FrmRegSelx.chkSit_AvisoP.Checked = True
        End If
        ' The selection form is filled before it is shown and configured after it is shown.
        Call Preenche_FrmRegSel() : FrmRegSelx.Show() : FrmRegSelx.ListRegs.Focus() : Call Configura_FrmRegSel()

    End Sub

    ''' <summary>
    ''' All setup is delegated to LOAD_FrmFun5, which runs once when the form first loads.
    ''' </summary>
    Private Sub FrmFun5_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call LOAD_FrmFun5()
    End Sub

End Class
