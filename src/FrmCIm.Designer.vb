<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCIm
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
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblCI = New System.Windows.Forms.Label()
        Me.cmdOutro_CI = New System.Windows.Forms.Button()
        Me.lblAcesso = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.txtISS = New System.Windows.Forms.TextBox()
        Me.txtPensao = New System.Windows.Forms.TextBox()
        Me.txtINSS = New System.Windows.Forms.TextBox()
        Me.txtIRRF = New System.Windows.Forms.TextBox()
        Me.lblLiquido2 = New System.Windows.Forms.Label()
        Me.txtHistorico = New System.Windows.Forms.TextBox()
        Me.txtFilial2 = New System.Windows.Forms.TextBox()
        Me.lblOutrosLancamentos = New System.Windows.Forms.Label()
        Me.ListOutrosLancamentos = New System.Windows.Forms.ListBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_FrmCIm_Incluir = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmCIm_Alterar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmCIm_Excluir = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmCIm_Listagem = New System.Windows.Forms.MenuItem()
        Me.gbForm.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblCI)
        Me.gbForm.Controls.Add(Me.cmdOutro_CI)
        Me.gbForm.Controls.Add(Me.lblAcesso)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.lblOutrosLancamentos)
        Me.gbForm.Controls.Add(Me.ListOutrosLancamentos)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(20, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(960, 420)
        Me.gbForm.TabIndex = 0
        Me.gbForm.TabStop = False
        Me.gbForm.Text = "Movimento do Contribuinte Individual"
        '
        'lblCI
        '
        Me.lblCI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCI.Location = New System.Drawing.Point(10, 24)
        Me.lblCI.Name = "lblCI"
        Me.lblCI.Size = New System.Drawing.Size(600, 18)
        Me.lblCI.TabIndex = 0
        '
        'cmdOutro_CI
        '
        Me.cmdOutro_CI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutro_CI.Location = New System.Drawing.Point(620, 16)
        Me.cmdOutro_CI.Name = "cmdOutro_CI"
        Me.cmdOutro_CI.Size = New System.Drawing.Size(200, 32)
        Me.cmdOutro_CI.TabIndex = 1
        Me.cmdOutro_CI.Text = "&Outro Contribuinte"
        Me.cmdOutro_CI.UseVisualStyleBackColor = True
        '
        'lblAcesso
        '
        Me.lblAcesso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcesso.Location = New System.Drawing.Point(830, 24)
        Me.lblAcesso.Name = "lblAcesso"
        Me.lblAcesso.Size = New System.Drawing.Size(120, 18)
        Me.lblAcesso.TabIndex = 2
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.txtData)
        Me.gb1.Controls.Add(Me.txtValor)
        Me.gb1.Controls.Add(Me.txtISS)
        Me.gb1.Controls.Add(Me.txtPensao)
        Me.gb1.Controls.Add(Me.txtINSS)
        Me.gb1.Controls.Add(Me.txtIRRF)
        Me.gb1.Controls.Add(Me.lblLiquido2)
        Me.gb1.Controls.Add(Me.txtHistorico)
        Me.gb1.Controls.Add(Me.txtFilial2)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(10, 56)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(940, 150)
        Me.gb1.TabIndex = 3
        Me.gb1.TabStop = False
        Me.gb1.Text = "Dia - Valor - ISS - Pensão - INSS - IRRF - Líquido - Histórico - Filial"
        '
        'txtData
        '
        Me.txtData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Location = New System.Drawing.Point(10, 26)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(50, 21)
        Me.txtData.TabIndex = 0
        '
        'txtValor
        '
        Me.txtValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(70, 26)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(120, 21)
        Me.txtValor.TabIndex = 1
        '
        'txtISS
        '
        Me.txtISS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtISS.Location = New System.Drawing.Point(200, 26)
        Me.txtISS.Name = "txtISS"
        Me.txtISS.Size = New System.Drawing.Size(120, 21)
        Me.txtISS.TabIndex = 2
        '
        'txtPensao
        '
        Me.txtPensao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPensao.Location = New System.Drawing.Point(330, 26)
        Me.txtPensao.Name = "txtPensao"
        Me.txtPensao.Size = New System.Drawing.Size(120, 21)
        Me.txtPensao.TabIndex = 3
        '
        'txtINSS
        '
        Me.txtINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtINSS.Location = New System.Drawing.Point(460, 26)
        Me.txtINSS.Name = "txtINSS"
        Me.txtINSS.Size = New System.Drawing.Size(120, 21)
        Me.txtINSS.TabIndex = 4
        '
        'txtIRRF
        '
        Me.txtIRRF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIRRF.Location = New System.Drawing.Point(590, 26)
        Me.txtIRRF.Name = "txtIRRF"
        Me.txtIRRF.Size = New System.Drawing.Size(120, 21)
        Me.txtIRRF.TabIndex = 5
        '
        'lblLiquido2
        '
        Me.lblLiquido2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiquido2.Location = New System.Drawing.Point(720, 28)
        Me.lblLiquido2.Name = "lblLiquido2"
        Me.lblLiquido2.Size = New System.Drawing.Size(120, 18)
        Me.lblLiquido2.TabIndex = 6
        '
        'txtHistorico
        '
        Me.txtHistorico.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistorico.Location = New System.Drawing.Point(10, 66)
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(700, 21)
        Me.txtHistorico.TabIndex = 7
        '
        'txtFilial2
        '
        Me.txtFilial2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilial2.Location = New System.Drawing.Point(10, 106)
        Me.txtFilial2.Name = "txtFilial2"
        Me.txtFilial2.Size = New System.Drawing.Size(200, 21)
        Me.txtFilial2.TabIndex = 8
        '
        'lblOutrosLancamentos
        '
        Me.lblOutrosLancamentos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutrosLancamentos.Location = New System.Drawing.Point(10, 216)
        Me.lblOutrosLancamentos.Name = "lblOutrosLancamentos"
        Me.lblOutrosLancamentos.Size = New System.Drawing.Size(600, 18)
        Me.lblOutrosLancamentos.TabIndex = 4
        Me.lblOutrosLancamentos.Text = "Outros Lançamentos deste Contribuinte"
        '
        'ListOutrosLancamentos
        '
        Me.ListOutrosLancamentos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListOutrosLancamentos.Location = New System.Drawing.Point(10, 236)
        Me.ListOutrosLancamentos.Name = "ListOutrosLancamentos"
        Me.ListOutrosLancamentos.Size = New System.Drawing.Size(940, 174)
        Me.ListOutrosLancamentos.TabIndex = 5
        Me.ListOutrosLancamentos.IntegralHeight = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(20, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Size = New System.Drawing.Size(960, 100)
        Me.gbBarra.TabIndex = 1
        Me.gbBarra.TabStop = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(640, 25)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 0
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(800, 25)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 1
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_FrmCIm_Incluir, Me.Menu_FrmCIm_Alterar, Me.Menu_FrmCIm_Excluir, Me.Menu_FrmCIm_Listagem})
        '
        'Menu_FrmCIm_Incluir
        '
        Me.Menu_FrmCIm_Incluir.Index = 0
        Me.Menu_FrmCIm_Incluir.Text = "1- Incluir"
        '
        'Menu_FrmCIm_Alterar
        '
        Me.Menu_FrmCIm_Alterar.Index = 1
        Me.Menu_FrmCIm_Alterar.Text = "2- Alterar"
        '
        'Menu_FrmCIm_Excluir
        '
        Me.Menu_FrmCIm_Excluir.Index = 2
        Me.Menu_FrmCIm_Excluir.Text = "3- Excluir"
        '
        'Menu_FrmCIm_Listagem
        '
        Me.Menu_FrmCIm_Listagem.Index = 3
        Me.Menu_FrmCIm_Listagem.Text = "4- Listagem"
        '
        'FrmCIm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmCIm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Movimento de Contribuinte Individual"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbBarra.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents lblCI As System.Windows.Forms.Label
    Friend WithEvents cmdOutro_CI As System.Windows.Forms.Button
    Friend WithEvents lblAcesso As System.Windows.Forms.Label
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents txtISS As System.Windows.Forms.TextBox
    Friend WithEvents txtPensao As System.Windows.Forms.TextBox
    Friend WithEvents txtINSS As System.Windows.Forms.TextBox
    Friend WithEvents txtIRRF As System.Windows.Forms.TextBox
    Friend WithEvents lblLiquido2 As System.Windows.Forms.Label
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents txtFilial2 As System.Windows.Forms.TextBox
    Friend WithEvents lblOutrosLancamentos As System.Windows.Forms.Label
    Friend WithEvents ListOutrosLancamentos As System.Windows.Forms.ListBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_FrmCIm_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmCIm_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmCIm_Excluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmCIm_Listagem As System.Windows.Forms.MenuItem
End Class
