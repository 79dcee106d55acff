Partial Class Frm400
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm400))
        Me.gp400 = New System.Windows.Forms.GroupBox()
        Me.lbl442b = New System.Windows.Forms.Label()
        Me.lbl440b = New System.Windows.Forms.Label()
        Me.lbl442a = New System.Windows.Forms.Label()
        Me.lbl440a = New System.Windows.Forms.Label()
        Me.chk442 = New System.Windows.Forms.CheckBox()
        Me.chk440 = New System.Windows.Forms.CheckBox()
        Me.lbl439a = New System.Windows.Forms.Label()
        Me.lbl430a = New System.Windows.Forms.Label()
        Me.lbl430b = New System.Windows.Forms.Label()
        Me.chk430 = New System.Windows.Forms.CheckBox()
        Me.lbl439b = New System.Windows.Forms.Label()
        Me.chk439 = New System.Windows.Forms.CheckBox()
        Me.lbl441b = New System.Windows.Forms.Label()
        Me.lbl441a = New System.Windows.Forms.Label()
        Me.chk441 = New System.Windows.Forms.CheckBox()
        Me.lbl438b = New System.Windows.Forms.Label()
        Me.lbl438a = New System.Windows.Forms.Label()
        Me.chk438 = New System.Windows.Forms.CheckBox()
        Me.lbl437b = New System.Windows.Forms.Label()
        Me.lbl437a = New System.Windows.Forms.Label()
        Me.chk437 = New System.Windows.Forms.CheckBox()
        Me.lbl436b = New System.Windows.Forms.Label()
        Me.lbl436a = New System.Windows.Forms.Label()
        Me.chk436 = New System.Windows.Forms.CheckBox()
        Me.lbl435b = New System.Windows.Forms.Label()
        Me.lbl435a = New System.Windows.Forms.Label()
        Me.chk435 = New System.Windows.Forms.CheckBox()
        Me.lbl434b = New System.Windows.Forms.Label()
        Me.lbl434a = New System.Windows.Forms.Label()
        Me.chk434 = New System.Windows.Forms.CheckBox()
        Me.lbl433b = New System.Windows.Forms.Label()
        Me.lbl433a = New System.Windows.Forms.Label()
        Me.chk433 = New System.Windows.Forms.CheckBox()
        Me.lbl432b = New System.Windows.Forms.Label()
        Me.lbl432a = New System.Windows.Forms.Label()
        Me.chk432 = New System.Windows.Forms.CheckBox()
        Me.lbl431b = New System.Windows.Forms.Label()
        Me.lbl425b = New System.Windows.Forms.Label()
        Me.lbl431a = New System.Windows.Forms.Label()
        Me.chk431 = New System.Windows.Forms.CheckBox()
        Me.lbl425a = New System.Windows.Forms.Label()
        Me.chk425 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.lbl422b = New System.Windows.Forms.Label()
        Me.lbl422a = New System.Windows.Forms.Label()
        Me.chk422 = New System.Windows.Forms.CheckBox()
        Me.lbl421b = New System.Windows.Forms.Label()
        Me.lbl421a = New System.Windows.Forms.Label()
        Me.chk421 = New System.Windows.Forms.CheckBox()
        Me.lbl420b = New System.Windows.Forms.Label()
        Me.lbl420a = New System.Windows.Forms.Label()
        Me.chk420 = New System.Windows.Forms.CheckBox()
        Me.lbl419b = New System.Windows.Forms.Label()
        Me.lbl419a = New System.Windows.Forms.Label()
        Me.chk419 = New System.Windows.Forms.CheckBox()
        Me.lbl418b = New System.Windows.Forms.Label()
        Me.lbl417b = New System.Windows.Forms.Label()
        Me.lbl418a = New System.Windows.Forms.Label()
        Me.lbl417a = New System.Windows.Forms.Label()
        Me.chk418 = New System.Windows.Forms.CheckBox()
        Me.chk417 = New System.Windows.Forms.CheckBox()
        Me.lbl416b = New System.Windows.Forms.Label()
        Me.lbl415b = New System.Windows.Forms.Label()
        Me.lbl414b = New System.Windows.Forms.Label()
        Me.lbl413b = New System.Windows.Forms.Label()
        Me.lbl412b = New System.Windows.Forms.Label()
        Me.lbl411b = New System.Windows.Forms.Label()
        Me.lbl410b = New System.Windows.Forms.Label()
        Me.lbl409b = New System.Windows.Forms.Label()
        Me.lbl408b = New System.Windows.Forms.Label()
        Me.lbl407b = New System.Windows.Forms.Label()
        Me.lbl406b = New System.Windows.Forms.Label()
        Me.lbl405b = New System.Windows.Forms.Label()
        Me.lbl404b = New System.Windows.Forms.Label()
        Me.lbl403b = New System.Windows.Forms.Label()
        Me.lbl402b = New System.Windows.Forms.Label()
        Me.lbl401b = New System.Windows.Forms.Label()
        Me.lbl416a = New System.Windows.Forms.Label()
        Me.lbl415a = New System.Windows.Forms.Label()
        Me.lbl414a = New System.Windows.Forms.Label()
        Me.lbl413a = New System.Windows.Forms.Label()
        Me.lbl412a = New System.Windows.Forms.Label()
        Me.lbl411a = New System.Windows.Forms.Label()
        Me.lbl410a = New System.Windows.Forms.Label()
        Me.lbl409a = New System.Windows.Forms.Label()
        Me.lbl408a = New System.Windows.Forms.Label()
        Me.lbl407a = New System.Windows.Forms.Label()
        Me.lbl406a = New System.Windows.Forms.Label()
        Me.lbl405a = New System.Windows.Forms.Label()
        Me.lbl404a = New System.Windows.Forms.Label()
        Me.lbl403a = New System.Windows.Forms.Label()
        Me.lbl402a = New System.Windows.Forms.Label()
        Me.lbl401a = New System.Windows.Forms.Label()
        Me.chk416 = New System.Windows.Forms.CheckBox()
        Me.chk415 = New System.Windows.Forms.CheckBox()
        Me.chk414 = New System.Windows.Forms.CheckBox()
        Me.chk413 = New System.Windows.Forms.CheckBox()
        Me.chk412 = New System.Windows.Forms.CheckBox()
        Me.chk411 = New System.Windows.Forms.CheckBox()
        Me.chk410 = New System.Windows.Forms.CheckBox()
        Me.chk409 = New System.Windows.Forms.CheckBox()
        Me.chk408 = New System.Windows.Forms.CheckBox()
        Me.chk407 = New System.Windows.Forms.CheckBox()
        Me.chk406 = New System.Windows.Forms.CheckBox()
        Me.chk405 = New System.Windows.Forms.CheckBox()
        Me.chk404 = New System.Windows.Forms.CheckBox()
        Me.chk403 = New System.Windows.Forms.CheckBox()
        Me.chk402 = New System.Windows.Forms.CheckBox()
        Me.chk401 = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.cmdIniciar = New System.Windows.Forms.Button()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.cmdPDF = New System.Windows.Forms.Button()
        Me.cmdeMail = New System.Windows.Forms.Button()
        Me.chkTodasEmpresas = New System.Windows.Forms.CheckBox()
        Me.cmdHelp1 = New System.Windows.Forms.Button()
        Me.chkPDF = New System.Windows.Forms.CheckBox()
        Me.lblAviso2 = New System.Windows.Forms.Label()
        Me.lblAguarde = New System.Windows.Forms.Label()
        Me.List400w = New System.Windows.Forms.ListBox()
        Me.txt400 = New System.Windows.Forms.TextBox()
        Me.gp400.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gp400
        '
        Me.gp400.BackColor = System.Drawing.SystemColors.Control
        Me.gp400.Controls.Add(Me.lbl442b)
        Me.gp400.Controls.Add(Me.lbl440b)
        Me.gp400.Controls.Add(Me.lbl442a)
        Me.gp400.Controls.Add(Me.lbl440a)
        Me.gp400.Controls.Add(Me.chk442)
        Me.gp400.Controls.Add(Me.chk440)
        Me.gp400.Controls.Add(Me.lbl439a)
        Me.gp400.Controls.Add(Me.lbl430a)
        Me.gp400.Controls.Add(Me.lbl430b)
        Me.gp400.Controls.Add(Me.chk430)
        Me.gp400.Controls.Add(Me.lbl439b)
        Me.gp400.Controls.Add(Me.chk439)
        Me.gp400.Controls.Add(Me.lbl441b)
        Me.gp400.Controls.Add(Me.lbl441a)
        Me.gp400.Controls.Add(Me.chk441)
        Me.gp400.Controls.Add(Me.lbl438b)
        Me.gp400.Controls.Add(Me.lbl438a)
        Me.gp400.Controls.Add(Me.chk438)
        Me.gp400.Controls.Add(Me.lbl437b)
        Me.gp400.Controls.Add(Me.lbl437a)
        Me.gp400.Controls.Add(Me.chk437)
        Me.gp400.Controls.Add(Me.lbl436b)
        Me.gp400.Controls.Add(Me.lbl436a)
        Me.gp400.Controls.Add(Me.chk436)
        Me.gp400.Controls.Add(Me.lbl435b)
        Me.gp400.Controls.Add(Me.lbl435a)
        Me.gp400.Controls.Add(Me.chk435)
        Me.gp400.Controls.Add(Me.lbl434b)
        Me.gp400.Controls.Add(Me.lbl434a)
        Me.gp400.Controls.Add(Me.chk434)
        Me.gp400.Controls.Add(Me.lbl433b)
        Me.gp400.Controls.Add(Me.lbl433a)
        Me.gp400.Controls.Add(Me.chk433)
        Me.gp400.Controls.Add(Me.lbl432b)
        Me.gp400.Controls.Add(Me.lbl432a)
        Me.gp400.Controls.Add(Me.chk432)
        Me.gp400.Controls.Add(Me.lbl431b)
        Me.gp400.Controls.Add(Me.lbl425b)
        Me.gp400.Controls.Add(Me.lbl431a)
        Me.gp400.Controls.Add(Me.chk431)
        Me.gp400.Controls.Add(Me.lbl425a)
        Me.gp400.Controls.Add(Me.chk425)
        Me.gp400.Controls.Add(Me.CheckBox1)
        Me.gp400.Controls.Add(Me.lbl422b)
        Me.gp400.Controls.Add(Me.lbl422a)
        Me.gp400.Controls.Add(Me.chk422)
        Me.gp400.Controls.Add(Me.lbl421b)
        Me.gp400.Controls.Add(Me.lbl421a)
        Me.gp400.Controls.Add(Me.chk421)
        Me.gp400.Controls.Add(Me.lbl420b)
        Me.gp400.Controls.Add(Me.lbl420a)
        Me.gp400.Controls.Add(Me.chk420)
        Me.gp400.Controls.Add(Me.lbl419b)
        Me.gp400.Controls.Add(Me.lbl419a)
        Me.gp400.Controls.Add(Me.chk419)
        Me.gp400.Controls.Add(Me.lbl418b)
        Me.gp400.Controls.Add(Me.lbl417b)
        Me.gp400.Controls.Add(Me.lbl418a)
        Me.gp400.Controls.Add(Me.lbl417a)
        Me.gp400.Controls.Add(Me.chk418)
        Me.gp400.Controls.Add(Me.chk417)
        Me.gp400.Controls.Add(Me.lbl416b)
        Me.gp400.Controls.Add(Me.lbl415b)
        Me.gp400.Controls.Add(Me.lbl414b)
        Me.gp400.Controls.Add(Me.lbl413b)
        Me.gp400.Controls.Add(Me.lbl412b)
        Me.gp400.Controls.Add(Me.lbl411b)
        Me.gp400.Controls.Add(Me.lbl410b)
        Me.gp400.Controls.Add(Me.lbl409b)
        Me.gp400.Controls.Add(Me.lbl408b)
        Me.gp400.Controls.Add(Me.lbl407b)
        Me.gp400.Controls.Add(Me.lbl406b)
        Me.gp400.Controls.Add(Me.lbl405b)
        Me.gp400.Controls.Add(Me.lbl404b)
        Me.gp400.Controls.Add(Me.lbl403b)
        Me.gp400.Controls.Add(Me.lbl402b)
        Me.gp400.Controls.Add(Me.lbl401b)
        Me.gp400.Controls.Add(Me.lbl416a)
        Me.gp400.Controls.Add(Me.lbl415a)
        Me.gp400.Controls.Add(Me.lbl414a)
        Me.gp400.Controls.Add(Me.lbl413a)
        Me.gp400.Controls.Add(Me.lbl412a)
        Me.gp400.Controls.Add(Me.lbl411a)
        Me.gp400.Controls.Add(Me.lbl410a)
        Me.gp400.Controls.Add(Me.lbl409a)
        Me.gp400.Controls.Add(Me.lbl408a)
        Me.gp400.Controls.Add(Me.lbl407a)
        Me.gp400.Controls.Add(Me.lbl406a)
        Me.gp400.Controls.Add(Me.lbl405a)
        Me.gp400.Controls.Add(Me.lbl404a)
        Me.gp400.Controls.Add(Me.lbl403a)
        Me.gp400.Controls.Add(Me.lbl402a)
        Me.gp400.Controls.Add(Me.lbl401a)
        Me.gp400.Controls.Add(Me.chk416)
        Me.gp400.Controls.Add(Me.chk415)
        Me.gp400.Controls.Add(Me.chk414)
        Me.gp400.Controls.Add(Me.chk413)
        Me.gp400.Controls.Add(Me.chk412)
        Me.gp400.Controls.Add(Me.chk411)
        Me.gp400.Controls.Add(Me.chk410)
        Me.gp400.Controls.Add(Me.chk409)
        Me.gp400.Controls.Add(Me.chk408)
        Me.gp400.Controls.Add(Me.chk407)
        Me.gp400.Controls.Add(Me.chk406)
        Me.gp400.Controls.Add(Me.chk405)
        Me.gp400.Controls.Add(Me.chk404)
        Me.gp400.Controls.Add(Me.chk403)
        Me.gp400.Controls.Add(Me.chk402)
        Me.gp400.Controls.Add(Me.chk401)
        Me.gp400.Location = New System.Drawing.Point(6, 3)
        Me.gp400.Name = "gp400"
        Me.gp400.Size = New System.Drawing.Size(1178, 513)
        Me.gp400.TabIndex = 0
        Me.gp400.TabStop = False
        Me.gp400.Text = "   PREFERÊNCIAS"
        '
        'lbl442b
        '
        Me.lbl442b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl442b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl442b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl442b.Location = New System.Drawing.Point(582, 546)
        Me.lbl442b.Name = "lbl442b"
        Me.lbl442b.Size = New System.Drawing.Size(583, 20)
        Me.lbl442b.TabIndex = 116
        Me.lbl442b.Text = "TODOS"
        Me.lbl442b.Visible = False
        '
        'lbl440b
        '
        Me.lbl440b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl440b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl440b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl440b.Location = New System.Drawing.Point(582, 532)
        Me.lbl440b.Name = "lbl440b"
        Me.lbl440b.Size = New System.Drawing.Size(583, 19)
        Me.lbl440b.TabIndex = 93
        Me.lbl440b.Visible = False
        '
        'lbl442a
        '
        Me.lbl442a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl442a.Location = New System.Drawing.Point(313, 546)
        Me.lbl442a.Name = "lbl442a"
        Me.lbl442a.Size = New System.Drawing.Size(245, 19)
        Me.lbl442a.TabIndex = 115
        Me.lbl442a.Visible = False
        '
        'lbl440a
        '
        Me.lbl440a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl440a.Location = New System.Drawing.Point(315, 532)
        Me.lbl440a.Name = "lbl440a"
        Me.lbl440a.Size = New System.Drawing.Size(247, 19)
        Me.lbl440a.TabIndex = 93
        Me.lbl440a.Text = "Numero do Recibo Original"
        Me.lbl440a.Visible = False
        '
        'chk442
        '
        Me.chk442.Location = New System.Drawing.Point(21, 507)
        Me.chk442.Name = "chk442"
        Me.chk442.Size = New System.Drawing.Size(284, 18)
        Me.chk442.TabIndex = 114
        Me.chk442.Text = "&K- Filtrar Tipo de Folha"
        Me.chk442.Visible = False
        '
        'chk440
        '
        Me.chk440.Location = New System.Drawing.Point(21, 529)
        Me.chk440.Name = "chk440"
        Me.chk440.Size = New System.Drawing.Size(280, 20)
        Me.chk440.TabIndex = 93
        Me.chk440.Text = "&K- Recibo no eSocial"
        Me.chk440.Visible = False
        '
        'lbl439a
        '
        Me.lbl439a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl439a.Location = New System.Drawing.Point(315, 532)
        Me.lbl439a.Name = "lbl439a"
        Me.lbl439a.Size = New System.Drawing.Size(247, 19)
        Me.lbl439a.TabIndex = 116
        Me.lbl439a.Text = "Selecione o Tomador"
        Me.lbl439a.Visible = False
        '
        'lbl430a
        '
        Me.lbl430a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl430a.Location = New System.Drawing.Point(311, 527)
        Me.lbl430a.Name = "lbl430a"
        Me.lbl430a.Size = New System.Drawing.Size(247, 19)
        Me.lbl430a.TabIndex = 118
        Me.lbl430a.Text = "Data Inicial/Final da Digitação"
        Me.lbl430a.Visible = False
        '
        'lbl430b
        '
        Me.lbl430b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl430b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl430b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl430b.Location = New System.Drawing.Point(582, 528)
        Me.lbl430b.Name = "lbl430b"
        Me.lbl430b.Size = New System.Drawing.Size(583, 18)
        Me.lbl430b.TabIndex = 118
        Me.lbl430b.Visible = False
        '
        'chk430
        '
        Me.chk430.Location = New System.Drawing.Point(21, 528)
        Me.chk430.Name = "chk430"
        Me.chk430.Size = New System.Drawing.Size(280, 18)
        Me.chk430.TabIndex = 117
        Me.chk430.Text = "&D- Data Digitação"
        Me.chk430.Visible = False
        '
        'lbl439b
        '
        Me.lbl439b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl439b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl439b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl439b.Location = New System.Drawing.Point(582, 529)
        Me.lbl439b.Name = "lbl439b"
        Me.lbl439b.Size = New System.Drawing.Size(583, 18)
        Me.lbl439b.TabIndex = 116
        Me.lbl439b.Visible = False
        '
        'chk439
        '
        Me.chk439.Location = New System.Drawing.Point(21, 529)
        Me.chk439.Name = "chk439"
        Me.chk439.Size = New System.Drawing.Size(280, 18)
        Me.chk439.TabIndex = 115
        Me.chk439.Text = "&T- Tomador (Estabelecimento)"
        Me.chk439.Visible = False
        '
        'lbl441b
        '
        Me.lbl441b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl441b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl441b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl441b.Location = New System.Drawing.Point(582, 532)
        Me.lbl441b.Name = "lbl441b"
        Me.lbl441b.Size = New System.Drawing.Size(583, 19)
        Me.lbl441b.TabIndex = 113
        Me.lbl441b.Visible = False
        '
        'lbl441a
        '
        Me.lbl441a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl441a.Location = New System.Drawing.Point(315, 536)
        Me.lbl441a.Name = "lbl441a"
        Me.lbl441a.Size = New System.Drawing.Size(247, 19)
        Me.lbl441a.TabIndex = 114
        Me.lbl441a.Text = "Pular Pagina a cada CC/LT"
        Me.lbl441a.Visible = False
        '
        'chk441
        '
        Me.chk441.Location = New System.Drawing.Point(21, 533)
        Me.chk441.Name = "chk441"
        Me.chk441.Size = New System.Drawing.Size(284, 18)
        Me.chk441.TabIndex = 113
        Me.chk441.Text = "&P- Pular Página"
        Me.chk441.Visible = False
        '
        'lbl438b
        '
        Me.lbl438b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl438b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl438b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl438b.Location = New System.Drawing.Point(582, 529)
        Me.lbl438b.Name = "lbl438b"
        Me.lbl438b.Size = New System.Drawing.Size(583, 21)
        Me.lbl438b.TabIndex = 112
        Me.lbl438b.Visible = False
        '
        'lbl438a
        '
        Me.lbl438a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl438a.Location = New System.Drawing.Point(314, 529)
        Me.lbl438a.Name = "lbl438a"
        Me.lbl438a.Size = New System.Drawing.Size(246, 20)
        Me.lbl438a.TabIndex = 110
        Me.lbl438a.Text = "Horário Dia (eSocial)"
        Me.lbl438a.Visible = False
        '
        'chk438
        '
        Me.chk438.Location = New System.Drawing.Point(21, 532)
        Me.chk438.Name = "chk438"
        Me.chk438.Size = New System.Drawing.Size(284, 19)
        Me.chk438.TabIndex = 111
        Me.chk438.Text = "&H- Horário do Dia (eSocial)"
        Me.chk438.Visible = False
        '
        'lbl437b
        '
        Me.lbl437b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl437b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl437b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl437b.Location = New System.Drawing.Point(582, 529)
        Me.lbl437b.Name = "lbl437b"
        Me.lbl437b.Size = New System.Drawing.Size(583, 21)
        Me.lbl437b.TabIndex = 110
        Me.lbl437b.Visible = False
        '
        'lbl437a
        '
        Me.lbl437a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl437a.Location = New System.Drawing.Point(314, 529)
        Me.lbl437a.Name = "lbl437a"
        Me.lbl437a.Size = New System.Drawing.Size(246, 20)
        Me.lbl437a.TabIndex = 109
        Me.lbl437a.Text = "Função:"
        Me.lbl437a.Visible = False
        '
        'chk437
        '
        Me.chk437.Location = New System.Drawing.Point(21, 529)
        Me.chk437.Name = "chk437"
        Me.chk437.Size = New System.Drawing.Size(284, 20)
        Me.chk437.TabIndex = 108
        Me.chk437.Text = "&F- Função"
        Me.chk437.Visible = False
        '
        'lbl436b
        '
        Me.lbl436b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl436b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl436b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl436b.Location = New System.Drawing.Point(582, 529)
        Me.lbl436b.Name = "lbl436b"
        Me.lbl436b.Size = New System.Drawing.Size(583, 20)
        Me.lbl436b.TabIndex = 109
        Me.lbl436b.Visible = False
        '
        'lbl436a
        '
        Me.lbl436a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl436a.Location = New System.Drawing.Point(311, 529)
        Me.lbl436a.Name = "lbl436a"
        Me.lbl436a.Size = New System.Drawing.Size(247, 20)
        Me.lbl436a.TabIndex = 108
        Me.lbl436a.Text = "Verba(s):"
        Me.lbl436a.Visible = False
        '
        'chk436
        '
        Me.chk436.Location = New System.Drawing.Point(21, 532)
        Me.chk436.Name = "chk436"
        Me.chk436.Size = New System.Drawing.Size(284, 19)
        Me.chk436.TabIndex = 107
        Me.chk436.Text = "&V- Verba"
        Me.chk436.Visible = False
        '
        'lbl435b
        '
        Me.lbl435b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl435b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl435b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl435b.Location = New System.Drawing.Point(582, 529)
        Me.lbl435b.Name = "lbl435b"
        Me.lbl435b.Size = New System.Drawing.Size(583, 21)
        Me.lbl435b.TabIndex = 106
        Me.lbl435b.Visible = False
        '
        'lbl435a
        '
        Me.lbl435a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl435a.Location = New System.Drawing.Point(315, 532)
        Me.lbl435a.Name = "lbl435a"
        Me.lbl435a.Size = New System.Drawing.Size(247, 19)
        Me.lbl435a.TabIndex = 105
        Me.lbl435a.Text = "Contribuinte Individual:"
        Me.lbl435a.Visible = False
        '
        'chk435
        '
        Me.chk435.Location = New System.Drawing.Point(21, 532)
        Me.chk435.Name = "chk435"
        Me.chk435.Size = New System.Drawing.Size(284, 19)
        Me.chk435.TabIndex = 104
        Me.chk435.Text = "&Q- Contribuinte Individual"
        Me.chk435.Visible = False
        '
        'lbl434b
        '
        Me.lbl434b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl434b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl434b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl434b.Location = New System.Drawing.Point(582, 529)
        Me.lbl434b.Name = "lbl434b"
        Me.lbl434b.Size = New System.Drawing.Size(583, 21)
        Me.lbl434b.TabIndex = 103
        Me.lbl434b.Visible = False
        '
        'lbl434a
        '
        Me.lbl434a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl434a.Location = New System.Drawing.Point(314, 532)
        Me.lbl434a.Name = "lbl434a"
        Me.lbl434a.Size = New System.Drawing.Size(246, 19)
        Me.lbl434a.TabIndex = 102
        Me.lbl434a.Text = "Local de Trabalho:"
        Me.lbl434a.Visible = False
        '
        'chk434
        '
        Me.chk434.Location = New System.Drawing.Point(21, 532)
        Me.chk434.Name = "chk434"
        Me.chk434.Size = New System.Drawing.Size(284, 19)
        Me.chk434.TabIndex = 101
        Me.chk434.Text = "&L-Local de Trabalho"
        Me.chk434.Visible = False
        '
        'lbl433b
        '
        Me.lbl433b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl433b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl433b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl433b.Location = New System.Drawing.Point(582, 529)
        Me.lbl433b.Name = "lbl433b"
        Me.lbl433b.Size = New System.Drawing.Size(583, 21)
        Me.lbl433b.TabIndex = 100
        Me.lbl433b.Visible = False
        '
        'lbl433a
        '
        Me.lbl433a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl433a.Location = New System.Drawing.Point(314, 532)
        Me.lbl433a.Name = "lbl433a"
        Me.lbl433a.Size = New System.Drawing.Size(246, 19)
        Me.lbl433a.TabIndex = 99
        Me.lbl433a.Text = "Centro de Custo:"
        Me.lbl433a.Visible = False
        '
        'chk433
        '
        Me.chk433.Location = New System.Drawing.Point(21, 532)
        Me.chk433.Name = "chk433"
        Me.chk433.Size = New System.Drawing.Size(284, 19)
        Me.chk433.TabIndex = 98
        Me.chk433.Text = "&C- Centro de Custo"
        Me.chk433.Visible = False
        '
        'lbl432b
        '
        Me.lbl432b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl432b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl432b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl432b.Location = New System.Drawing.Point(582, 529)
        Me.lbl432b.Name = "lbl432b"
        Me.lbl432b.Size = New System.Drawing.Size(583, 21)
        Me.lbl432b.TabIndex = 97
        Me.lbl432b.Visible = False
        '
        'lbl432a
        '
        Me.lbl432a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl432a.Location = New System.Drawing.Point(314, 532)
        Me.lbl432a.Name = "lbl432a"
        Me.lbl432a.Size = New System.Drawing.Size(246, 19)
        Me.lbl432a.TabIndex = 96
        Me.lbl432a.Text = "Filial"
        Me.lbl432a.Visible = False
        '
        'chk432
        '
        Me.chk432.Location = New System.Drawing.Point(21, 532)
        Me.chk432.Name = "chk432"
        Me.chk432.Size = New System.Drawing.Size(284, 19)
        Me.chk432.TabIndex = 95
        Me.chk432.Text = "&F- Filial"
        Me.chk432.Visible = False
        '
        'lbl431b
        '
        Me.lbl431b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl431b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl431b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl431b.Location = New System.Drawing.Point(582, 528)
        Me.lbl431b.Name = "lbl431b"
        Me.lbl431b.Size = New System.Drawing.Size(583, 19)
        Me.lbl431b.TabIndex = 94
        Me.lbl431b.Visible = False
        '
        'lbl425b
        '
        Me.lbl425b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl425b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl425b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl425b.Location = New System.Drawing.Point(582, 527)
        Me.lbl425b.Name = "lbl425b"
        Me.lbl425b.Size = New System.Drawing.Size(583, 19)
        Me.lbl425b.TabIndex = 69
        Me.lbl425b.Visible = False
        '
        'lbl431a
        '
        Me.lbl431a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl431a.Location = New System.Drawing.Point(314, 529)
        Me.lbl431a.Name = "lbl431a"
        Me.lbl431a.Size = New System.Drawing.Size(246, 20)
        Me.lbl431a.TabIndex = 93
        Me.lbl431a.Text = "Local de Gravação do Arquivo"
        Me.lbl431a.Visible = False
        '
        'chk431
        '
        Me.chk431.Location = New System.Drawing.Point(21, 529)
        Me.chk431.Name = "chk431"
        Me.chk431.Size = New System.Drawing.Size(280, 20)
        Me.chk431.TabIndex = 92
        Me.chk431.Text = "&L- Local de Gravação"
        Me.chk431.Visible = False
        '
        'lbl425a
        '
        Me.lbl425a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl425a.Location = New System.Drawing.Point(314, 527)
        Me.lbl425a.Name = "lbl425a"
        Me.lbl425a.Size = New System.Drawing.Size(246, 19)
        Me.lbl425a.TabIndex = 68
        Me.lbl425a.Visible = False
        '
        'chk425
        '
        Me.chk425.ForeColor = System.Drawing.Color.Blue
        Me.chk425.Location = New System.Drawing.Point(21, 527)
        Me.chk425.Name = "chk425"
        Me.chk425.Size = New System.Drawing.Size(280, 19)
        Me.chk425.TabIndex = 67
        Me.chk425.Text = "&H----> AJUDA"
        Me.chk425.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(95, 580)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(280, 21)
        Me.CheckBox1.TabIndex = 66
        Me.CheckBox1.Text = "22-"
        Me.CheckBox1.Visible = False
        '
        'lbl422b
        '
        Me.lbl422b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl422b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl422b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl422b.Location = New System.Drawing.Point(582, 505)
        Me.lbl422b.Name = "lbl422b"
        Me.lbl422b.Size = New System.Drawing.Size(583, 20)
        Me.lbl422b.TabIndex = 65
        Me.lbl422b.Visible = False
        '
        'lbl422a
        '
        Me.lbl422a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl422a.Location = New System.Drawing.Point(314, 505)
        Me.lbl422a.Name = "lbl422a"
        Me.lbl422a.Size = New System.Drawing.Size(246, 20)
        Me.lbl422a.TabIndex = 64
        Me.lbl422a.Text = "Tipos Filtrados"
        Me.lbl422a.Visible = False
        '
        'chk422
        '
        Me.chk422.Location = New System.Drawing.Point(21, 505)
        Me.chk422.Name = "chk422"
        Me.chk422.Size = New System.Drawing.Size(280, 20)
        Me.chk422.TabIndex = 63
        Me.chk422.Text = "22-"
        Me.chk422.Visible = False
        '
        'lbl421b
        '
        Me.lbl421b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl421b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl421b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl421b.Location = New System.Drawing.Point(582, 482)
        Me.lbl421b.Name = "lbl421b"
        Me.lbl421b.Size = New System.Drawing.Size(583, 20)
        Me.lbl421b.TabIndex = 62
        Me.lbl421b.Visible = False
        '
        'lbl421a
        '
        Me.lbl421a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl421a.Location = New System.Drawing.Point(314, 482)
        Me.lbl421a.Name = "lbl421a"
        Me.lbl421a.Size = New System.Drawing.Size(246, 20)
        Me.lbl421a.TabIndex = 61
        Me.lbl421a.Visible = False
        '
        'chk421
        '
        Me.chk421.Location = New System.Drawing.Point(21, 482)
        Me.chk421.Name = "chk421"
        Me.chk421.Size = New System.Drawing.Size(280, 20)
        Me.chk421.TabIndex = 60
        Me.chk421.Text = "21-"
        Me.chk421.Visible = False
        '
        'lbl420b
        '
        Me.lbl420b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl420b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl420b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl420b.Location = New System.Drawing.Point(582, 460)
        Me.lbl420b.Name = "lbl420b"
        Me.lbl420b.Size = New System.Drawing.Size(583, 19)
        Me.lbl420b.TabIndex = 59
        Me.lbl420b.Visible = False
        '
        'lbl420a
        '
        Me.lbl420a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl420a.Location = New System.Drawing.Point(314, 460)
        Me.lbl420a.Name = "lbl420a"
        Me.lbl420a.Size = New System.Drawing.Size(246, 19)
        Me.lbl420a.TabIndex = 58
        Me.lbl420a.Visible = False
        '
        'chk420
        '
        Me.chk420.Location = New System.Drawing.Point(21, 460)
        Me.chk420.Name = "chk420"
        Me.chk420.Size = New System.Drawing.Size(280, 19)
        Me.chk420.TabIndex = 57
        Me.chk420.Text = "20-"
        Me.chk420.Visible = False
        '
        'lbl419b
        '
        Me.lbl419b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl419b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl419b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl419b.Location = New System.Drawing.Point(582, 439)
        Me.lbl419b.Name = "lbl419b"
        Me.lbl419b.Size = New System.Drawing.Size(583, 19)
        Me.lbl419b.TabIndex = 56
        Me.lbl419b.Visible = False
        '
        'lbl419a
        '
        Me.lbl419a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl419a.Location = New System.Drawing.Point(314, 439)
        Me.lbl419a.Name = "lbl419a"
        Me.lbl419a.Size = New System.Drawing.Size(246, 19)
        Me.lbl419a.TabIndex = 55
        Me.lbl419a.Visible = False
        '
        'chk419
        '
        Me.chk419.Location = New System.Drawing.Point(21, 439)
        Me.chk419.Name = "chk419"
        Me.chk419.Size = New System.Drawing.Size(280, 19)
        Me.chk419.TabIndex = 54
        Me.chk419.Text = "19-"
        Me.chk419.Visible = False
        '
        'lbl418b
        '
        Me.lbl418b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl418b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl418b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl418b.Location = New System.Drawing.Point(582, 416)
        Me.lbl418b.Name = "lbl418b"
        Me.lbl418b.Size = New System.Drawing.Size(583, 20)
        Me.lbl418b.TabIndex = 53
        Me.lbl418b.Visible = False
        '
        'lbl417b
        '
        Me.lbl417b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl417b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl417b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl417b.Location = New System.Drawing.Point(582, 393)
        Me.lbl417b.Name = "lbl417b"
        Me.lbl417b.Size = New System.Drawing.Size(583, 21)
        Me.lbl417b.TabIndex = 52
        Me.lbl417b.Visible = False
        '
        'lbl418a
        '
        Me.lbl418a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl418a.Location = New System.Drawing.Point(314, 416)
        Me.lbl418a.Name = "lbl418a"
        Me.lbl418a.Size = New System.Drawing.Size(246, 20)
        Me.lbl418a.TabIndex = 51
        Me.lbl418a.Visible = False
        '
        'lbl417a
        '
        Me.lbl417a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl417a.Location = New System.Drawing.Point(314, 393)
        Me.lbl417a.Name = "lbl417a"
        Me.lbl417a.Size = New System.Drawing.Size(246, 21)
        Me.lbl417a.TabIndex = 50
        Me.lbl417a.Visible = False
        '
        'chk418
        '
        Me.chk418.Location = New System.Drawing.Point(21, 416)
        Me.chk418.Name = "chk418"
        Me.chk418.Size = New System.Drawing.Size(280, 20)
        Me.chk418.TabIndex = 49
        Me.chk418.Text = "18-"
        Me.chk418.Visible = False
        '
        'chk417
        '
        Me.chk417.Location = New System.Drawing.Point(21, 393)
        Me.chk417.Name = "chk417"
        Me.chk417.Size = New System.Drawing.Size(280, 21)
        Me.chk417.TabIndex = 48
        Me.chk417.Text = "17-"
        Me.chk417.Visible = False
        '
        'lbl416b
        '
        Me.lbl416b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl416b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl416b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl416b.Location = New System.Drawing.Point(582, 372)
        Me.lbl416b.Name = "lbl416b"
        Me.lbl416b.Size = New System.Drawing.Size(583, 19)
        Me.lbl416b.TabIndex = 47
        Me.lbl416b.Visible = False
        '
        'lbl415b
        '
        Me.lbl415b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl415b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl415b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl415b.Location = New System.Drawing.Point(582, 350)
        Me.lbl415b.Name = "lbl415b"
        Me.lbl415b.Size = New System.Drawing.Size(583, 19)
        Me.lbl415b.TabIndex = 46
        Me.lbl415b.Visible = False
        '
        'lbl414b
        '
        Me.lbl414b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl414b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl414b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl414b.Location = New System.Drawing.Point(582, 327)
        Me.lbl414b.Name = "lbl414b"
        Me.lbl414b.Size = New System.Drawing.Size(583, 20)
        Me.lbl414b.TabIndex = 45
        Me.lbl414b.Visible = False
        '
        'lbl413b
        '
        Me.lbl413b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl413b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl413b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl413b.Location = New System.Drawing.Point(582, 304)
        Me.lbl413b.Name = "lbl413b"
        Me.lbl413b.Size = New System.Drawing.Size(583, 21)
        Me.lbl413b.TabIndex = 44
        Me.lbl413b.Visible = False
        '
        'lbl412b
        '
        Me.lbl412b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl412b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl412b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl412b.Location = New System.Drawing.Point(582, 283)
        Me.lbl412b.Name = "lbl412b"
        Me.lbl412b.Size = New System.Drawing.Size(583, 21)
        Me.lbl412b.TabIndex = 43
        Me.lbl412b.Visible = False
        '
        'lbl411b
        '
        Me.lbl411b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl411b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl411b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl411b.Location = New System.Drawing.Point(582, 261)
        Me.lbl411b.Name = "lbl411b"
        Me.lbl411b.Size = New System.Drawing.Size(583, 19)
        Me.lbl411b.TabIndex = 42
        Me.lbl411b.Visible = False
        '
        'lbl410b
        '
        Me.lbl410b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl410b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl410b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl410b.Location = New System.Drawing.Point(582, 240)
        Me.lbl410b.Name = "lbl410b"
        Me.lbl410b.Size = New System.Drawing.Size(583, 17)
        Me.lbl410b.TabIndex = 41
        Me.lbl410b.Visible = False
        '
        'lbl409b
        '
        Me.lbl409b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl409b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl409b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl409b.Location = New System.Drawing.Point(582, 217)
        Me.lbl409b.Name = "lbl409b"
        Me.lbl409b.Size = New System.Drawing.Size(583, 19)
        Me.lbl409b.TabIndex = 40
        Me.lbl409b.Visible = False
        '
        'lbl408b
        '
        Me.lbl408b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl408b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl408b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl408b.Location = New System.Drawing.Point(582, 194)
        Me.lbl408b.Name = "lbl408b"
        Me.lbl408b.Size = New System.Drawing.Size(583, 20)
        Me.lbl408b.TabIndex = 39
        Me.lbl408b.Visible = False
        '
        'lbl407b
        '
        Me.lbl407b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl407b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl407b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl407b.Location = New System.Drawing.Point(582, 172)
        Me.lbl407b.Name = "lbl407b"
        Me.lbl407b.Size = New System.Drawing.Size(583, 20)
        Me.lbl407b.TabIndex = 38
        Me.lbl407b.Visible = False
        '
        'lbl406b
        '
        Me.lbl406b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl406b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl406b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl406b.Location = New System.Drawing.Point(582, 151)
        Me.lbl406b.Name = "lbl406b"
        Me.lbl406b.Size = New System.Drawing.Size(583, 19)
        Me.lbl406b.TabIndex = 37
        Me.lbl406b.Visible = False
        '
        'lbl405b
        '
        Me.lbl405b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl405b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl405b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl405b.Location = New System.Drawing.Point(582, 128)
        Me.lbl405b.Name = "lbl405b"
        Me.lbl405b.Size = New System.Drawing.Size(583, 20)
        Me.lbl405b.TabIndex = 36
        Me.lbl405b.Visible = False
        '
        'lbl404b
        '
        Me.lbl404b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl404b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl404b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl404b.Location = New System.Drawing.Point(582, 105)
        Me.lbl404b.Name = "lbl404b"
        Me.lbl404b.Size = New System.Drawing.Size(583, 21)
        Me.lbl404b.TabIndex = 35
        '
        'lbl403b
        '
        Me.lbl403b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl403b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl403b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl403b.Location = New System.Drawing.Point(582, 84)
        Me.lbl403b.Name = "lbl403b"
        Me.lbl403b.Size = New System.Drawing.Size(583, 20)
        Me.lbl403b.TabIndex = 34
        '
        'lbl402b
        '
        Me.lbl402b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl402b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl402b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl402b.Location = New System.Drawing.Point(582, 62)
        Me.lbl402b.Name = "lbl402b"
        Me.lbl402b.Size = New System.Drawing.Size(583, 19)
        Me.lbl402b.TabIndex = 33
        '
        'lbl401b
        '
        Me.lbl401b.BackColor = System.Drawing.Color.LemonChiffon
        Me.lbl401b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl401b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl401b.Location = New System.Drawing.Point(582, 39)
        Me.lbl401b.Name = "lbl401b"
        Me.lbl401b.Size = New System.Drawing.Size(583, 21)
        Me.lbl401b.TabIndex = 32
        '
        'lbl416a
        '
        Me.lbl416a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl416a.Location = New System.Drawing.Point(314, 372)
        Me.lbl416a.Name = "lbl416a"
        Me.lbl416a.Size = New System.Drawing.Size(246, 19)
        Me.lbl416a.TabIndex = 31
        Me.lbl416a.Visible = False
        '
        'lbl415a
        '
        Me.lbl415a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl415a.Location = New System.Drawing.Point(314, 350)
        Me.lbl415a.Name = "lbl415a"
        Me.lbl415a.Size = New System.Drawing.Size(246, 19)
        Me.lbl415a.TabIndex = 30
        Me.lbl415a.Visible = False
        '
        'lbl414a
        '
        Me.lbl414a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl414a.Location = New System.Drawing.Point(314, 327)
        Me.lbl414a.Name = "lbl414a"
        Me.lbl414a.Size = New System.Drawing.Size(246, 20)
        Me.lbl414a.TabIndex = 29
        Me.lbl414a.Visible = False
        '
        'lbl413a
        '
        Me.lbl413a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl413a.Location = New System.Drawing.Point(314, 304)
        Me.lbl413a.Name = "lbl413a"
        Me.lbl413a.Size = New System.Drawing.Size(246, 21)
        Me.lbl413a.TabIndex = 28
        Me.lbl413a.Visible = False
        '
        'lbl412a
        '
        Me.lbl412a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl412a.Location = New System.Drawing.Point(314, 283)
        Me.lbl412a.Name = "lbl412a"
        Me.lbl412a.Size = New System.Drawing.Size(246, 21)
        Me.lbl412a.TabIndex = 27
        Me.lbl412a.Visible = False
        '
        'lbl411a
        '
        Me.lbl411a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl411a.Location = New System.Drawing.Point(314, 261)
        Me.lbl411a.Name = "lbl411a"
        Me.lbl411a.Size = New System.Drawing.Size(246, 19)
        Me.lbl411a.TabIndex = 26
        Me.lbl411a.Visible = False
        '
        'lbl410a
        '
        Me.lbl410a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl410a.Location = New System.Drawing.Point(314, 240)
        Me.lbl410a.Name = "lbl410a"
        Me.lbl410a.Size = New System.Drawing.Size(246, 17)
        Me.lbl410a.TabIndex = 25
        Me.lbl410a.Visible = False
        '
        'lbl409a
        '
        Me.lbl409a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl409a.Location = New System.Drawing.Point(314, 217)
        Me.lbl409a.Name = "lbl409a"
        Me.lbl409a.Size = New System.Drawing.Size(246, 19)
        Me.lbl409a.TabIndex = 24
        Me.lbl409a.Visible = False
        '
        'lbl408a
        '
        Me.lbl408a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl408a.Location = New System.Drawing.Point(314, 194)
        Me.lbl408a.Name = "lbl408a"
        Me.lbl408a.Size = New System.Drawing.Size(246, 20)
        Me.lbl408a.TabIndex = 23
        Me.lbl408a.Visible = False
        '
        'lbl407a
        '
        Me.lbl407a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl407a.Location = New System.Drawing.Point(314, 172)
        Me.lbl407a.Name = "lbl407a"
        Me.lbl407a.Size = New System.Drawing.Size(246, 20)
        Me.lbl407a.TabIndex = 22
        Me.lbl407a.Visible = False
        '
        'lbl406a
        '
        Me.lbl406a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl406a.Location = New System.Drawing.Point(314, 151)
        Me.lbl406a.Name = "lbl406a"
        Me.lbl406a.Size = New System.Drawing.Size(246, 19)
        Me.lbl406a.TabIndex = 21
        Me.lbl406a.Visible = False
        '
        'lbl405a
        '
        Me.lbl405a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl405a.Location = New System.Drawing.Point(314, 128)
        Me.lbl405a.Name = "lbl405a"
        Me.lbl405a.Size = New System.Drawing.Size(246, 20)
        Me.lbl405a.TabIndex = 20
        Me.lbl405a.Visible = False
        '
        'lbl404a
        '
        Me.lbl404a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl404a.Location = New System.Drawing.Point(314, 105)
        Me.lbl404a.Name = "lbl404a"
        Me.lbl404a.Size = New System.Drawing.Size(246, 21)
        Me.lbl404a.TabIndex = 19
        Me.lbl404a.Text = "Periodo do Relatorio:"
        '
        'lbl403a
        '
        Me.lbl403a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl403a.Location = New System.Drawing.Point(314, 83)
        Me.lbl403a.Name = "lbl403a"
        Me.lbl403a.Size = New System.Drawing.Size(246, 19)
        Me.lbl403a.TabIndex = 18
        Me.lbl403a.Text = "Funcionarios Selecionados:"
        '
        'lbl402a
        '
        Me.lbl402a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl402a.Location = New System.Drawing.Point(314, 62)
        Me.lbl402a.Name = "lbl402a"
        Me.lbl402a.Size = New System.Drawing.Size(246, 19)
        Me.lbl402a.TabIndex = 17
        Me.lbl402a.Text = "Funcionario Selecionado:"
        '
        'lbl401a
        '
        Me.lbl401a.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl401a.Location = New System.Drawing.Point(314, 39)
        Me.lbl401a.Name = "lbl401a"
        Me.lbl401a.Size = New System.Drawing.Size(246, 21)
        Me.lbl401a.TabIndex = 16
        Me.lbl401a.Text = "Classificacao Atual:"
        '
        'chk416
        '
        Me.chk416.Location = New System.Drawing.Point(21, 372)
        Me.chk416.Name = "chk416"
        Me.chk416.Size = New System.Drawing.Size(280, 19)
        Me.chk416.TabIndex = 15
        Me.chk416.Text = "16-"
        Me.chk416.Visible = False
        '
        'chk415
        '
        Me.chk415.Location = New System.Drawing.Point(21, 350)
        Me.chk415.Name = "chk415"
        Me.chk415.Size = New System.Drawing.Size(280, 19)
        Me.chk415.TabIndex = 14
        Me.chk415.Text = "15-"
        Me.chk415.Visible = False
        '
        'chk414
        '
        Me.chk414.Location = New System.Drawing.Point(21, 327)
        Me.chk414.Name = "chk414"
        Me.chk414.Size = New System.Drawing.Size(280, 20)
        Me.chk414.TabIndex = 13
        Me.chk414.Text = "14-"
        Me.chk414.Visible = False
        '
        'chk413
        '
        Me.chk413.Location = New System.Drawing.Point(21, 304)
        Me.chk413.Name = "chk413"
        Me.chk413.Size = New System.Drawing.Size(280, 21)
        Me.chk413.TabIndex = 12
        Me.chk413.Text = "13-"
        Me.chk413.Visible = False
        '
        'chk412
        '
        Me.chk412.Location = New System.Drawing.Point(21, 283)
        Me.chk412.Name = "chk412"
        Me.chk412.Size = New System.Drawing.Size(280, 21)
        Me.chk412.TabIndex = 11
        Me.chk412.Text = "12-"
        Me.chk412.Visible = False
        '
        'chk411
        '
        Me.chk411.Location = New System.Drawing.Point(21, 261)
        Me.chk411.Name = "chk411"
        Me.chk411.Size = New System.Drawing.Size(280, 19)
        Me.chk411.TabIndex = 10
        Me.chk411.Text = "11-"
        Me.chk411.Visible = False
        '
        'chk410
        '
        Me.chk410.Location = New System.Drawing.Point(21, 240)
        Me.chk410.Name = "chk410"
        Me.chk410.Size = New System.Drawing.Size(280, 17)
        Me.chk410.TabIndex = 9
        Me.chk410.Text = "10-"
        Me.chk410.Visible = False
        '
        'chk409
        '
        Me.chk409.Location = New System.Drawing.Point(21, 217)
        Me.chk409.Name = "chk409"
        Me.chk409.Size = New System.Drawing.Size(280, 19)
        Me.chk409.TabIndex = 8
        Me.chk409.Text = "9-"
        Me.chk409.Visible = False
        '
        'chk408
        '
        Me.chk408.Location = New System.Drawing.Point(21, 194)
        Me.chk408.Name = "chk408"
        Me.chk408.Size = New System.Drawing.Size(280, 20)
        Me.chk408.TabIndex = 7
        Me.chk408.Text = "8-"
        Me.chk408.Visible = False
        '
        'chk407
        '
        Me.chk407.Location = New System.Drawing.Point(21, 172)
        Me.chk407.Name = "chk407"
        Me.chk407.Size = New System.Drawing.Size(280, 20)
        Me.chk407.TabIndex = 6
        Me.chk407.Text = "7-"
        Me.chk407.Visible = False
        '
        'chk406
        '
        Me.chk406.Location = New System.Drawing.Point(21, 151)
        Me.chk406.Name = "chk406"
        Me.chk406.Size = New System.Drawing.Size(280, 19)
        Me.chk406.TabIndex = 5
        Me.chk406.Text = "6-"
        Me.chk406.Visible = False
        '
        'chk405
        '
        Me.chk405.Location = New System.Drawing.Point(21, 128)
        Me.chk405.Name = "chk405"
        Me.chk405.Size = New System.Drawing.Size(280, 20)
        Me.chk405.TabIndex = 4
        Me.chk405.Text = "5-"
        Me.chk405.Visible = False
        '
        'chk404
        '
        Me.chk404.Location = New System.Drawing.Point(21, 105)
        Me.chk404.Name = "chk404"
        Me.chk404.Size = New System.Drawing.Size(280, 21)
        Me.chk404.TabIndex = 3
        Me.chk404.Text = "&4- Definir Periodo"
        '
        'chk403
        '
        Me.chk403.Location = New System.Drawing.Point(21, 84)
        Me.chk403.Name = "chk403"
        Me.chk403.Size = New System.Drawing.Size(280, 20)
        Me.chk403.TabIndex = 2
        Me.chk403.Text = "&3- Selecionar Varios Funcionarios"
        '
        'chk402
        '
        Me.chk402.Location = New System.Drawing.Point(21, 62)
        Me.chk402.Name = "chk402"
        Me.chk402.Size = New System.Drawing.Size(280, 19)
        Me.chk402.TabIndex = 1
        Me.chk402.Text = "&2- Selecionar 1 Funcionario"
        '
        'chk401
        '
        Me.chk401.Location = New System.Drawing.Point(21, 39)
        Me.chk401.Name = "chk401"
        Me.chk401.Size = New System.Drawing.Size(280, 21)
        Me.chk401.TabIndex = 0
        Me.chk401.Text = "&1- Classificação"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdSaida)
        Me.gbBarra.Controls.Add(Me.cmdIniciar)
        Me.gbBarra.Location = New System.Drawing.Point(82, 522)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Size = New System.Drawing.Size(568, 78)
        Me.gbBarra.TabIndex = 3
        Me.gbBarra.TabStop = False
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.Image = CType(resources.GetObject("cmdSaida.Image"), System.Drawing.Image)
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaida.Location = New System.Drawing.Point(17, 21)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(140, 49)
        Me.cmdSaida.TabIndex = 39
        Me.cmdSaida.Text = "&Tela Principal"
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = False
        '
        'cmdIniciar
        '
        Me.cmdIniciar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIniciar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIniciar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIniciar.Location = New System.Drawing.Point(344, 21)
        Me.cmdIniciar.Name = "cmdIniciar"
        Me.cmdIniciar.Size = New System.Drawing.Size(140, 49)
        Me.cmdIniciar.TabIndex = 1
        Me.cmdIniciar.Text = "&OK "
        Me.cmdIniciar.UseVisualStyleBackColor = False
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.Yellow
        Me.lblAviso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAviso.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.Black
        Me.lblAviso.Location = New System.Drawing.Point(694, 583)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(477, 21)
        Me.lblAviso.TabIndex = 35
        Me.lblAviso.Text = "02/04/2013"
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso.Visible = False
        '
        'cmdPDF
        '
        Me.cmdPDF.Location = New System.Drawing.Point(35, 634)
        Me.cmdPDF.Name = "cmdPDF"
        Me.cmdPDF.Size = New System.Drawing.Size(74, 33)
        Me.cmdPDF.TabIndex = 36
        Me.cmdPDF.TabStop = False
        Me.cmdPDF.Text = "PDF"
        Me.cmdPDF.Visible = False
        '
        'cmdeMail
        '
        Me.cmdeMail.Location = New System.Drawing.Point(295, 543)
        Me.cmdeMail.Name = "cmdeMail"
        Me.cmdeMail.Size = New System.Drawing.Size(74, 34)
        Me.cmdeMail.TabIndex = 38
        Me.cmdeMail.TabStop = False
        Me.cmdeMail.Text = "eMail"
        Me.cmdeMail.Visible = False
        '
        'chkTodasEmpresas
        '
        Me.chkTodasEmpresas.AutoSize = True
        Me.chkTodasEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTodasEmpresas.Location = New System.Drawing.Point(694, 559)
        Me.chkTodasEmpresas.Name = "chkTodasEmpresas"
        Me.chkTodasEmpresas.Size = New System.Drawing.Size(333, 21)
        Me.chkTodasEmpresas.TabIndex = 64
        Me.chkTodasEmpresas.Text = "Processar para &TODAS as Empresas Ativas"
        Me.chkTodasEmpresas.Visible = False
        '
        'cmdHelp1
        '
        Me.cmdHelp1.AutoSize = True
        Me.cmdHelp1.BackColor = System.Drawing.Color.White
        Me.cmdHelp1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp1.ForeColor = System.Drawing.Color.Black
        Me.cmdHelp1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp1.Location = New System.Drawing.Point(6, 572)
        Me.cmdHelp1.Name = "cmdHelp1"
        Me.cmdHelp1.Size = New System.Drawing.Size(34, 37)
        Me.cmdHelp1.TabIndex = 65
        Me.cmdHelp1.TabStop = False
        Me.cmdHelp1.Text = "?"
        Me.cmdHelp1.UseVisualStyleBackColor = False
        Me.cmdHelp1.Visible = False
        '
        'chkPDF
        '
        Me.chkPDF.AutoSize = True
        Me.chkPDF.BackColor = System.Drawing.SystemColors.Control
        Me.chkPDF.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPDF.ForeColor = System.Drawing.Color.Black
        Me.chkPDF.Location = New System.Drawing.Point(694, 531)
        Me.chkPDF.Name = "chkPDF"
        Me.chkPDF.Size = New System.Drawing.Size(181, 24)
        Me.chkPDF.TabIndex = 66
        Me.chkPDF.Text = "Direto para PDF"
        Me.chkPDF.UseVisualStyleBackColor = False
        Me.chkPDF.Visible = False
        '
        'lblAviso2
        '
        Me.lblAviso2.BackColor = System.Drawing.Color.Orange
        Me.lblAviso2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAviso2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso2.ForeColor = System.Drawing.Color.Black
        Me.lblAviso2.Location = New System.Drawing.Point(14, 607)
        Me.lblAviso2.Name = "lblAviso2"
        Me.lblAviso2.Size = New System.Drawing.Size(1157, 22)
        Me.lblAviso2.TabIndex = 67
        Me.lblAviso2.Text = "02/04/2013"
        Me.lblAviso2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso2.Visible = False
        '
        'lblAguarde
        '
        Me.lblAguarde.BackColor = System.Drawing.Color.Yellow
        Me.lblAguarde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAguarde.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAguarde.ForeColor = System.Drawing.Color.Red
        Me.lblAguarde.Location = New System.Drawing.Point(865, 526)
        Me.lblAguarde.Name = "lblAguarde"
        Me.lblAguarde.Size = New System.Drawing.Size(306, 30)
        Me.lblAguarde.TabIndex = 91
        Me.lblAguarde.Text = "Aguarde:  Processando...."
        Me.lblAguarde.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAguarde.Visible = False
        '
        'List400w
        '
        Me.List400w.FormattingEnabled = True
        Me.List400w.ItemHeight = 18
        Me.List400w.Location = New System.Drawing.Point(120, 634)
        Me.List400w.Name = "List400w"
        Me.List400w.Size = New System.Drawing.Size(70, 4)
        Me.List400w.Sorted = True
        Me.List400w.TabIndex = 92
        Me.List400w.Visible = False
        '
        'txt400
        '
        Me.txt400.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt400.Location = New System.Drawing.Point(26, 546)
        Me.txt400.MaxLength = 80
        Me.txt400.Name = "txt400"
        Me.txt400.Size = New System.Drawing.Size(42, 26)
        Me.txt400.TabIndex = 93
        Me.txt400.Visible = False
        '
        'Frm400
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1272, 583)
        Me.ControlBox = False
        Me.Controls.Add(Me.txt400)
        Me.Controls.Add(Me.List400w)
        Me.Controls.Add(Me.lblAguarde)
        Me.Controls.Add(Me.lblAviso2)
        Me.Controls.Add(Me.chkPDF)
        Me.Controls.Add(Me.cmdHelp1)
        Me.Controls.Add(Me.chkTodasEmpresas)
        Me.Controls.Add(Me.cmdeMail)
        Me.Controls.Add(Me.cmdPDF)
        Me.Controls.Add(Me.lblAviso)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gp400)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(110, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm400"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Menu de Preferencias"
        Me.gp400.ResumeLayout(False)
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
