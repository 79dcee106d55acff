<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMFixo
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
        Me.lblVerba = New System.Windows.Forms.Label()
        Me.txtFolhaInicio = New System.Windows.Forms.TextBox()
        Me.txtDataFinal = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.txtQTD = New System.Windows.Forms.TextBox()
        Me.txtQtdParcelas_Processadas = New System.Windows.Forms.TextBox()
        Me.chkPercentual = New System.Windows.Forms.CheckBox()
        Me.chkData = New System.Windows.Forms.CheckBox()
        Me.chkQTD = New System.Windows.Forms.CheckBox()
        Me.chkTempo = New System.Windows.Forms.CheckBox()
        Me.chkAdmissao = New System.Windows.Forms.CheckBox()
        Me.chkDemissao = New System.Windows.Forms.CheckBox()
        Me.chkTudoFerias = New System.Windows.Forms.CheckBox()
        Me.chkFilial = New System.Windows.Forms.CheckBox()
        Me.lblFilial = New System.Windows.Forms.Label()
        Me.lbldatanascimento = New System.Windows.Forms.Label()
        Me.lblIdade = New System.Windows.Forms.Label()
        Me.lblDataAdmissao = New System.Windows.Forms.Label()
        Me.lblTempoTrabalho = New System.Windows.Forms.Label()
        Me.lblSalBase = New System.Windows.Forms.Label()
        Me.ListMovFixo_FERIAS = New System.Windows.Forms.CheckedListBox()
        Me.ListMovFixo_AFASTA = New System.Windows.Forms.CheckedListBox()
        Me.ListREG = New System.Windows.Forms.ListBox()
        Me.chkCC = New System.Windows.Forms.CheckBox()
        Me.ListCC = New System.Windows.Forms.ListBox()
        Me.chkLT = New System.Windows.Forms.CheckBox()
        Me.ListLT = New System.Windows.Forms.ListBox()
        Me.chkFuncao = New System.Windows.Forms.CheckBox()
        Me.ListFuncao = New System.Windows.Forms.ListBox()
        Me.chkSindicato = New System.Windows.Forms.CheckBox()
        Me.ListSindicato = New System.Windows.Forms.ListBox()
        Me.ListVinculos = New System.Windows.Forms.ListBox()
        Me.ListMovFixo = New System.Windows.Forms.ListBox()
        Me.cmdIncluir = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVerba
        '
        Me.lblVerba.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerba.Location = New System.Drawing.Point(20, 12)
        Me.lblVerba.Name = "lblVerba"
        Me.lblVerba.Size = New System.Drawing.Size(480, 18)
        Me.lblVerba.TabIndex = 0
        '
        'txtFolhaInicio
        '
        Me.txtFolhaInicio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolhaInicio.Location = New System.Drawing.Point(520, 10)
        Me.txtFolhaInicio.Name = "txtFolhaInicio"
        Me.txtFolhaInicio.Size = New System.Drawing.Size(90, 21)
        Me.txtFolhaInicio.TabIndex = 1
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFinal.Location = New System.Drawing.Point(620, 10)
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(90, 21)
        Me.txtDataFinal.TabIndex = 2
        '
        'txtValor
        '
        Me.txtValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(720, 10)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(120, 21)
        Me.txtValor.TabIndex = 3
        '
        'txtQTD
        '
        Me.txtQTD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQTD.Location = New System.Drawing.Point(850, 10)
        Me.txtQTD.Name = "txtQTD"
        Me.txtQTD.Size = New System.Drawing.Size(60, 21)
        Me.txtQTD.TabIndex = 4
        '
        'txtQtdParcelas_Processadas
        '
        Me.txtQtdParcelas_Processadas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdParcelas_Processadas.Location = New System.Drawing.Point(920, 10)
        Me.txtQtdParcelas_Processadas.Name = "txtQtdParcelas_Processadas"
        Me.txtQtdParcelas_Processadas.Size = New System.Drawing.Size(60, 21)
        Me.txtQtdParcelas_Processadas.TabIndex = 5
        '
        'chkPercentual
        '
        Me.chkPercentual.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPercentual.AutoSize = True
        Me.chkPercentual.Location = New System.Drawing.Point(20, 40)
        Me.chkPercentual.Name = "chkPercentual"
        Me.chkPercentual.Size = New System.Drawing.Size(120, 17)
        Me.chkPercentual.TabIndex = 6
        Me.chkPercentual.Text = "Percentual"
        '
        'chkData
        '
        Me.chkData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkData.AutoSize = True
        Me.chkData.Location = New System.Drawing.Point(150, 40)
        Me.chkData.Name = "chkData"
        Me.chkData.Size = New System.Drawing.Size(120, 17)
        Me.chkData.TabIndex = 7
        Me.chkData.Text = "Até a Data"
        '
        'chkQTD
        '
        Me.chkQTD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQTD.AutoSize = True
        Me.chkQTD.Location = New System.Drawing.Point(280, 40)
        Me.chkQTD.Name = "chkQTD"
        Me.chkQTD.Size = New System.Drawing.Size(140, 17)
        Me.chkQTD.TabIndex = 8
        Me.chkQTD.Text = "Qtd de Parcelas"
        '
        'chkTempo
        '
        Me.chkTempo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTempo.AutoSize = True
        Me.chkTempo.Location = New System.Drawing.Point(430, 40)
        Me.chkTempo.Name = "chkTempo"
        Me.chkTempo.Size = New System.Drawing.Size(150, 17)
        Me.chkTempo.TabIndex = 9
        Me.chkTempo.Text = "Tempo Indeterminado"
        '
        'chkAdmissao
        '
        Me.chkAdmissao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdmissao.AutoSize = True
        Me.chkAdmissao.Location = New System.Drawing.Point(590, 40)
        Me.chkAdmissao.Name = "chkAdmissao"
        Me.chkAdmissao.Size = New System.Drawing.Size(190, 17)
        Me.chkAdmissao.TabIndex = 10
        Me.chkAdmissao.Text = "Proporcional na Admissão"
        '
        'chkDemissao
        '
        Me.chkDemissao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDemissao.AutoSize = True
        Me.chkDemissao.Location = New System.Drawing.Point(790, 40)
        Me.chkDemissao.Name = "chkDemissao"
        Me.chkDemissao.Size = New System.Drawing.Size(190, 17)
        Me.chkDemissao.TabIndex = 11
        Me.chkDemissao.Text = "Proporcional na Rescisão"
        '
        'chkTudoFerias
        '
        Me.chkTudoFerias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTudoFerias.AutoSize = True
        Me.chkTudoFerias.Location = New System.Drawing.Point(20, 64)
        Me.chkTudoFerias.Name = "chkTudoFerias"
        Me.chkTudoFerias.Size = New System.Drawing.Size(200, 17)
        Me.chkTudoFerias.TabIndex = 12
        Me.chkTudoFerias.Text = "Tudo nas Férias"
        '
        'chkFilial
        '
        Me.chkFilial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilial.AutoSize = True
        Me.chkFilial.Location = New System.Drawing.Point(230, 64)
        Me.chkFilial.Name = "chkFilial"
        Me.chkFilial.Size = New System.Drawing.Size(80, 17)
        Me.chkFilial.TabIndex = 13
        Me.chkFilial.Text = "Filial"
        '
        'lblFilial
        '
        Me.lblFilial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilial.Location = New System.Drawing.Point(320, 64)
        Me.lblFilial.Name = "lblFilial"
        Me.lblFilial.Size = New System.Drawing.Size(300, 18)
        Me.lblFilial.TabIndex = 14
        '
        'lbldatanascimento
        '
        Me.lbldatanascimento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldatanascimento.Location = New System.Drawing.Point(20, 92)
        Me.lbldatanascimento.Name = "lbldatanascimento"
        Me.lbldatanascimento.Size = New System.Drawing.Size(230, 18)
        Me.lbldatanascimento.TabIndex = 15
        '
        'lblIdade
        '
        Me.lblIdade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdade.Location = New System.Drawing.Point(260, 92)
        Me.lblIdade.Name = "lblIdade"
        Me.lblIdade.Size = New System.Drawing.Size(150, 18)
        Me.lblIdade.TabIndex = 16
        '
        'lblDataAdmissao
        '
        Me.lblDataAdmissao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataAdmissao.Location = New System.Drawing.Point(420, 92)
        Me.lblDataAdmissao.Name = "lblDataAdmissao"
        Me.lblDataAdmissao.Size = New System.Drawing.Size(230, 18)
        Me.lblDataAdmissao.TabIndex = 17
        '
        'lblTempoTrabalho
        '
        Me.lblTempoTrabalho.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempoTrabalho.Location = New System.Drawing.Point(660, 92)
        Me.lblTempoTrabalho.Name = "lblTempoTrabalho"
        Me.lblTempoTrabalho.Size = New System.Drawing.Size(150, 18)
        Me.lblTempoTrabalho.TabIndex = 18
        '
        'lblSalBase
        '
        Me.lblSalBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalBase.Location = New System.Drawing.Point(820, 92)
        Me.lblSalBase.Name = "lblSalBase"
        Me.lblSalBase.Size = New System.Drawing.Size(160, 18)
        Me.lblSalBase.TabIndex = 19
        '
        'ListMovFixo_FERIAS
        '
        Me.ListMovFixo_FERIAS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMovFixo_FERIAS.Location = New System.Drawing.Point(20, 120)
        Me.ListMovFixo_FERIAS.Name = "ListMovFixo_FERIAS"
        Me.ListMovFixo_FERIAS.Size = New System.Drawing.Size(300, 70)
        Me.ListMovFixo_FERIAS.TabIndex = 20
        Me.ListMovFixo_FERIAS.CheckOnClick = True
        Me.ListMovFixo_FERIAS.IntegralHeight = False
        '
        'ListMovFixo_AFASTA
        '
        Me.ListMovFixo_AFASTA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMovFixo_AFASTA.Location = New System.Drawing.Point(330, 120)
        Me.ListMovFixo_AFASTA.Name = "ListMovFixo_AFASTA"
        Me.ListMovFixo_AFASTA.Size = New System.Drawing.Size(300, 70)
        Me.ListMovFixo_AFASTA.TabIndex = 21
        Me.ListMovFixo_AFASTA.CheckOnClick = True
        Me.ListMovFixo_AFASTA.IntegralHeight = False
        '
        'ListREG
        '
        Me.ListREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListREG.Location = New System.Drawing.Point(20, 200)
        Me.ListREG.Name = "ListREG"
        Me.ListREG.Size = New System.Drawing.Size(150, 170)
        Me.ListREG.TabIndex = 22
        Me.ListREG.IntegralHeight = False
        '
        'chkCC
        '
        Me.chkCC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCC.AutoSize = True
        Me.chkCC.Location = New System.Drawing.Point(180, 200)
        Me.chkCC.Name = "chkCC"
        Me.chkCC.Size = New System.Drawing.Size(150, 17)
        Me.chkCC.TabIndex = 23
        Me.chkCC.Text = "Centro de Custo"
        '
        'ListCC
        '
        Me.ListCC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCC.Location = New System.Drawing.Point(180, 222)
        Me.ListCC.Name = "ListCC"
        Me.ListCC.Size = New System.Drawing.Size(150, 148)
        Me.ListCC.TabIndex = 24
        Me.ListCC.IntegralHeight = False
        '
        'chkLT
        '
        Me.chkLT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLT.AutoSize = True
        Me.chkLT.Location = New System.Drawing.Point(340, 200)
        Me.chkLT.Name = "chkLT"
        Me.chkLT.Size = New System.Drawing.Size(150, 17)
        Me.chkLT.TabIndex = 25
        Me.chkLT.Text = "Local de Trabalho"
        '
        'ListLT
        '
        Me.ListLT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLT.Location = New System.Drawing.Point(340, 222)
        Me.ListLT.Name = "ListLT"
        Me.ListLT.Size = New System.Drawing.Size(150, 148)
        Me.ListLT.TabIndex = 26
        Me.ListLT.IntegralHeight = False
        '
        'chkFuncao
        '
        Me.chkFuncao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFuncao.AutoSize = True
        Me.chkFuncao.Location = New System.Drawing.Point(500, 200)
        Me.chkFuncao.Name = "chkFuncao"
        Me.chkFuncao.Size = New System.Drawing.Size(150, 17)
        Me.chkFuncao.TabIndex = 27
        Me.chkFuncao.Text = "Função"
        '
        'ListFuncao
        '
        Me.ListFuncao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFuncao.Location = New System.Drawing.Point(500, 222)
        Me.ListFuncao.Name = "ListFuncao"
        Me.ListFuncao.Size = New System.Drawing.Size(150, 148)
        Me.ListFuncao.TabIndex = 28
        Me.ListFuncao.IntegralHeight = False
        '
        'chkSindicato
        '
        Me.chkSindicato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSindicato.AutoSize = True
        Me.chkSindicato.Location = New System.Drawing.Point(660, 200)
        Me.chkSindicato.Name = "chkSindicato"
        Me.chkSindicato.Size = New System.Drawing.Size(150, 17)
        Me.chkSindicato.TabIndex = 29
        Me.chkSindicato.Text = "Sindicato"
        '
        'ListSindicato
        '
        Me.ListSindicato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSindicato.Location = New System.Drawing.Point(660, 222)
        Me.ListSindicato.Name = "ListSindicato"
        Me.ListSindicato.Size = New System.Drawing.Size(150, 148)
        Me.ListSindicato.TabIndex = 30
        Me.ListSindicato.IntegralHeight = False
        '
        'ListVinculos
        '
        Me.ListVinculos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListVinculos.Location = New System.Drawing.Point(820, 222)
        Me.ListVinculos.Name = "ListVinculos"
        Me.ListVinculos.Size = New System.Drawing.Size(160, 148)
        Me.ListVinculos.TabIndex = 31
        Me.ListVinculos.IntegralHeight = False
        '
        'ListMovFixo
        '
        Me.ListMovFixo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMovFixo.Location = New System.Drawing.Point(20, 380)
        Me.ListMovFixo.Name = "ListMovFixo"
        Me.ListMovFixo.Size = New System.Drawing.Size(960, 200)
        Me.ListMovFixo.TabIndex = 32
        Me.ListMovFixo.IntegralHeight = False
        '
        'cmdIncluir
        '
        Me.cmdIncluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIncluir.Location = New System.Drawing.Point(670, 600)
        Me.cmdIncluir.Name = "cmdIncluir"
        Me.cmdIncluir.Size = New System.Drawing.Size(150, 60)
        Me.cmdIncluir.TabIndex = 33
        Me.cmdIncluir.Text = "&Incluir na Lista"
        Me.cmdIncluir.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(830, 600)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 34
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(510, 600)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 35
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'FrmMFixo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVerba)
        Me.Controls.Add(Me.txtFolhaInicio)
        Me.Controls.Add(Me.txtDataFinal)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.txtQTD)
        Me.Controls.Add(Me.txtQtdParcelas_Processadas)
        Me.Controls.Add(Me.chkPercentual)
        Me.Controls.Add(Me.chkData)
        Me.Controls.Add(Me.chkQTD)
        Me.Controls.Add(Me.chkTempo)
        Me.Controls.Add(Me.chkAdmissao)
        Me.Controls.Add(Me.chkDemissao)
        Me.Controls.Add(Me.chkTudoFerias)
        Me.Controls.Add(Me.chkFilial)
        Me.Controls.Add(Me.lblFilial)
        Me.Controls.Add(Me.lbldatanascimento)
        Me.Controls.Add(Me.lblIdade)
        Me.Controls.Add(Me.lblDataAdmissao)
        Me.Controls.Add(Me.lblTempoTrabalho)
        Me.Controls.Add(Me.lblSalBase)
        Me.Controls.Add(Me.ListMovFixo_FERIAS)
        Me.Controls.Add(Me.ListMovFixo_AFASTA)
        Me.Controls.Add(Me.ListREG)
        Me.Controls.Add(Me.chkCC)
        Me.Controls.Add(Me.ListCC)
        Me.Controls.Add(Me.chkLT)
        Me.Controls.Add(Me.ListLT)
        Me.Controls.Add(Me.chkFuncao)
        Me.Controls.Add(Me.ListFuncao)
        Me.Controls.Add(Me.chkSindicato)
        Me.Controls.Add(Me.ListSindicato)
        Me.Controls.Add(Me.ListVinculos)
        Me.Controls.Add(Me.ListMovFixo)
        Me.Controls.Add(Me.cmdIncluir)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmMFixo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Movimento Fixo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVerba As System.Windows.Forms.Label
    Friend WithEvents txtFolhaInicio As System.Windows.Forms.TextBox
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents txtQTD As System.Windows.Forms.TextBox
    Friend WithEvents txtQtdParcelas_Processadas As System.Windows.Forms.TextBox
    Friend WithEvents chkPercentual As System.Windows.Forms.CheckBox
    Friend WithEvents chkData As System.Windows.Forms.CheckBox
    Friend WithEvents chkQTD As System.Windows.Forms.CheckBox
    Friend WithEvents chkTempo As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdmissao As System.Windows.Forms.CheckBox
    Friend WithEvents chkDemissao As System.Windows.Forms.CheckBox
    Friend WithEvents chkTudoFerias As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilial As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilial As System.Windows.Forms.Label
    Friend WithEvents lbldatanascimento As System.Windows.Forms.Label
    Friend WithEvents lblIdade As System.Windows.Forms.Label
    Friend WithEvents lblDataAdmissao As System.Windows.Forms.Label
    Friend WithEvents lblTempoTrabalho As System.Windows.Forms.Label
    Friend WithEvents lblSalBase As System.Windows.Forms.Label
    Friend WithEvents ListMovFixo_FERIAS As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListMovFixo_AFASTA As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListREG As System.Windows.Forms.ListBox
    Friend WithEvents chkCC As System.Windows.Forms.CheckBox
    Friend WithEvents ListCC As System.Windows.Forms.ListBox
    Friend WithEvents chkLT As System.Windows.Forms.CheckBox
    Friend WithEvents ListLT As System.Windows.Forms.ListBox
    Friend WithEvents chkFuncao As System.Windows.Forms.CheckBox
    Friend WithEvents ListFuncao As System.Windows.Forms.ListBox
    Friend WithEvents chkSindicato As System.Windows.Forms.CheckBox
    Friend WithEvents ListSindicato As System.Windows.Forms.ListBox
    Friend WithEvents ListVinculos As System.Windows.Forms.ListBox
    Friend WithEvents ListMovFixo As System.Windows.Forms.ListBox
    Friend WithEvents cmdIncluir As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
End Class
