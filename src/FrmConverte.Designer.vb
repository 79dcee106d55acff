<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConverte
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
        Me.lblEmpresasAntigas = New System.Windows.Forms.Label()
        Me.chkListEmpresasAntigas = New System.Windows.Forms.CheckedListBox()
        Me.cmdIniciar = New System.Windows.Forms.Button()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.LBLMENSAG = New System.Windows.Forms.Label()
        Me.cmdMarcar = New System.Windows.Forms.Button()
        Me.cmdDesmarcar = New System.Windows.Forms.Button()
        Me.chk2012 = New System.Windows.Forms.CheckBox()
        Me.chkMDB = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblEmpresasAntigas
        '
        Me.lblEmpresasAntigas.Location = New System.Drawing.Point(14, 19)
        Me.lblEmpresasAntigas.Name = "lblEmpresasAntigas"
        Me.lblEmpresasAntigas.Size = New System.Drawing.Size(331, 17)
        Me.lblEmpresasAntigas.TabIndex = 2
        Me.lblEmpresasAntigas.Text = "Marcar as Empresas que serão  EXPORTADAS"
        Me.lblEmpresasAntigas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkListEmpresasAntigas
        '
        Me.chkListEmpresasAntigas.CheckOnClick = True
        Me.chkListEmpresasAntigas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkListEmpresasAntigas.FormattingEnabled = True
        Me.chkListEmpresasAntigas.Location = New System.Drawing.Point(17, 40)
        Me.chkListEmpresasAntigas.Name = "chkListEmpresasAntigas"
        Me.chkListEmpresasAntigas.Size = New System.Drawing.Size(327, 292)
        Me.chkListEmpresasAntigas.TabIndex = 0
        '
        'cmdIniciar
        '
        Me.cmdIniciar.Image = My.Resources.Resources.DISK04
        Me.cmdIniciar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdIniciar.Location = New System.Drawing.Point(352, 197)
        Me.cmdIniciar.Name = "cmdIniciar"
        Me.cmdIniciar.Size = New System.Drawing.Size(192, 70)
        Me.cmdIniciar.TabIndex = 1
        Me.cmdIniciar.Text = "&I N I C I A R  Conversão"
        Me.cmdIniciar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdIniciar.UseVisualStyleBackColor = True
        '
        'cmdSaida
        '
        Me.cmdSaida.Image = My.Resources.Resources.SAIDA
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaida.Location = New System.Drawing.Point(352, 274)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(192, 46)
        Me.cmdSaida.TabIndex = 3
        Me.cmdSaida.Text = "SAÍDA SEM GRAVAR"
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = True
        '
        'LBLMENSAG
        '
        Me.LBLMENSAG.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LBLMENSAG.ForeColor = System.Drawing.Color.Red
        Me.LBLMENSAG.Location = New System.Drawing.Point(14, 323)
        Me.LBLMENSAG.Name = "LBLMENSAG"
        Me.LBLMENSAG.Size = New System.Drawing.Size(611, 22)
        Me.LBLMENSAG.TabIndex = 4
        Me.LBLMENSAG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdMarcar
        '
        Me.cmdMarcar.Location = New System.Drawing.Point(352, 40)
        Me.cmdMarcar.Name = "cmdMarcar"
        Me.cmdMarcar.Size = New System.Drawing.Size(192, 28)
        Me.cmdMarcar.TabIndex = 5
        Me.cmdMarcar.Text = "&Marcar Todos"
        Me.cmdMarcar.UseVisualStyleBackColor = True
        '
        'cmdDesmarcar
        '
        Me.cmdDesmarcar.Location = New System.Drawing.Point(352, 89)
        Me.cmdDesmarcar.Name = "cmdDesmarcar"
        Me.cmdDesmarcar.Size = New System.Drawing.Size(192, 28)
        Me.cmdDesmarcar.TabIndex = 6
        Me.cmdDesmarcar.Text = "&Desmarcar Todos"
        Me.cmdDesmarcar.UseVisualStyleBackColor = True
        '
        'chk2012
        '
        Me.chk2012.AutoSize = True
        Me.chk2012.Location = New System.Drawing.Point(355, 135)
        Me.chk2012.Name = "chk2012"
        Me.chk2012.Size = New System.Drawing.Size(152, 18)
        Me.chk2012.TabIndex = 7
        Me.chk2012.Text = "Apenas MOV >= 2012"
        Me.chk2012.UseVisualStyleBackColor = True
        '
        'chkMDB
        '
        Me.chkMDB.AutoSize = True
        Me.chkMDB.Checked = True
        Me.chkMDB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMDB.Location = New System.Drawing.Point(355, 159)
        Me.chkMDB.Name = "chkMDB"
        Me.chkMDB.Size = New System.Drawing.Size(117, 18)
        Me.chkMDB.TabIndex = 8
        Me.chkMDB.Text = "Base Access97"
        Me.chkMDB.UseVisualStyleBackColor = True
        '
        'FrmConverte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 364)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkMDB)
        Me.Controls.Add(Me.chk2012)
        Me.Controls.Add(Me.cmdDesmarcar)
        Me.Controls.Add(Me.cmdMarcar)
        Me.Controls.Add(Me.LBLMENSAG)
        Me.Controls.Add(Me.cmdSaida)
        Me.Controls.Add(Me.cmdIniciar)
        Me.Controls.Add(Me.chkListEmpresasAntigas)
        Me.Controls.Add(Me.lblEmpresasAntigas)
        Me.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(200, 250)
        Me.Name = "FrmConverte"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Conversão do Lannelor Antigo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmpresasAntigas As System.Windows.Forms.Label
    Friend WithEvents chkListEmpresasAntigas As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdIniciar As System.Windows.Forms.Button
    Friend WithEvents cmdSaida As System.Windows.Forms.Button
    Friend WithEvents LBLMENSAG As System.Windows.Forms.Label
    Friend WithEvents cmdMarcar As System.Windows.Forms.Button
    Friend WithEvents cmdDesmarcar As System.Windows.Forms.Button
    Friend WithEvents chk2012 As CheckBox
    Friend WithEvents chkMDB As CheckBox
End Class
