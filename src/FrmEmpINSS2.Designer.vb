<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmpINSS2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEmpINSS2))
        Me.lblNome1 = New System.Windows.Forms.Label()
        Me.lblCodigoFPAS = New System.Windows.Forms.Label()
        Me.txtCodigoFPAS = New System.Windows.Forms.TextBox()
        Me.txtPerFPAS = New System.Windows.Forms.TextBox()
        Me.lblPerFPAS = New System.Windows.Forms.Label()
        Me.txtPerSALEDU = New System.Windows.Forms.TextBox()
        Me.lblPerSALEDU = New System.Windows.Forms.Label()
        Me.txtPerSENAI = New System.Windows.Forms.TextBox()
        Me.lblPerSENAI = New System.Windows.Forms.Label()
        Me.txtPerINCRA = New System.Windows.Forms.TextBox()
        Me.lblPerINCRA = New System.Windows.Forms.Label()
        Me.txtPerSEBRAE = New System.Windows.Forms.TextBox()
        Me.lblPerSEBRAE = New System.Windows.Forms.Label()
        Me.txtPerSESC = New System.Windows.Forms.TextBox()
        Me.lblPerSESC = New System.Windows.Forms.Label()
        Me.txtPerSENAC = New System.Windows.Forms.TextBox()
        Me.lblPerSENAC = New System.Windows.Forms.Label()
        Me.txtPerSESI = New System.Windows.Forms.TextBox()
        Me.lblPerSESI = New System.Windows.Forms.Label()
        Me.txtPerSEST = New System.Windows.Forms.TextBox()
        Me.lblPerSEST = New System.Windows.Forms.Label()
        Me.txtPerSENAR = New System.Windows.Forms.TextBox()
        Me.lblPerSENAR = New System.Windows.Forms.Label()
        Me.txtPerFAER = New System.Windows.Forms.TextBox()
        Me.lblPerFAER = New System.Windows.Forms.Label()
        Me.txtPerDPC = New System.Windows.Forms.TextBox()
        Me.lblPerDPC = New System.Windows.Forms.Label()
        Me.txtPerSENAT = New System.Windows.Forms.TextBox()
        Me.lblPerSENAT = New System.Windows.Forms.Label()
        Me.txtCodPag = New System.Windows.Forms.TextBox()
        Me.lblCodPag = New System.Windows.Forms.Label()
        Me.txtFAP = New System.Windows.Forms.TextBox()
        Me.lblFAP = New System.Windows.Forms.Label()
        Me.txtRisco = New System.Windows.Forms.TextBox()
        Me.lblRisco = New System.Windows.Forms.Label()
        Me.chkAlterar = New System.Windows.Forms.CheckBox()
        Me.txtPerSESCO = New System.Windows.Forms.TextBox()
        Me.lblPerSESCO = New System.Windows.Forms.Label()
        Me.txtPerFilantropia = New System.Windows.Forms.TextBox()
        Me.lblPerFilantropia = New System.Windows.Forms.Label()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblTotalTerc1 = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.lblINSS2_Mensagem = New System.Windows.Forms.Label()
        Me.gbForm.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNome1
        '
        Me.lblNome1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNome1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNome1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome1.Location = New System.Drawing.Point(26, 16)
        Me.lblNome1.Name = "lblNome1"
        Me.lblNome1.Size = New System.Drawing.Size(455, 20)
        Me.lblNome1.TabIndex = 101
        Me.lblNome1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCodigoFPAS
        '
        Me.lblCodigoFPAS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigoFPAS.Location = New System.Drawing.Point(28, 45)
        Me.lblCodigoFPAS.Name = "lblCodigoFPAS"
        Me.lblCodigoFPAS.Size = New System.Drawing.Size(104, 20)
        Me.lblCodigoFPAS.TabIndex = 102
        Me.lblCodigoFPAS.Text = "Código FPAS"
        Me.lblCodigoFPAS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCodigoFPAS
        '
        Me.txtCodigoFPAS.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigoFPAS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoFPAS.Location = New System.Drawing.Point(133, 45)
        Me.txtCodigoFPAS.MaxLength = 3
        Me.txtCodigoFPAS.Name = "txtCodigoFPAS"
        Me.txtCodigoFPAS.Size = New System.Drawing.Size(99, 21)
        Me.txtCodigoFPAS.TabIndex = 103
        Me.txtCodigoFPAS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPerFPAS
        '
        Me.txtPerFPAS.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerFPAS.Enabled = False
        Me.txtPerFPAS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerFPAS.Location = New System.Drawing.Point(133, 125)
        Me.txtPerFPAS.MaxLength = 5
        Me.txtPerFPAS.Name = "txtPerFPAS"
        Me.txtPerFPAS.Size = New System.Drawing.Size(99, 21)
        Me.txtPerFPAS.TabIndex = 105
        Me.txtPerFPAS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerFPAS
        '
        Me.lblPerFPAS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerFPAS.Location = New System.Drawing.Point(28, 125)
        Me.lblPerFPAS.Name = "lblPerFPAS"
        Me.lblPerFPAS.Size = New System.Drawing.Size(104, 20)
        Me.lblPerFPAS.TabIndex = 104
        Me.lblPerFPAS.Text = "% FPAS"
        Me.lblPerFPAS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSALEDU
        '
        Me.txtPerSALEDU.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSALEDU.Enabled = False
        Me.txtPerSALEDU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSALEDU.Location = New System.Drawing.Point(133, 145)
        Me.txtPerSALEDU.MaxLength = 4
        Me.txtPerSALEDU.Name = "txtPerSALEDU"
        Me.txtPerSALEDU.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSALEDU.TabIndex = 107
        Me.txtPerSALEDU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSALEDU
        '
        Me.lblPerSALEDU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSALEDU.Location = New System.Drawing.Point(28, 145)
        Me.lblPerSALEDU.Name = "lblPerSALEDU"
        Me.lblPerSALEDU.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSALEDU.TabIndex = 106
        Me.lblPerSALEDU.Text = "% Sal Educação"
        Me.lblPerSALEDU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSENAI
        '
        Me.txtPerSENAI.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSENAI.Enabled = False
        Me.txtPerSENAI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSENAI.Location = New System.Drawing.Point(133, 185)
        Me.txtPerSENAI.MaxLength = 4
        Me.txtPerSENAI.Name = "txtPerSENAI"
        Me.txtPerSENAI.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSENAI.TabIndex = 111
        Me.txtPerSENAI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSENAI
        '
        Me.lblPerSENAI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSENAI.Location = New System.Drawing.Point(28, 185)
        Me.lblPerSENAI.Name = "lblPerSENAI"
        Me.lblPerSENAI.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSENAI.TabIndex = 110
        Me.lblPerSENAI.Text = "% SENAI"
        Me.lblPerSENAI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerINCRA
        '
        Me.txtPerINCRA.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerINCRA.Enabled = False
        Me.txtPerINCRA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerINCRA.Location = New System.Drawing.Point(133, 165)
        Me.txtPerINCRA.MaxLength = 4
        Me.txtPerINCRA.Name = "txtPerINCRA"
        Me.txtPerINCRA.Size = New System.Drawing.Size(99, 21)
        Me.txtPerINCRA.TabIndex = 109
        Me.txtPerINCRA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerINCRA
        '
        Me.lblPerINCRA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerINCRA.Location = New System.Drawing.Point(28, 165)
        Me.lblPerINCRA.Name = "lblPerINCRA"
        Me.lblPerINCRA.Size = New System.Drawing.Size(104, 20)
        Me.lblPerINCRA.TabIndex = 108
        Me.lblPerINCRA.Text = "% INCRA"
        Me.lblPerINCRA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSEBRAE
        '
        Me.txtPerSEBRAE.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSEBRAE.Enabled = False
        Me.txtPerSEBRAE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSEBRAE.Location = New System.Drawing.Point(133, 265)
        Me.txtPerSEBRAE.MaxLength = 4
        Me.txtPerSEBRAE.Name = "txtPerSEBRAE"
        Me.txtPerSEBRAE.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSEBRAE.TabIndex = 119
        Me.txtPerSEBRAE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSEBRAE
        '
        Me.lblPerSEBRAE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSEBRAE.Location = New System.Drawing.Point(28, 265)
        Me.lblPerSEBRAE.Name = "lblPerSEBRAE"
        Me.lblPerSEBRAE.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSEBRAE.TabIndex = 118
        Me.lblPerSEBRAE.Text = "% SEBRAE"
        Me.lblPerSEBRAE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSESC
        '
        Me.txtPerSESC.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSESC.Enabled = False
        Me.txtPerSESC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSESC.Location = New System.Drawing.Point(133, 245)
        Me.txtPerSESC.MaxLength = 4
        Me.txtPerSESC.Name = "txtPerSESC"
        Me.txtPerSESC.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSESC.TabIndex = 117
        Me.txtPerSESC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSESC
        '
        Me.lblPerSESC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSESC.Location = New System.Drawing.Point(28, 245)
        Me.lblPerSESC.Name = "lblPerSESC"
        Me.lblPerSESC.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSESC.TabIndex = 116
        Me.lblPerSESC.Text = "% SESC"
        Me.lblPerSESC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSENAC
        '
        Me.txtPerSENAC.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSENAC.Enabled = False
        Me.txtPerSENAC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSENAC.Location = New System.Drawing.Point(133, 225)
        Me.txtPerSENAC.Name = "txtPerSENAC"
        Me.txtPerSENAC.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSENAC.TabIndex = 115
        Me.txtPerSENAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSENAC
        '
        Me.lblPerSENAC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSENAC.Location = New System.Drawing.Point(28, 225)
        Me.lblPerSENAC.Name = "lblPerSENAC"
        Me.lblPerSENAC.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSENAC.TabIndex = 114
        Me.lblPerSENAC.Text = "% SENAC"
        Me.lblPerSENAC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSESI
        '
        Me.txtPerSESI.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSESI.Enabled = False
        Me.txtPerSESI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSESI.Location = New System.Drawing.Point(133, 205)
        Me.txtPerSESI.MaxLength = 4
        Me.txtPerSESI.Name = "txtPerSESI"
        Me.txtPerSESI.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSESI.TabIndex = 113
        Me.txtPerSESI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSESI
        '
        Me.lblPerSESI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSESI.Location = New System.Drawing.Point(28, 205)
        Me.lblPerSESI.Name = "lblPerSESI"
        Me.lblPerSESI.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSESI.TabIndex = 112
        Me.lblPerSESI.Text = "% SESI"
        Me.lblPerSESI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSEST
        '
        Me.txtPerSEST.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSEST.Enabled = False
        Me.txtPerSEST.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSEST.Location = New System.Drawing.Point(133, 345)
        Me.txtPerSEST.MaxLength = 4
        Me.txtPerSEST.Name = "txtPerSEST"
        Me.txtPerSEST.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSEST.TabIndex = 127
        Me.txtPerSEST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSEST
        '
        Me.lblPerSEST.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSEST.Location = New System.Drawing.Point(28, 345)
        Me.lblPerSEST.Name = "lblPerSEST"
        Me.lblPerSEST.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSEST.TabIndex = 126
        Me.lblPerSEST.Text = "% SEST"
        Me.lblPerSEST.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSENAR
        '
        Me.txtPerSENAR.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSENAR.Enabled = False
        Me.txtPerSENAR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSENAR.Location = New System.Drawing.Point(133, 325)
        Me.txtPerSENAR.MaxLength = 4
        Me.txtPerSENAR.Name = "txtPerSENAR"
        Me.txtPerSENAR.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSENAR.TabIndex = 125
        Me.txtPerSENAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSENAR
        '
        Me.lblPerSENAR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSENAR.Location = New System.Drawing.Point(28, 325)
        Me.lblPerSENAR.Name = "lblPerSENAR"
        Me.lblPerSENAR.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSENAR.TabIndex = 124
        Me.lblPerSENAR.Text = "% SENAR"
        Me.lblPerSENAR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerFAER
        '
        Me.txtPerFAER.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerFAER.Enabled = False
        Me.txtPerFAER.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerFAER.Location = New System.Drawing.Point(133, 305)
        Me.txtPerFAER.MaxLength = 4
        Me.txtPerFAER.Name = "txtPerFAER"
        Me.txtPerFAER.Size = New System.Drawing.Size(99, 21)
        Me.txtPerFAER.TabIndex = 123
        Me.txtPerFAER.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerFAER
        '
        Me.lblPerFAER.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerFAER.Location = New System.Drawing.Point(28, 305)
        Me.lblPerFAER.Name = "lblPerFAER"
        Me.lblPerFAER.Size = New System.Drawing.Size(104, 20)
        Me.lblPerFAER.TabIndex = 122
        Me.lblPerFAER.Text = "% AERO"
        Me.lblPerFAER.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerDPC
        '
        Me.txtPerDPC.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerDPC.Enabled = False
        Me.txtPerDPC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerDPC.Location = New System.Drawing.Point(133, 285)
        Me.txtPerDPC.MaxLength = 4
        Me.txtPerDPC.Name = "txtPerDPC"
        Me.txtPerDPC.Size = New System.Drawing.Size(99, 21)
        Me.txtPerDPC.TabIndex = 121
        Me.txtPerDPC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerDPC
        '
        Me.lblPerDPC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerDPC.Location = New System.Drawing.Point(28, 285)
        Me.lblPerDPC.Name = "lblPerDPC"
        Me.lblPerDPC.Size = New System.Drawing.Size(104, 20)
        Me.lblPerDPC.TabIndex = 120
        Me.lblPerDPC.Text = "% DPC"
        Me.lblPerDPC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerSENAT
        '
        Me.txtPerSENAT.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSENAT.Enabled = False
        Me.txtPerSENAT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSENAT.Location = New System.Drawing.Point(133, 365)
        Me.txtPerSENAT.MaxLength = 4
        Me.txtPerSENAT.Name = "txtPerSENAT"
        Me.txtPerSENAT.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSENAT.TabIndex = 129
        Me.txtPerSENAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSENAT
        '
        Me.lblPerSENAT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSENAT.Location = New System.Drawing.Point(28, 365)
        Me.lblPerSENAT.Name = "lblPerSENAT"
        Me.lblPerSENAT.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSENAT.TabIndex = 128
        Me.lblPerSENAT.Text = "% SENAT"
        Me.lblPerSENAT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCodPag
        '
        Me.txtCodPag.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodPag.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodPag.Location = New System.Drawing.Point(402, 58)
        Me.txtCodPag.MaxLength = 4
        Me.txtCodPag.Name = "txtCodPag"
        Me.txtCodPag.Size = New System.Drawing.Size(79, 21)
        Me.txtCodPag.TabIndex = 131
        Me.txtCodPag.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCodPag
        '
        Me.lblCodPag.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodPag.Location = New System.Drawing.Point(297, 58)
        Me.lblCodPag.Name = "lblCodPag"
        Me.lblCodPag.Size = New System.Drawing.Size(104, 20)
        Me.lblCodPag.TabIndex = 130
        Me.lblCodPag.Text = "Codigo Pagamento"
        Me.lblCodPag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFAP
        '
        Me.txtFAP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFAP.Location = New System.Drawing.Point(402, 110)
        Me.txtFAP.MaxLength = 6
        Me.txtFAP.Name = "txtFAP"
        Me.txtFAP.Size = New System.Drawing.Size(79, 21)
        Me.txtFAP.TabIndex = 135
        Me.txtFAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFAP
        '
        Me.lblFAP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFAP.Location = New System.Drawing.Point(297, 110)
        Me.lblFAP.Name = "lblFAP"
        Me.lblFAP.Size = New System.Drawing.Size(104, 20)
        Me.lblFAP.TabIndex = 134
        Me.lblFAP.Text = "FAP  (Fator Prev)"
        Me.lblFAP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRisco
        '
        Me.txtRisco.BackColor = System.Drawing.SystemColors.Control
        Me.txtRisco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRisco.Location = New System.Drawing.Point(402, 84)
        Me.txtRisco.MaxLength = 1
        Me.txtRisco.Name = "txtRisco"
        Me.txtRisco.Size = New System.Drawing.Size(79, 21)
        Me.txtRisco.TabIndex = 133
        Me.txtRisco.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRisco
        '
        Me.lblRisco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRisco.Location = New System.Drawing.Point(297, 84)
        Me.lblRisco.Name = "lblRisco"
        Me.lblRisco.Size = New System.Drawing.Size(104, 20)
        Me.lblRisco.TabIndex = 132
        Me.lblRisco.Text = "Risco (RAT)"
        Me.lblRisco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAlterar
        '
        Me.chkAlterar.AutoSize = True
        Me.chkAlterar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlterar.Location = New System.Drawing.Point(28, 102)
        Me.chkAlterar.Name = "chkAlterar"
        Me.chkAlterar.Size = New System.Drawing.Size(178, 17)
        Me.chkAlterar.TabIndex = 139
        Me.chkAlterar.Text = "Alterar Percentuais Abaixo"
        Me.chkAlterar.UseVisualStyleBackColor = True
        '
        'txtPerSESCO
        '
        Me.txtPerSESCO.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerSESCO.Enabled = False
        Me.txtPerSESCO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerSESCO.Location = New System.Drawing.Point(133, 385)
        Me.txtPerSESCO.MaxLength = 4
        Me.txtPerSESCO.Name = "txtPerSESCO"
        Me.txtPerSESCO.Size = New System.Drawing.Size(99, 21)
        Me.txtPerSESCO.TabIndex = 141
        Me.txtPerSESCO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerSESCO
        '
        Me.lblPerSESCO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerSESCO.Location = New System.Drawing.Point(28, 385)
        Me.lblPerSESCO.Name = "lblPerSESCO"
        Me.lblPerSESCO.Size = New System.Drawing.Size(104, 20)
        Me.lblPerSESCO.TabIndex = 140
        Me.lblPerSESCO.Text = "% SESCO OP"
        Me.lblPerSESCO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPerFilantropia
        '
        Me.txtPerFilantropia.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerFilantropia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerFilantropia.Location = New System.Drawing.Point(402, 141)
        Me.txtPerFilantropia.MaxLength = 4
        Me.txtPerFilantropia.Name = "txtPerFilantropia"
        Me.txtPerFilantropia.Size = New System.Drawing.Size(79, 21)
        Me.txtPerFilantropia.TabIndex = 143
        Me.txtPerFilantropia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPerFilantropia.Visible = False
        '
        'lblPerFilantropia
        '
        Me.lblPerFilantropia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerFilantropia.Location = New System.Drawing.Point(297, 141)
        Me.lblPerFilantropia.Name = "lblPerFilantropia"
        Me.lblPerFilantropia.Size = New System.Drawing.Size(104, 20)
        Me.lblPerFilantropia.TabIndex = 142
        Me.lblPerFilantropia.Text = "% Filantropia"
        Me.lblPerFilantropia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPerFilantropia.Visible = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.LinkLabel1)
        Me.gbForm.Controls.Add(Me.lblTotalTerc1)
        Me.gbForm.Controls.Add(Me.lblNome1)
        Me.gbForm.Controls.Add(Me.txtPerFilantropia)
        Me.gbForm.Controls.Add(Me.lblCodigoFPAS)
        Me.gbForm.Controls.Add(Me.lblPerFilantropia)
        Me.gbForm.Controls.Add(Me.txtCodigoFPAS)
        Me.gbForm.Controls.Add(Me.txtPerSESCO)
        Me.gbForm.Controls.Add(Me.lblPerFPAS)
        Me.gbForm.Controls.Add(Me.lblPerSESCO)
        Me.gbForm.Controls.Add(Me.txtPerFPAS)
        Me.gbForm.Controls.Add(Me.chkAlterar)
        Me.gbForm.Controls.Add(Me.lblPerSALEDU)
        Me.gbForm.Controls.Add(Me.txtPerSALEDU)
        Me.gbForm.Controls.Add(Me.lblPerINCRA)
        Me.gbForm.Controls.Add(Me.txtPerINCRA)
        Me.gbForm.Controls.Add(Me.txtFAP)
        Me.gbForm.Controls.Add(Me.lblPerSENAI)
        Me.gbForm.Controls.Add(Me.lblFAP)
        Me.gbForm.Controls.Add(Me.txtPerSENAI)
        Me.gbForm.Controls.Add(Me.txtRisco)
        Me.gbForm.Controls.Add(Me.lblPerSESI)
        Me.gbForm.Controls.Add(Me.lblRisco)
        Me.gbForm.Controls.Add(Me.txtPerSESI)
        Me.gbForm.Controls.Add(Me.txtCodPag)
        Me.gbForm.Controls.Add(Me.lblPerSENAC)
        Me.gbForm.Controls.Add(Me.lblCodPag)
        Me.gbForm.Controls.Add(Me.txtPerSENAC)
        Me.gbForm.Controls.Add(Me.txtPerSENAT)
        Me.gbForm.Controls.Add(Me.lblPerSESC)
        Me.gbForm.Controls.Add(Me.lblPerSENAT)
        Me.gbForm.Controls.Add(Me.txtPerSESC)
        Me.gbForm.Controls.Add(Me.txtPerSEST)
        Me.gbForm.Controls.Add(Me.lblPerSEBRAE)
        Me.gbForm.Controls.Add(Me.lblPerSEST)
        Me.gbForm.Controls.Add(Me.txtPerSEBRAE)
        Me.gbForm.Controls.Add(Me.txtPerSENAR)
        Me.gbForm.Controls.Add(Me.lblPerDPC)
        Me.gbForm.Controls.Add(Me.lblPerSENAR)
        Me.gbForm.Controls.Add(Me.txtPerDPC)
        Me.gbForm.Controls.Add(Me.txtPerFAER)
        Me.gbForm.Controls.Add(Me.lblPerFAER)
        Me.gbForm.Location = New System.Drawing.Point(248, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(514, 415)
        Me.gbForm.TabIndex = 144
        Me.gbForm.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AccessibleDescription = "Tabela de FPAS"
        Me.LinkLabel1.Location = New System.Drawing.Point(28, 70)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(204, 13)
        Me.LinkLabel1.TabIndex = 145
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Tabela do Código FPAS"
        '
        'lblTotalTerc1
        '
        Me.lblTotalTerc1.AutoSize = True
        Me.lblTotalTerc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalTerc1.Location = New System.Drawing.Point(262, 385)
        Me.lblTotalTerc1.Name = "lblTotalTerc1"
        Me.lblTotalTerc1.Size = New System.Drawing.Size(98, 13)
        Me.lblTotalTerc1.TabIndex = 144
        Me.lblTotalTerc1.Text = "Total dos Terceiros"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(248, 455)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(514, 70)
        Me.gbBarra.TabIndex = 145
        Me.gbBarra.TabStop = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(380, 14)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 44
        Me.cmdVoltarcomTeste.Text = "   &OK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(26, 14)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'lblINSS2_Mensagem
        '
        Me.lblINSS2_Mensagem.BackColor = System.Drawing.Color.White
        Me.lblINSS2_Mensagem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblINSS2_Mensagem.ForeColor = System.Drawing.Color.Red
        Me.lblINSS2_Mensagem.Location = New System.Drawing.Point(248, 439)
        Me.lblINSS2_Mensagem.Name = "lblINSS2_Mensagem"
        Me.lblINSS2_Mensagem.Size = New System.Drawing.Size(512, 13)
        Me.lblINSS2_Mensagem.TabIndex = 146
        Me.lblINSS2_Mensagem.Text = "           "
        Me.lblINSS2_Mensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblINSS2_Mensagem.Visible = False
        '
        'FrmEmpINSS2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblINSS2_Mensagem)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbForm)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEmpINSS2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro da Empresa - INSS"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNome1 As System.Windows.Forms.Label
    Friend WithEvents lblCodigoFPAS As System.Windows.Forms.Label
    Friend WithEvents txtCodigoFPAS As TextBox
    Friend WithEvents txtPerFPAS As System.Windows.Forms.TextBox
    Friend WithEvents lblPerFPAS As System.Windows.Forms.Label
    Friend WithEvents txtPerSALEDU As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSALEDU As System.Windows.Forms.Label
    Friend WithEvents txtPerSENAI As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSENAI As System.Windows.Forms.Label
    Friend WithEvents txtPerINCRA As System.Windows.Forms.TextBox
    Friend WithEvents lblPerINCRA As System.Windows.Forms.Label
    Friend WithEvents txtPerSEBRAE As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSEBRAE As System.Windows.Forms.Label
    Friend WithEvents txtPerSESC As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSESC As System.Windows.Forms.Label
    Friend WithEvents txtPerSENAC As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSENAC As System.Windows.Forms.Label
    Friend WithEvents txtPerSESI As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSESI As System.Windows.Forms.Label
    Friend WithEvents txtPerSEST As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSEST As System.Windows.Forms.Label
    Friend WithEvents txtPerSENAR As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSENAR As System.Windows.Forms.Label
    Friend WithEvents txtPerFAER As System.Windows.Forms.TextBox
    Friend WithEvents lblPerFAER As System.Windows.Forms.Label
    Friend WithEvents txtPerDPC As System.Windows.Forms.TextBox
    Friend WithEvents lblPerDPC As System.Windows.Forms.Label
    Friend WithEvents txtPerSENAT As System.Windows.Forms.TextBox
    Friend WithEvents lblPerSENAT As System.Windows.Forms.Label
    Friend WithEvents txtCodPag As System.Windows.Forms.TextBox
    Friend WithEvents lblCodPag As System.Windows.Forms.Label
    Friend WithEvents txtFAP As System.Windows.Forms.TextBox
    Friend WithEvents lblFAP As System.Windows.Forms.Label
    Friend WithEvents txtRisco As System.Windows.Forms.TextBox
    Friend WithEvents lblRisco As System.Windows.Forms.Label
    Friend WithEvents chkAlterar As System.Windows.Forms.CheckBox
    Friend WithEvents txtPerSESCO As TextBox
    Friend WithEvents lblPerSESCO As Label
    Friend WithEvents txtPerFilantropia As TextBox
    Friend WithEvents lblPerFilantropia As Label
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents lblINSS2_Mensagem As Label
    Friend WithEvents lblTotalTerc1 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
