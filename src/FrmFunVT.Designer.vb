<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmFunVT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFunVT))
        Me.lblListREG = New System.Windows.Forms.Label()
        Me.ListREG = New System.Windows.Forms.ListBox()
        Me.gbOperacao = New System.Windows.Forms.GroupBox()
        Me.chkOperacao2 = New System.Windows.Forms.CheckBox()
        Me.chkOperacao1 = New System.Windows.Forms.CheckBox()
        Me.lblValeT1 = New System.Windows.Forms.Label()
        Me.lblValeT2 = New System.Windows.Forms.Label()
        Me.lblQtd = New System.Windows.Forms.Label()
        Me.txtQtdDia = New System.Windows.Forms.TextBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.gb_Vales = New System.Windows.Forms.GroupBox()
        Me.cmdIncluir = New System.Windows.Forms.Button()
        Me.cmdLimpar = New System.Windows.Forms.Button()
        Me.gbOperacao.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.gb_Vales.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblListREG
        '
        Me.lblListREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListREG.Location = New System.Drawing.Point(21, 20)
        Me.lblListREG.Name = "lblListREG"
        Me.lblListREG.Size = New System.Drawing.Size(700, 16)
        Me.lblListREG.TabIndex = 6
        Me.lblListREG.Text = "Funcionários Selecionados com seus Vales Transportes"
        Me.lblListREG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListREG
        '
        Me.ListREG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListREG.ItemHeight = 14
        Me.ListREG.Location = New System.Drawing.Point(21, 40)
        Me.ListREG.Name = "ListREG"
        Me.ListREG.Size = New System.Drawing.Size(877, 102)
        Me.ListREG.TabIndex = 5
        '
        'gbOperacao
        '
        Me.gbOperacao.Controls.Add(Me.chkOperacao2)
        Me.gbOperacao.Controls.Add(Me.chkOperacao1)
        Me.gbOperacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbOperacao.Location = New System.Drawing.Point(21, 163)
        Me.gbOperacao.Name = "gbOperacao"
        Me.gbOperacao.Size = New System.Drawing.Size(294, 71)
        Me.gbOperacao.TabIndex = 8
        Me.gbOperacao.TabStop = False
        Me.gbOperacao.Text = "O que você quer Fazer? "
        '
        'chkOperacao2
        '
        Me.chkOperacao2.Location = New System.Drawing.Point(7, 43)
        Me.chkOperacao2.Name = "chkOperacao2"
        Me.chkOperacao2.Size = New System.Drawing.Size(280, 17)
        Me.chkOperacao2.TabIndex = 1
        Me.chkOperacao2.Text = "&2 - PARAR TODOS VALES DA LISTA ACIMA"
        Me.chkOperacao2.UseVisualStyleBackColor = True
        '
        'chkOperacao1
        '
        Me.chkOperacao1.Location = New System.Drawing.Point(7, 20)
        Me.chkOperacao1.Name = "chkOperacao1"
        Me.chkOperacao1.Size = New System.Drawing.Size(255, 17)
        Me.chkOperacao1.TabIndex = 0
        Me.chkOperacao1.Text = "&1 - INCLUIR Novos Vales"
        Me.chkOperacao1.UseVisualStyleBackColor = True
        '
        'lblValeT1
        '
        Me.lblValeT1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValeT1.Location = New System.Drawing.Point(16, 24)
        Me.lblValeT1.Name = "lblValeT1"
        Me.lblValeT1.Size = New System.Drawing.Size(210, 15)
        Me.lblValeT1.TabIndex = 10
        Me.lblValeT1.Text = "Novos Vales: Tipo=Qtd Dia"
        Me.lblValeT1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblValeT2
        '
        Me.lblValeT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblValeT2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValeT2.Location = New System.Drawing.Point(16, 41)
        Me.lblValeT2.Name = "lblValeT2"
        Me.lblValeT2.Size = New System.Drawing.Size(210, 20)
        Me.lblValeT2.TabIndex = 11
        Me.lblValeT2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQtd
        '
        Me.lblQtd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtd.Location = New System.Drawing.Point(246, 24)
        Me.lblQtd.Name = "lblQtd"
        Me.lblQtd.Size = New System.Drawing.Size(121, 15)
        Me.lblQtd.TabIndex = 12
        Me.lblQtd.Text = "Quantidade/Dia"
        Me.lblQtd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtQtdDia
        '
        Me.txtQtdDia.BackColor = System.Drawing.SystemColors.Control
        Me.txtQtdDia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdDia.Location = New System.Drawing.Point(246, 41)
        Me.txtQtdDia.MaxLength = 1
        Me.txtQtdDia.Name = "txtQtdDia"
        Me.txtQtdDia.Size = New System.Drawing.Size(121, 21)
        Me.txtQtdDia.TabIndex = 13
        Me.txtQtdDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(50, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(924, 56)
        Me.gbBarra.TabIndex = 44
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(21, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 46
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(381, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.gb_Vales)
        Me.gbForm.Controls.Add(Me.lblListREG)
        Me.gbForm.Controls.Add(Me.ListREG)
        Me.gbForm.Controls.Add(Me.gbOperacao)
        Me.gbForm.Location = New System.Drawing.Point(50, 50)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(924, 322)
        Me.gbForm.TabIndex = 45
        Me.gbForm.TabStop = False
        '
        'gb_Vales
        '
        Me.gb_Vales.Controls.Add(Me.lblValeT1)
        Me.gb_Vales.Controls.Add(Me.lblQtd)
        Me.gb_Vales.Controls.Add(Me.lblValeT2)
        Me.gb_Vales.Controls.Add(Me.cmdIncluir)
        Me.gb_Vales.Controls.Add(Me.txtQtdDia)
        Me.gb_Vales.Controls.Add(Me.cmdLimpar)
        Me.gb_Vales.Location = New System.Drawing.Point(338, 163)
        Me.gb_Vales.Name = "gb_Vales"
        Me.gb_Vales.Size = New System.Drawing.Size(560, 141)
        Me.gb_Vales.TabIndex = 16
        Me.gb_Vales.TabStop = False
        Me.gb_Vales.Visible = False
        '
        'cmdIncluir
        '
        Me.cmdIncluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncluir.Image = Global.Lannelor.My.Resources.Resources.plus_32
        Me.cmdIncluir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIncluir.Location = New System.Drawing.Point(400, 26)
        Me.cmdIncluir.Name = "cmdIncluir"
        Me.cmdIncluir.Size = New System.Drawing.Size(150, 40)
        Me.cmdIncluir.TabIndex = 15
        Me.cmdIncluir.Text = "&Incluir + Vales"
        Me.cmdIncluir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdIncluir.UseVisualStyleBackColor = True
        '
        'cmdLimpar
        '
        Me.cmdLimpar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimpar.Image = Global.Lannelor.My.Resources.Resources.trash_32
        Me.cmdLimpar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLimpar.Location = New System.Drawing.Point(19, 76)
        Me.cmdLimpar.Name = "cmdLimpar"
        Me.cmdLimpar.Size = New System.Drawing.Size(210, 40)
        Me.cmdLimpar.TabIndex = 14
        Me.cmdLimpar.Text = "&Limpar estes Vales"
        Me.cmdLimpar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLimpar.UseVisualStyleBackColor = True
        '
        'FrmFunVT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmFunVT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Vale Transporte dos Funcionários"
        Me.gbOperacao.ResumeLayout(False)
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gb_Vales.ResumeLayout(False)
        Me.gb_Vales.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblListREG As System.Windows.Forms.Label
    Friend WithEvents ListREG As System.Windows.Forms.ListBox
    Friend WithEvents gbOperacao As System.Windows.Forms.GroupBox
    Friend WithEvents chkOperacao2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOperacao1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblValeT1 As System.Windows.Forms.Label
    Friend WithEvents lblValeT2 As System.Windows.Forms.Label
    Friend WithEvents lblQtd As System.Windows.Forms.Label
    Friend WithEvents txtQtdDia As System.Windows.Forms.TextBox
    Friend WithEvents cmdLimpar As System.Windows.Forms.Button
    Friend WithEvents cmdIncluir As System.Windows.Forms.Button
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents gb_Vales As System.Windows.Forms.GroupBox
End Class
