<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDEP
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
        Me.lblREG = New System.Windows.Forms.Label()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblListDep = New System.Windows.Forms.Label()
        Me.ListDep = New System.Windows.Forms.ListBox()
        Me.lblListGrau = New System.Windows.Forms.Label()
        Me.ListGrau = New System.Windows.Forms.CheckedListBox()
        Me.GB1 = New System.Windows.Forms.GroupBox()
        Me.txtDep_Nome = New System.Windows.Forms.TextBox()
        Me.txtDep_DataNasc = New System.Windows.Forms.TextBox()
        Me.txtDep_DataEntrega = New System.Windows.Forms.TextBox()
        Me.txtCPF = New System.Windows.Forms.TextBox()
        Me.chkSexoM = New System.Windows.Forms.CheckBox()
        Me.chkSexoF = New System.Windows.Forms.CheckBox()
        Me.chkIRRF = New System.Windows.Forms.CheckBox()
        Me.chkSFam = New System.Windows.Forms.CheckBox()
        Me.lblPlanoSaude_Operadora = New System.Windows.Forms.Label()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_FrmDEP_Inclusao = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmDEP_Alteracao = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmDEP_Exclusao = New System.Windows.Forms.MenuItem()
        Me.gbForm.SuspendLayout()
        Me.GB1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblREG
        '
        Me.lblREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREG.Location = New System.Drawing.Point(20, 12)
        Me.lblREG.Name = "lblREG"
        Me.lblREG.Size = New System.Drawing.Size(940, 18)
        Me.lblREG.TabIndex = 0
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblListDep)
        Me.gbForm.Controls.Add(Me.ListDep)
        Me.gbForm.Controls.Add(Me.lblListGrau)
        Me.gbForm.Controls.Add(Me.ListGrau)
        Me.gbForm.Controls.Add(Me.GB1)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(20, 36)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(940, 420)
        Me.gbForm.TabIndex = 1
        Me.gbForm.TabStop = False
        Me.gbForm.Text = "Dependentes"
        '
        'lblListDep
        '
        Me.lblListDep.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListDep.Location = New System.Drawing.Point(10, 20)
        Me.lblListDep.Name = "lblListDep"
        Me.lblListDep.Size = New System.Drawing.Size(440, 18)
        Me.lblListDep.TabIndex = 0
        Me.lblListDep.Text = "Dependentes já gravados deste Funcionário"
        '
        'ListDep
        '
        Me.ListDep.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListDep.Location = New System.Drawing.Point(10, 40)
        Me.ListDep.Name = "ListDep"
        Me.ListDep.Size = New System.Drawing.Size(440, 200)
        Me.ListDep.TabIndex = 1
        Me.ListDep.IntegralHeight = False
        '
        'lblListGrau
        '
        Me.lblListGrau.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListGrau.Location = New System.Drawing.Point(10, 250)
        Me.lblListGrau.Name = "lblListGrau"
        Me.lblListGrau.Size = New System.Drawing.Size(440, 18)
        Me.lblListGrau.TabIndex = 2
        Me.lblListGrau.Text = "Grau de Parentesco"
        '
        'ListGrau
        '
        Me.ListGrau.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListGrau.Location = New System.Drawing.Point(10, 270)
        Me.ListGrau.Name = "ListGrau"
        Me.ListGrau.Size = New System.Drawing.Size(440, 140)
        Me.ListGrau.TabIndex = 3
        Me.ListGrau.CheckOnClick = True
        Me.ListGrau.IntegralHeight = False
        '
        'GB1
        '
        Me.GB1.Controls.Add(Me.txtDep_Nome)
        Me.GB1.Controls.Add(Me.txtDep_DataNasc)
        Me.GB1.Controls.Add(Me.txtDep_DataEntrega)
        Me.GB1.Controls.Add(Me.txtCPF)
        Me.GB1.Controls.Add(Me.chkSexoM)
        Me.GB1.Controls.Add(Me.chkSexoF)
        Me.GB1.Controls.Add(Me.chkIRRF)
        Me.GB1.Controls.Add(Me.chkSFam)
        Me.GB1.Controls.Add(Me.lblPlanoSaude_Operadora)
        Me.GB1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB1.Location = New System.Drawing.Point(460, 20)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(470, 390)
        Me.GB1.TabIndex = 4
        Me.GB1.TabStop = False
        Me.GB1.Text = "Dependente"
        '
        'txtDep_Nome
        '
        Me.txtDep_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDep_Nome.Location = New System.Drawing.Point(10, 28)
        Me.txtDep_Nome.Name = "txtDep_Nome"
        Me.txtDep_Nome.Size = New System.Drawing.Size(450, 21)
        Me.txtDep_Nome.TabIndex = 0
        '
        'txtDep_DataNasc
        '
        Me.txtDep_DataNasc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDep_DataNasc.Location = New System.Drawing.Point(10, 64)
        Me.txtDep_DataNasc.Name = "txtDep_DataNasc"
        Me.txtDep_DataNasc.Size = New System.Drawing.Size(120, 21)
        Me.txtDep_DataNasc.TabIndex = 1
        '
        'txtDep_DataEntrega
        '
        Me.txtDep_DataEntrega.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDep_DataEntrega.Location = New System.Drawing.Point(150, 64)
        Me.txtDep_DataEntrega.Name = "txtDep_DataEntrega"
        Me.txtDep_DataEntrega.Size = New System.Drawing.Size(120, 21)
        Me.txtDep_DataEntrega.TabIndex = 2
        '
        'txtCPF
        '
        Me.txtCPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(290, 64)
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(170, 21)
        Me.txtCPF.TabIndex = 3
        '
        'chkSexoM
        '
        Me.chkSexoM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSexoM.AutoSize = True
        Me.chkSexoM.Location = New System.Drawing.Point(10, 104)
        Me.chkSexoM.Name = "chkSexoM"
        Me.chkSexoM.Size = New System.Drawing.Size(100, 17)
        Me.chkSexoM.TabIndex = 4
        Me.chkSexoM.Text = "Masculino"
        '
        'chkSexoF
        '
        Me.chkSexoF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSexoF.AutoSize = True
        Me.chkSexoF.Location = New System.Drawing.Point(130, 104)
        Me.chkSexoF.Name = "chkSexoF"
        Me.chkSexoF.Size = New System.Drawing.Size(100, 17)
        Me.chkSexoF.TabIndex = 5
        Me.chkSexoF.Text = "Feminino"
        '
        'chkIRRF
        '
        Me.chkIRRF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIRRF.AutoSize = True
        Me.chkIRRF.Location = New System.Drawing.Point(10, 136)
        Me.chkIRRF.Name = "chkIRRF"
        Me.chkIRRF.Size = New System.Drawing.Size(200, 17)
        Me.chkIRRF.TabIndex = 6
        Me.chkIRRF.Text = "Dependente para IRRF"
        '
        'chkSFam
        '
        Me.chkSFam.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSFam.AutoSize = True
        Me.chkSFam.Location = New System.Drawing.Point(230, 136)
        Me.chkSFam.Name = "chkSFam"
        Me.chkSFam.Size = New System.Drawing.Size(220, 17)
        Me.chkSFam.TabIndex = 7
        Me.chkSFam.Text = "Dependente para Salário Família"
        '
        'lblPlanoSaude_Operadora
        '
        Me.lblPlanoSaude_Operadora.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlanoSaude_Operadora.Location = New System.Drawing.Point(10, 172)
        Me.lblPlanoSaude_Operadora.Name = "lblPlanoSaude_Operadora"
        Me.lblPlanoSaude_Operadora.Size = New System.Drawing.Size(450, 18)
        Me.lblPlanoSaude_Operadora.TabIndex = 8
        Me.lblPlanoSaude_Operadora.Text = "Clique AQUI para escolher a Operadora do Plano de Saúde"
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(650, 470)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 2
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(810, 470)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 3
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_FrmDEP_Inclusao, Me.Menu_FrmDEP_Alteracao, Me.Menu_FrmDEP_Exclusao})
        '
        'Menu_FrmDEP_Inclusao
        '
        Me.Menu_FrmDEP_Inclusao.Index = 0
        Me.Menu_FrmDEP_Inclusao.Text = "1- Incluir Dependente"
        '
        'Menu_FrmDEP_Alteracao
        '
        Me.Menu_FrmDEP_Alteracao.Index = 1
        Me.Menu_FrmDEP_Alteracao.Text = "2- Alterar Dependente"
        '
        'Menu_FrmDEP_Exclusao
        '
        Me.Menu_FrmDEP_Exclusao.Index = 2
        Me.Menu_FrmDEP_Exclusao.Text = "3- Excluir Dependente"
        '
        'FrmDEP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblREG)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmDEP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Cadastro de Dependentes"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblREG As System.Windows.Forms.Label
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents lblListDep As System.Windows.Forms.Label
    Friend WithEvents ListDep As System.Windows.Forms.ListBox
    Friend WithEvents lblListGrau As System.Windows.Forms.Label
    Friend WithEvents ListGrau As System.Windows.Forms.CheckedListBox
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDep_Nome As System.Windows.Forms.TextBox
    Friend WithEvents txtDep_DataNasc As System.Windows.Forms.TextBox
    Friend WithEvents txtDep_DataEntrega As System.Windows.Forms.TextBox
    Friend WithEvents txtCPF As System.Windows.Forms.TextBox
    Friend WithEvents chkSexoM As System.Windows.Forms.CheckBox
    Friend WithEvents chkSexoF As System.Windows.Forms.CheckBox
    Friend WithEvents chkIRRF As System.Windows.Forms.CheckBox
    Friend WithEvents chkSFam As System.Windows.Forms.CheckBox
    Friend WithEvents lblPlanoSaude_Operadora As System.Windows.Forms.Label
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_FrmDEP_Inclusao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmDEP_Alteracao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmDEP_Exclusao As System.Windows.Forms.MenuItem
End Class
