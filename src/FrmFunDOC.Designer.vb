<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFunDOC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFunDOC))
        Me.lblNome1 = New System.Windows.Forms.Label()
        Me.GB_Documentos = New System.Windows.Forms.GroupBox()
        Me.txtdoc_CNHdata = New System.Windows.Forms.TextBox()
        Me.lbldoc_CNHdata = New System.Windows.Forms.Label()
        Me.lbldoc_CNH = New System.Windows.Forms.Label()
        Me.txtdoc_CNH = New System.Windows.Forms.TextBox()
        Me.txtdoc_Reservista = New System.Windows.Forms.TextBox()
        Me.lbldoc_Reservista = New System.Windows.Forms.Label()
        Me.GB_ID = New System.Windows.Forms.GroupBox()
        Me.txtdoc_IDData = New System.Windows.Forms.TextBox()
        Me.lbldoc_IDData = New System.Windows.Forms.Label()
        Me.txtdoc_IDOrgao = New System.Windows.Forms.TextBox()
        Me.lbldoc_IDOrgao = New System.Windows.Forms.Label()
        Me.txtdoc_IDNum = New System.Windows.Forms.TextBox()
        Me.lbldoc_IDNum = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtdoc_HabProf = New System.Windows.Forms.TextBox()
        Me.lbldoc_HabProf = New System.Windows.Forms.Label()
        Me.txtdoc_Eleitor = New System.Windows.Forms.TextBox()
        Me.LBLDOC_Eleitor = New System.Windows.Forms.Label()
        Me.GB_CTPS = New System.Windows.Forms.GroupBox()
        Me.txtdoc_CTPSData = New System.Windows.Forms.TextBox()
        Me.LBLDOC_CTPSData = New System.Windows.Forms.Label()
        Me.txtdoc_CTPSEstado = New System.Windows.Forms.TextBox()
        Me.LBLDOC_CTPSEstado = New System.Windows.Forms.Label()
        Me.txtdoc_CTPSSerie = New System.Windows.Forms.TextBox()
        Me.lbldoc_CTPSSerie = New System.Windows.Forms.Label()
        Me.txtdoc_CTPSNum = New System.Windows.Forms.TextBox()
        Me.lbldoc_CTPSNum = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdoc_PISdata = New System.Windows.Forms.TextBox()
        Me.LBLDOC_PISdata = New System.Windows.Forms.Label()
        Me.txtdoc_PIS = New System.Windows.Forms.TextBox()
        Me.LBLDOC_PIS = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdHELP = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblMensag = New System.Windows.Forms.Label()
        Me.GB_Documentos.SuspendLayout
        Me.GB_ID.SuspendLayout
        Me.GB_CTPS.SuspendLayout
        Me.gbBarra.SuspendLayout
        Me.gbForm.SuspendLayout
        Me.SuspendLayout
        '
        'lblNome1
        '
        Me.lblNome1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblNome1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNome1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblNome1.Location = New System.Drawing.Point(81, 16)
        Me.lblNome1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblNome1.Name = "lblNome1"
        Me.lblNome1.Size = New System.Drawing.Size(511, 20)
        Me.lblNome1.TabIndex = 111
        Me.lblNome1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_Documentos
        '
        Me.GB_Documentos.Controls.Add(Me.txtdoc_CNHdata)
        Me.GB_Documentos.Controls.Add(Me.lbldoc_CNHdata)
        Me.GB_Documentos.Controls.Add(Me.lbldoc_CNH)
        Me.GB_Documentos.Controls.Add(Me.txtdoc_CNH)
        Me.GB_Documentos.Controls.Add(Me.txtdoc_Reservista)
        Me.GB_Documentos.Controls.Add(Me.lbldoc_Reservista)
        Me.GB_Documentos.Controls.Add(Me.GB_ID)
        Me.GB_Documentos.Controls.Add(Me.txtdoc_HabProf)
        Me.GB_Documentos.Controls.Add(Me.lbldoc_HabProf)
        Me.GB_Documentos.Controls.Add(Me.txtdoc_Eleitor)
        Me.GB_Documentos.Controls.Add(Me.LBLDOC_Eleitor)
        Me.GB_Documentos.Controls.Add(Me.GB_CTPS)
        Me.GB_Documentos.Controls.Add(Me.txtdoc_PISdata)
        Me.GB_Documentos.Controls.Add(Me.LBLDOC_PISdata)
        Me.GB_Documentos.Controls.Add(Me.txtdoc_PIS)
        Me.GB_Documentos.Controls.Add(Me.LBLDOC_PIS)
        Me.GB_Documentos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GB_Documentos.Location = New System.Drawing.Point(81, 52)
        Me.GB_Documentos.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GB_Documentos.Name = "GB_Documentos"
        Me.GB_Documentos.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GB_Documentos.Size = New System.Drawing.Size(511, 346)
        Me.GB_Documentos.TabIndex = 11
        Me.GB_Documentos.TabStop = false
        Me.GB_Documentos.Text = "Documentos Informação Opcional"
        '
        'txtdoc_CNHdata
        '
        Me.txtdoc_CNHdata.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_CNHdata.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_CNHdata.Location = New System.Drawing.Point(174, 318)
        Me.txtdoc_CNHdata.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_CNHdata.MaxLength = 11
        Me.txtdoc_CNHdata.Name = "txtdoc_CNHdata"
        Me.txtdoc_CNHdata.Size = New System.Drawing.Size(121, 21)
        Me.txtdoc_CNHdata.TabIndex = 113
        Me.txtdoc_CNHdata.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_CNHdata
        '
        Me.lbldoc_CNHdata.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_CNHdata.Location = New System.Drawing.Point(169, 298)
        Me.lbldoc_CNHdata.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_CNHdata.Name = "lbldoc_CNHdata"
        Me.lbldoc_CNHdata.Size = New System.Drawing.Size(126, 16)
        Me.lbldoc_CNHdata.TabIndex = 114
        Me.lbldoc_CNHdata.Text = "CNH - Data"
        Me.lbldoc_CNHdata.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldoc_CNH
        '
        Me.lbldoc_CNH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_CNH.Location = New System.Drawing.Point(15, 298)
        Me.lbldoc_CNH.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_CNH.Name = "lbldoc_CNH"
        Me.lbldoc_CNH.Size = New System.Drawing.Size(128, 16)
        Me.lbldoc_CNH.TabIndex = 112
        Me.lbldoc_CNH.Text = "CNH - Número"
        Me.lbldoc_CNH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdoc_CNH
        '
        Me.txtdoc_CNH.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_CNH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_CNH.Location = New System.Drawing.Point(15, 318)
        Me.txtdoc_CNH.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_CNH.MaxLength = 11
        Me.txtdoc_CNH.Name = "txtdoc_CNH"
        Me.txtdoc_CNH.Size = New System.Drawing.Size(126, 21)
        Me.txtdoc_CNH.TabIndex = 111
        Me.txtdoc_CNH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtdoc_Reservista
        '
        Me.txtdoc_Reservista.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_Reservista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_Reservista.Location = New System.Drawing.Point(386, 264)
        Me.txtdoc_Reservista.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_Reservista.MaxLength = 12
        Me.txtdoc_Reservista.Name = "txtdoc_Reservista"
        Me.txtdoc_Reservista.Size = New System.Drawing.Size(106, 21)
        Me.txtdoc_Reservista.TabIndex = 14
        Me.txtdoc_Reservista.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_Reservista
        '
        Me.lbldoc_Reservista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_Reservista.Location = New System.Drawing.Point(392, 245)
        Me.lbldoc_Reservista.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_Reservista.Name = "lbldoc_Reservista"
        Me.lbldoc_Reservista.Size = New System.Drawing.Size(94, 16)
        Me.lbldoc_Reservista.TabIndex = 110
        Me.lbldoc_Reservista.Text = "Reservista"
        Me.lbldoc_Reservista.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_ID
        '
        Me.GB_ID.Controls.Add(Me.txtdoc_IDData)
        Me.GB_ID.Controls.Add(Me.lbldoc_IDData)
        Me.GB_ID.Controls.Add(Me.txtdoc_IDOrgao)
        Me.GB_ID.Controls.Add(Me.lbldoc_IDOrgao)
        Me.GB_ID.Controls.Add(Me.txtdoc_IDNum)
        Me.GB_ID.Controls.Add(Me.lbldoc_IDNum)
        Me.GB_ID.Controls.Add(Me.Label6)
        Me.GB_ID.Location = New System.Drawing.Point(8, 157)
        Me.GB_ID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GB_ID.Name = "GB_ID"
        Me.GB_ID.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GB_ID.Size = New System.Drawing.Size(487, 72)
        Me.GB_ID.TabIndex = 8
        Me.GB_ID.TabStop = false
        Me.GB_ID.Text = "RG - Identidade"
        '
        'txtdoc_IDData
        '
        Me.txtdoc_IDData.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_IDData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_IDData.Location = New System.Drawing.Point(322, 43)
        Me.txtdoc_IDData.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_IDData.MaxLength = 11
        Me.txtdoc_IDData.Name = "txtdoc_IDData"
        Me.txtdoc_IDData.Size = New System.Drawing.Size(115, 21)
        Me.txtdoc_IDData.TabIndex = 11
        Me.txtdoc_IDData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_IDData
        '
        Me.lbldoc_IDData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_IDData.Location = New System.Drawing.Point(319, 24)
        Me.lbldoc_IDData.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_IDData.Name = "lbldoc_IDData"
        Me.lbldoc_IDData.Size = New System.Drawing.Size(120, 16)
        Me.lbldoc_IDData.TabIndex = 107
        Me.lbldoc_IDData.Text = "Data Emissão"
        Me.lbldoc_IDData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdoc_IDOrgao
        '
        Me.txtdoc_IDOrgao.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_IDOrgao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_IDOrgao.Location = New System.Drawing.Point(193, 43)
        Me.txtdoc_IDOrgao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_IDOrgao.MaxLength = 8
        Me.txtdoc_IDOrgao.Name = "txtdoc_IDOrgao"
        Me.txtdoc_IDOrgao.Size = New System.Drawing.Size(114, 21)
        Me.txtdoc_IDOrgao.TabIndex = 10
        Me.txtdoc_IDOrgao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_IDOrgao
        '
        Me.lbldoc_IDOrgao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_IDOrgao.Location = New System.Drawing.Point(183, 24)
        Me.lbldoc_IDOrgao.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_IDOrgao.Name = "lbldoc_IDOrgao"
        Me.lbldoc_IDOrgao.Size = New System.Drawing.Size(128, 16)
        Me.lbldoc_IDOrgao.TabIndex = 105
        Me.lbldoc_IDOrgao.Text = "Orgão Emissor"
        Me.lbldoc_IDOrgao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdoc_IDNum
        '
        Me.txtdoc_IDNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_IDNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_IDNum.Location = New System.Drawing.Point(10, 44)
        Me.txtdoc_IDNum.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_IDNum.MaxLength = 13
        Me.txtdoc_IDNum.Name = "txtdoc_IDNum"
        Me.txtdoc_IDNum.Size = New System.Drawing.Size(156, 21)
        Me.txtdoc_IDNum.TabIndex = 9
        Me.txtdoc_IDNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_IDNum
        '
        Me.lbldoc_IDNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_IDNum.Location = New System.Drawing.Point(10, 24)
        Me.lbldoc_IDNum.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_IDNum.Name = "lbldoc_IDNum"
        Me.lbldoc_IDNum.Size = New System.Drawing.Size(96, 16)
        Me.lbldoc_IDNum.TabIndex = 104
        Me.lbldoc_IDNum.Text = "Número"
        Me.lbldoc_IDNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(-42, 32)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 16)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "PIS"
        '
        'txtdoc_HabProf
        '
        Me.txtdoc_HabProf.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_HabProf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_HabProf.Location = New System.Drawing.Point(264, 264)
        Me.txtdoc_HabProf.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_HabProf.MaxLength = 11
        Me.txtdoc_HabProf.Name = "txtdoc_HabProf"
        Me.txtdoc_HabProf.Size = New System.Drawing.Size(114, 21)
        Me.txtdoc_HabProf.TabIndex = 13
        Me.txtdoc_HabProf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_HabProf
        '
        Me.lbldoc_HabProf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_HabProf.Location = New System.Drawing.Point(266, 244)
        Me.lbldoc_HabProf.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_HabProf.Name = "lbldoc_HabProf"
        Me.lbldoc_HabProf.Size = New System.Drawing.Size(114, 16)
        Me.lbldoc_HabProf.TabIndex = 109
        Me.lbldoc_HabProf.Text = "Hab Prof"
        Me.lbldoc_HabProf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdoc_Eleitor
        '
        Me.txtdoc_Eleitor.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_Eleitor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_Eleitor.Location = New System.Drawing.Point(10, 264)
        Me.txtdoc_Eleitor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_Eleitor.MaxLength = 22
        Me.txtdoc_Eleitor.Name = "txtdoc_Eleitor"
        Me.txtdoc_Eleitor.Size = New System.Drawing.Size(244, 21)
        Me.txtdoc_Eleitor.TabIndex = 12
        '
        'LBLDOC_Eleitor
        '
        Me.LBLDOC_Eleitor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBLDOC_Eleitor.Location = New System.Drawing.Point(22, 244)
        Me.LBLDOC_Eleitor.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LBLDOC_Eleitor.Name = "LBLDOC_Eleitor"
        Me.LBLDOC_Eleitor.Size = New System.Drawing.Size(128, 16)
        Me.LBLDOC_Eleitor.TabIndex = 108
        Me.LBLDOC_Eleitor.Text = "Título Eleitor"
        Me.LBLDOC_Eleitor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_CTPS
        '
        Me.GB_CTPS.Controls.Add(Me.txtdoc_CTPSData)
        Me.GB_CTPS.Controls.Add(Me.LBLDOC_CTPSData)
        Me.GB_CTPS.Controls.Add(Me.txtdoc_CTPSEstado)
        Me.GB_CTPS.Controls.Add(Me.LBLDOC_CTPSEstado)
        Me.GB_CTPS.Controls.Add(Me.txtdoc_CTPSSerie)
        Me.GB_CTPS.Controls.Add(Me.lbldoc_CTPSSerie)
        Me.GB_CTPS.Controls.Add(Me.txtdoc_CTPSNum)
        Me.GB_CTPS.Controls.Add(Me.lbldoc_CTPSNum)
        Me.GB_CTPS.Controls.Add(Me.Label1)
        Me.GB_CTPS.Location = New System.Drawing.Point(8, 79)
        Me.GB_CTPS.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GB_CTPS.Name = "GB_CTPS"
        Me.GB_CTPS.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GB_CTPS.Size = New System.Drawing.Size(487, 72)
        Me.GB_CTPS.TabIndex = 3
        Me.GB_CTPS.TabStop = false
        Me.GB_CTPS.Text = "CTPS - Carteira de Trabalho"
        '
        'txtdoc_CTPSData
        '
        Me.txtdoc_CTPSData.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_CTPSData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_CTPSData.Location = New System.Drawing.Point(322, 44)
        Me.txtdoc_CTPSData.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_CTPSData.MaxLength = 11
        Me.txtdoc_CTPSData.Name = "txtdoc_CTPSData"
        Me.txtdoc_CTPSData.Size = New System.Drawing.Size(115, 21)
        Me.txtdoc_CTPSData.TabIndex = 7
        Me.txtdoc_CTPSData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LBLDOC_CTPSData
        '
        Me.LBLDOC_CTPSData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBLDOC_CTPSData.Location = New System.Drawing.Point(319, 24)
        Me.LBLDOC_CTPSData.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LBLDOC_CTPSData.Name = "LBLDOC_CTPSData"
        Me.LBLDOC_CTPSData.Size = New System.Drawing.Size(118, 16)
        Me.LBLDOC_CTPSData.TabIndex = 107
        Me.LBLDOC_CTPSData.Text = "Data Emissão"
        Me.LBLDOC_CTPSData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdoc_CTPSEstado
        '
        Me.txtdoc_CTPSEstado.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_CTPSEstado.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtdoc_CTPSEstado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_CTPSEstado.Location = New System.Drawing.Point(245, 44)
        Me.txtdoc_CTPSEstado.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_CTPSEstado.MaxLength = 11
        Me.txtdoc_CTPSEstado.Name = "txtdoc_CTPSEstado"
        Me.txtdoc_CTPSEstado.Size = New System.Drawing.Size(62, 21)
        Me.txtdoc_CTPSEstado.TabIndex = 6
        Me.txtdoc_CTPSEstado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LBLDOC_CTPSEstado
        '
        Me.LBLDOC_CTPSEstado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBLDOC_CTPSEstado.Location = New System.Drawing.Point(240, 24)
        Me.LBLDOC_CTPSEstado.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LBLDOC_CTPSEstado.Name = "LBLDOC_CTPSEstado"
        Me.LBLDOC_CTPSEstado.Size = New System.Drawing.Size(64, 16)
        Me.LBLDOC_CTPSEstado.TabIndex = 106
        Me.LBLDOC_CTPSEstado.Text = "Estado"
        Me.LBLDOC_CTPSEstado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdoc_CTPSSerie
        '
        Me.txtdoc_CTPSSerie.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_CTPSSerie.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_CTPSSerie.Location = New System.Drawing.Point(146, 44)
        Me.txtdoc_CTPSSerie.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_CTPSSerie.MaxLength = 5
        Me.txtdoc_CTPSSerie.Name = "txtdoc_CTPSSerie"
        Me.txtdoc_CTPSSerie.Size = New System.Drawing.Size(74, 21)
        Me.txtdoc_CTPSSerie.TabIndex = 5
        Me.txtdoc_CTPSSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_CTPSSerie
        '
        Me.lbldoc_CTPSSerie.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_CTPSSerie.Location = New System.Drawing.Point(143, 24)
        Me.lbldoc_CTPSSerie.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_CTPSSerie.Name = "lbldoc_CTPSSerie"
        Me.lbldoc_CTPSSerie.Size = New System.Drawing.Size(74, 16)
        Me.lbldoc_CTPSSerie.TabIndex = 105
        Me.lbldoc_CTPSSerie.Text = "Série"
        Me.lbldoc_CTPSSerie.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdoc_CTPSNum
        '
        Me.txtdoc_CTPSNum.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_CTPSNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_CTPSNum.Location = New System.Drawing.Point(10, 44)
        Me.txtdoc_CTPSNum.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_CTPSNum.MaxLength = 7
        Me.txtdoc_CTPSNum.Name = "txtdoc_CTPSNum"
        Me.txtdoc_CTPSNum.Size = New System.Drawing.Size(111, 21)
        Me.txtdoc_CTPSNum.TabIndex = 4
        Me.txtdoc_CTPSNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbldoc_CTPSNum
        '
        Me.lbldoc_CTPSNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbldoc_CTPSNum.Location = New System.Drawing.Point(10, 24)
        Me.lbldoc_CTPSNum.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbldoc_CTPSNum.Name = "lbldoc_CTPSNum"
        Me.lbldoc_CTPSNum.Size = New System.Drawing.Size(96, 16)
        Me.lbldoc_CTPSNum.TabIndex = 104
        Me.lbldoc_CTPSNum.Text = "Número"
        Me.lbldoc_CTPSNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(-42, 32)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "PIS"
        '
        'txtdoc_PISdata
        '
        Me.txtdoc_PISdata.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_PISdata.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_PISdata.Location = New System.Drawing.Point(191, 43)
        Me.txtdoc_PISdata.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_PISdata.MaxLength = 11
        Me.txtdoc_PISdata.Name = "txtdoc_PISdata"
        Me.txtdoc_PISdata.Size = New System.Drawing.Size(121, 21)
        Me.txtdoc_PISdata.TabIndex = 2
        Me.txtdoc_PISdata.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LBLDOC_PISdata
        '
        Me.LBLDOC_PISdata.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBLDOC_PISdata.Location = New System.Drawing.Point(187, 23)
        Me.LBLDOC_PISdata.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LBLDOC_PISdata.Name = "LBLDOC_PISdata"
        Me.LBLDOC_PISdata.Size = New System.Drawing.Size(126, 16)
        Me.LBLDOC_PISdata.TabIndex = 103
        Me.LBLDOC_PISdata.Text = "Data Cad PIS"
        Me.LBLDOC_PISdata.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdoc_PIS
        '
        Me.txtdoc_PIS.BackColor = System.Drawing.SystemColors.Control
        Me.txtdoc_PIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtdoc_PIS.Location = New System.Drawing.Point(23, 43)
        Me.txtdoc_PIS.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtdoc_PIS.MaxLength = 11
        Me.txtdoc_PIS.Name = "txtdoc_PIS"
        Me.txtdoc_PIS.Size = New System.Drawing.Size(126, 21)
        Me.txtdoc_PIS.TabIndex = 1
        Me.txtdoc_PIS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LBLDOC_PIS
        '
        Me.LBLDOC_PIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBLDOC_PIS.Location = New System.Drawing.Point(23, 23)
        Me.LBLDOC_PIS.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LBLDOC_PIS.Name = "LBLDOC_PIS"
        Me.LBLDOC_PIS.Size = New System.Drawing.Size(128, 16)
        Me.LBLDOC_PIS.TabIndex = 102
        Me.LBLDOC_PIS.Text = "PIS"
        Me.LBLDOC_PIS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(169, 450)
        Me.gbBarra.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(655, 56)
        Me.gbBarra.TabIndex = 126
        Me.gbBarra.TabStop = false
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"),System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(438, 12)
        Me.cmdVoltarcomTeste.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(160, 40)
        Me.cmdVoltarcomTeste.TabIndex = 44
        Me.cmdVoltarcomTeste.Text = "   &OK"
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = false
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"),System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(81, 12)
        Me.cmdVoltar.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(160, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = false
        '
        'cmdHELP
        '
        Me.cmdHELP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHELP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdHELP.Image = CType(resources.GetObject("cmdHELP.Image"),System.Drawing.Image)
        Me.cmdHELP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHELP.Location = New System.Drawing.Point(869, 456)
        Me.cmdHELP.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdHELP.Name = "cmdHELP"
        Me.cmdHELP.Size = New System.Drawing.Size(186, 50)
        Me.cmdHELP.TabIndex = 51
        Me.cmdHELP.Text = "Duvidas?"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Assista ao Vídeo"
        Me.cmdHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHELP.UseVisualStyleBackColor = false
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.GB_Documentos)
        Me.gbForm.Controls.Add(Me.lblNome1)
        Me.gbForm.Location = New System.Drawing.Point(169, 31)
        Me.gbForm.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gbForm.Size = New System.Drawing.Size(655, 413)
        Me.gbForm.TabIndex = 127
        Me.gbForm.TabStop = false
        '
        'lblMensag
        '
        Me.lblMensag.BackColor = System.Drawing.Color.White
        Me.lblMensag.ForeColor = System.Drawing.Color.Red
        Me.lblMensag.Location = New System.Drawing.Point(166, 9)
        Me.lblMensag.Name = "lblMensag"
        Me.lblMensag.Size = New System.Drawing.Size(658, 13)
        Me.lblMensag.TabIndex = 128
        Me.lblMensag.Text = "PREENCHIMENTO OPCIONAL:   Com o fim do SEFIP (03/2024) NÃO são mais usados"
        Me.lblMensag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmFunDOC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1230, 521)
        Me.ControlBox = false
        Me.Controls.Add(Me.lblMensag)
        Me.Controls.Add(Me.cmdHELP)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Name = "FrmFunDOC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Cadastro de Funcionários - DOCUMENTOS - OPCIONAIS"
        Me.GB_Documentos.ResumeLayout(false)
        Me.GB_Documentos.PerformLayout
        Me.GB_ID.ResumeLayout(false)
        Me.GB_ID.PerformLayout
        Me.GB_CTPS.ResumeLayout(false)
        Me.GB_CTPS.PerformLayout
        Me.gbBarra.ResumeLayout(false)
        Me.gbForm.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents lblNome1 As Label
    Friend WithEvents GB_Documentos As GroupBox
    Friend WithEvents txtdoc_HabProf As TextBox
    Friend WithEvents lbldoc_HabProf As Label
    Friend WithEvents txtdoc_Eleitor As TextBox
    Friend WithEvents LBLDOC_Eleitor As Label
    Friend WithEvents GB_CTPS As GroupBox
    Friend WithEvents txtdoc_CTPSData As TextBox
    Friend WithEvents LBLDOC_CTPSData As Label
    Friend WithEvents txtdoc_CTPSEstado As TextBox
    Friend WithEvents LBLDOC_CTPSEstado As Label
    Friend WithEvents txtdoc_CTPSSerie As TextBox
    Friend WithEvents lbldoc_CTPSSerie As Label
    Friend WithEvents txtdoc_CTPSNum As TextBox
    Friend WithEvents lbldoc_CTPSNum As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtdoc_PISdata As TextBox
    Friend WithEvents LBLDOC_PISdata As Label
    Friend WithEvents txtdoc_PIS As TextBox
    Friend WithEvents LBLDOC_PIS As Label
    Friend WithEvents GB_ID As GroupBox
    Friend WithEvents txtdoc_IDOrgao As TextBox
    Friend WithEvents lbldoc_IDOrgao As Label
    Friend WithEvents txtdoc_IDNum As TextBox
    Friend WithEvents lbldoc_IDNum As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtdoc_IDData As TextBox
    Friend WithEvents lbldoc_IDData As Label
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents cmdHELP As Button
    Friend WithEvents txtdoc_Reservista As TextBox
    Friend WithEvents lbldoc_Reservista As Label
    Friend WithEvents txtdoc_CNHdata As TextBox
    Friend WithEvents lbldoc_CNHdata As Label
    Friend WithEvents lbldoc_CNH As Label
    Friend WithEvents txtdoc_CNH As TextBox
    Friend WithEvents lblMensag As Label
End Class
