<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMovA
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
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.lblREGS = New System.Windows.Forms.Label()
        Me.ListREGS = New System.Windows.Forms.ListBox()
        Me.lblMov_Lote1 = New System.Windows.Forms.Label()
        Me.lblMov_Lote2 = New System.Windows.Forms.Label()
        Me.lblMov_Complemento1 = New System.Windows.Forms.Label()
        Me.lblMov_Complemento = New System.Windows.Forms.Label()
        Me.lblMOV_Valor1 = New System.Windows.Forms.Label()
        Me.lblMOV_Valor = New System.Windows.Forms.Label()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.gbLista = New System.Windows.Forms.GroupBox()
        Me.ListChkMOV = New System.Windows.Forms.CheckedListBox()
        Me.gbAcao = New System.Windows.Forms.GroupBox()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdAlterarValor = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbLista.SuspendLayout()
        Me.gbAcao.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAviso
        '
        Me.lblAviso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.Location = New System.Drawing.Point(20, 10)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(860, 18)
        Me.lblAviso.TabIndex = 0
        Me.lblAviso.Text = ""
        Me.lblAviso.Visible = False
        '
        'lblREGS
        '
        Me.lblREGS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblREGS.Location = New System.Drawing.Point(20, 35)
        Me.lblREGS.Name = "lblREGS"
        Me.lblREGS.Size = New System.Drawing.Size(300, 18)
        Me.lblREGS.TabIndex = 1
        Me.lblREGS.Text = "Funcionário:"
        '
        'ListREGS
        '
        Me.ListREGS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREGS.FormattingEnabled = True
        Me.ListREGS.Location = New System.Drawing.Point(20, 57)
        Me.ListREGS.Name = "ListREGS"
        Me.ListREGS.Size = New System.Drawing.Size(860, 56)
        Me.ListREGS.TabIndex = 2
        Me.ListREGS.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblMov_Lote1
        '
        Me.lblMov_Lote1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Lote1.Location = New System.Drawing.Point(20, 125)
        Me.lblMov_Lote1.Name = "lblMov_Lote1"
        Me.lblMov_Lote1.Size = New System.Drawing.Size(140, 18)
        Me.lblMov_Lote1.TabIndex = 3
        Me.lblMov_Lote1.Text = "Lote:"
        '
        'lblMov_Lote2
        '
        Me.lblMov_Lote2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Lote2.Location = New System.Drawing.Point(170, 125)
        Me.lblMov_Lote2.Name = "lblMov_Lote2"
        Me.lblMov_Lote2.Size = New System.Drawing.Size(300, 18)
        Me.lblMov_Lote2.TabIndex = 4
        Me.lblMov_Lote2.Text = ""
        Me.lblMov_Lote2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'lblMov_Complemento1
        '
        Me.lblMov_Complemento1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Complemento1.Location = New System.Drawing.Point(20, 150)
        Me.lblMov_Complemento1.Name = "lblMov_Complemento1"
        Me.lblMov_Complemento1.Size = New System.Drawing.Size(140, 18)
        Me.lblMov_Complemento1.TabIndex = 5
        Me.lblMov_Complemento1.Text = "Complemento:"
        '
        'lblMov_Complemento
        '
        Me.lblMov_Complemento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Complemento.Location = New System.Drawing.Point(170, 150)
        Me.lblMov_Complemento.Name = "lblMov_Complemento"
        Me.lblMov_Complemento.Size = New System.Drawing.Size(300, 18)
        Me.lblMov_Complemento.TabIndex = 6
        Me.lblMov_Complemento.Text = ""
        Me.lblMov_Complemento.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'lblMOV_Valor1
        '
        Me.lblMOV_Valor1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMOV_Valor1.Location = New System.Drawing.Point(20, 175)
        Me.lblMOV_Valor1.Name = "lblMOV_Valor1"
        Me.lblMOV_Valor1.Size = New System.Drawing.Size(140, 18)
        Me.lblMOV_Valor1.TabIndex = 7
        Me.lblMOV_Valor1.Text = "Novo Valor:"
        '
        'lblMOV_Valor
        '
        Me.lblMOV_Valor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMOV_Valor.Location = New System.Drawing.Point(170, 175)
        Me.lblMOV_Valor.Name = "lblMOV_Valor"
        Me.lblMOV_Valor.Size = New System.Drawing.Size(300, 18)
        Me.lblMOV_Valor.TabIndex = 8
        Me.lblMOV_Valor.Text = ""
        Me.lblMOV_Valor.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(20, 205)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(250, 30)
        Me.cmdMostrar.TabIndex = 9
        Me.cmdMostrar.Text = "&Mostrar Movimentos"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'gbLista
        '
        Me.gbLista.Controls.Add(Me.ListChkMOV)
        Me.gbLista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbLista.Location = New System.Drawing.Point(20, 245)
        Me.gbLista.Name = "gbLista"
        Me.gbLista.Size = New System.Drawing.Size(860, 210)
        Me.gbLista.TabIndex = 10
        Me.gbLista.TabStop = False
        Me.gbLista.Text = "Movimentos do Funcionário"
        Me.gbLista.Visible = False
        '
        'ListChkMOV
        '
        Me.ListChkMOV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListChkMOV.FormattingEnabled = True
        Me.ListChkMOV.Location = New System.Drawing.Point(10, 20)
        Me.ListChkMOV.Name = "ListChkMOV"
        Me.ListChkMOV.Size = New System.Drawing.Size(840, 180)
        Me.ListChkMOV.TabIndex = 0
        Me.ListChkMOV.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListChkMOV.CheckOnClick = True
        '
        'gbAcao
        '
        Me.gbAcao.Controls.Add(Me.cmdExcluir)
        Me.gbAcao.Controls.Add(Me.cmdAlterarValor)
        Me.gbAcao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAcao.Location = New System.Drawing.Point(20, 460)
        Me.gbAcao.Name = "gbAcao"
        Me.gbAcao.Size = New System.Drawing.Size(520, 66)
        Me.gbAcao.TabIndex = 11
        Me.gbAcao.TabStop = False
        Me.gbAcao.Text = "Ação nos Movimentos Marcados"
        Me.gbAcao.Visible = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcluir.Location = New System.Drawing.Point(10, 22)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.Size = New System.Drawing.Size(160, 34)
        Me.cmdExcluir.TabIndex = 0
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = True
        '
        'cmdAlterarValor
        '
        Me.cmdAlterarValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlterarValor.Location = New System.Drawing.Point(180, 22)
        Me.cmdAlterarValor.Name = "cmdAlterarValor"
        Me.cmdAlterarValor.Size = New System.Drawing.Size(160, 34)
        Me.cmdAlterarValor.TabIndex = 1
        Me.cmdAlterarValor.Text = "Alterar &Valor"
        Me.cmdAlterarValor.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(730, 480)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 36)
        Me.cmdVoltar.TabIndex = 12
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmMovA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.gbAcao)
        Me.Controls.Add(Me.gbLista)
        Me.Controls.Add(Me.cmdMostrar)
        Me.Controls.Add(Me.lblMOV_Valor)
        Me.Controls.Add(Me.lblMOV_Valor1)
        Me.Controls.Add(Me.lblMov_Complemento)
        Me.Controls.Add(Me.lblMov_Complemento1)
        Me.Controls.Add(Me.lblMov_Lote2)
        Me.Controls.Add(Me.lblMov_Lote1)
        Me.Controls.Add(Me.ListREGS)
        Me.Controls.Add(Me.lblREGS)
        Me.Controls.Add(Me.lblAviso)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMovA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Movimento - Alteração"
        Me.gbLista.ResumeLayout(False)
        Me.gbLista.PerformLayout()
        Me.gbAcao.ResumeLayout(False)
        Me.gbAcao.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents lblREGS As System.Windows.Forms.Label
    Friend WithEvents ListREGS As System.Windows.Forms.ListBox
    Friend WithEvents lblMov_Lote1 As System.Windows.Forms.Label
    Friend WithEvents lblMov_Lote2 As System.Windows.Forms.Label
    Friend WithEvents lblMov_Complemento1 As System.Windows.Forms.Label
    Friend WithEvents lblMov_Complemento As System.Windows.Forms.Label
    Friend WithEvents lblMOV_Valor1 As System.Windows.Forms.Label
    Friend WithEvents lblMOV_Valor As System.Windows.Forms.Label
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents gbLista As System.Windows.Forms.GroupBox
    Friend WithEvents ListChkMOV As System.Windows.Forms.CheckedListBox
    Friend WithEvents gbAcao As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExcluir As System.Windows.Forms.Button
    Friend WithEvents cmdAlterarValor As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
