<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVerba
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
        Me.lblVerba_Numero2 = New System.Windows.Forms.Label()
        Me.txtVerba_NomeC = New System.Windows.Forms.TextBox()
        Me.txtVerba_NomeR = New System.Windows.Forms.TextBox()
        Me.gbSinal = New System.Windows.Forms.GroupBox()
        Me.chkSinal_Provento = New System.Windows.Forms.CheckBox()
        Me.chkSinal_Desconto = New System.Windows.Forms.CheckBox()
        Me.gbUnidade = New System.Windows.Forms.GroupBox()
        Me.chkUnidade_Valor = New System.Windows.Forms.CheckBox()
        Me.chkUnidade_Hora = New System.Windows.Forms.CheckBox()
        Me.chkUnidade_Diaria = New System.Windows.Forms.CheckBox()
        Me.gb5 = New System.Windows.Forms.GroupBox()
        Me.lblPercentual = New System.Windows.Forms.Label()
        Me.txtPercentual = New System.Windows.Forms.TextBox()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.chkReceita01 = New System.Windows.Forms.CheckBox()
        Me.chkReceita07 = New System.Windows.Forms.CheckBox()
        Me.chkReceita08 = New System.Windows.Forms.CheckBox()
        Me.gbFerias = New System.Windows.Forms.GroupBox()
        Me.chkIncFerias_NAO = New System.Windows.Forms.CheckBox()
        Me.chkIncFerias_12u = New System.Windows.Forms.CheckBox()
        Me.chkIncFerias_PA = New System.Windows.Forms.CheckBox()
        Me.chkIncFerias_ULTIMO = New System.Windows.Forms.CheckBox()
        Me.chkIncFerias_CALCULO_NORMAL = New System.Windows.Forms.CheckBox()
        Me.gbRescisao = New System.Windows.Forms.GroupBox()
        Me.chkIncRescisao_NAO = New System.Windows.Forms.CheckBox()
        Me.chkIncRescisao_12u = New System.Windows.Forms.CheckBox()
        Me.chkIncRescisao_ULTIMO = New System.Windows.Forms.CheckBox()
        Me.chkIncRescisao_CALCULO_NORMAL = New System.Windows.Forms.CheckBox()
        Me.gb13 = New System.Windows.Forms.GroupBox()
        Me.chkInc13_NAO = New System.Windows.Forms.CheckBox()
        Me.chkInc13_12u = New System.Windows.Forms.CheckBox()
        Me.chkInc13_ULTIMO = New System.Windows.Forms.CheckBox()
        Me.chkInc13_CALCULO_NORMAL = New System.Windows.Forms.CheckBox()
        Me.gb13a = New System.Windows.Forms.GroupBox()
        Me.chkInc13a_NAO = New System.Windows.Forms.CheckBox()
        Me.chkInc13a_12u = New System.Windows.Forms.CheckBox()
        Me.chkInc13a_ULTIMO = New System.Windows.Forms.CheckBox()
        Me.chkInc13a_CALCULO_NORMAL = New System.Windows.Forms.CheckBox()
        Me.gbOutros = New System.Windows.Forms.GroupBox()
        Me.chkOutras02 = New System.Windows.Forms.CheckBox()
        Me.chkOutras03 = New System.Windows.Forms.CheckBox()
        Me.chkOutras04 = New System.Windows.Forms.CheckBox()
        Me.chkOutras05 = New System.Windows.Forms.CheckBox()
        Me.chkOutras06 = New System.Windows.Forms.CheckBox()
        Me.chkOutras07 = New System.Windows.Forms.CheckBox()
        Me.chkOutras08 = New System.Windows.Forms.CheckBox()
        Me.chkOutras09 = New System.Windows.Forms.CheckBox()
        Me.chkOutras10 = New System.Windows.Forms.CheckBox()
        Me.chkOutras11 = New System.Windows.Forms.CheckBox()
        Me.chkOutras12 = New System.Windows.Forms.CheckBox()
        Me.chkOutras13 = New System.Windows.Forms.CheckBox()
        Me.chkOutras14 = New System.Windows.Forms.CheckBox()
        Me.chkOutras15 = New System.Windows.Forms.CheckBox()
        Me.chkOutras16 = New System.Windows.Forms.CheckBox()
        Me.chkOutras17 = New System.Windows.Forms.CheckBox()
        Me.chkOutras18 = New System.Windows.Forms.CheckBox()
        Me.gbIncidencia = New System.Windows.Forms.GroupBox()
        Me.chkIncidencia01 = New System.Windows.Forms.CheckBox()
        Me.chkIncidencia02 = New System.Windows.Forms.CheckBox()
        Me.chkIncidencia03 = New System.Windows.Forms.CheckBox()
        Me.chkIncidencia05 = New System.Windows.Forms.CheckBox()
        Me.gbContas = New System.Windows.Forms.GroupBox()
        Me.chkDebito = New System.Windows.Forms.CheckBox()
        Me.chkCredito = New System.Windows.Forms.CheckBox()
        Me.ListContas = New System.Windows.Forms.ListBox()
        Me.ListVerbasBase = New System.Windows.Forms.ListBox()
        Me.cmdVerbasBase = New System.Windows.Forms.Button()
        Me.cmdLimparVerbasBase = New System.Windows.Forms.Button()
        Me.cmdEsocial = New System.Windows.Forms.Button()
        Me.lblEsocial = New System.Windows.Forms.Label()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdDesativa = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbSinal.SuspendLayout()
        Me.gbUnidade.SuspendLayout()
        Me.gb5.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gbFerias.SuspendLayout()
        Me.gbRescisao.SuspendLayout()
        Me.gb13.SuspendLayout()
        Me.gb13a.SuspendLayout()
        Me.gbOutros.SuspendLayout()
        Me.gbIncidencia.SuspendLayout()
        Me.gbContas.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVerba_Numero2
        '
        Me.lblVerba_Numero2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerba_Numero2.Location = New System.Drawing.Point(20, 12)
        Me.lblVerba_Numero2.Name = "lblVerba_Numero2"
        Me.lblVerba_Numero2.Size = New System.Drawing.Size(80, 21)
        Me.lblVerba_Numero2.TabIndex = 0
        '
        'txtVerba_NomeC
        '
        Me.txtVerba_NomeC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerba_NomeC.Location = New System.Drawing.Point(110, 12)
        Me.txtVerba_NomeC.Name = "txtVerba_NomeC"
        Me.txtVerba_NomeC.Size = New System.Drawing.Size(400, 21)
        Me.txtVerba_NomeC.TabIndex = 1
        '
        'txtVerba_NomeR
        '
        Me.txtVerba_NomeR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerba_NomeR.Location = New System.Drawing.Point(520, 12)
        Me.txtVerba_NomeR.Name = "txtVerba_NomeR"
        Me.txtVerba_NomeR.Size = New System.Drawing.Size(200, 21)
        Me.txtVerba_NomeR.TabIndex = 2
        '
        'gbSinal
        '
        Me.gbSinal.Controls.Add(Me.chkSinal_Provento)
        Me.gbSinal.Controls.Add(Me.chkSinal_Desconto)
        Me.gbSinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSinal.Location = New System.Drawing.Point(20, 44)
        Me.gbSinal.Name = "gbSinal"
        Me.gbSinal.Size = New System.Drawing.Size(150, 80)
        Me.gbSinal.TabIndex = 3
        Me.gbSinal.TabStop = False
        Me.gbSinal.Text = "Sinal"
        '
        'chkSinal_Provento
        '
        Me.chkSinal_Provento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSinal_Provento.AutoSize = True
        Me.chkSinal_Provento.Location = New System.Drawing.Point(10, 22)
        Me.chkSinal_Provento.Name = "chkSinal_Provento"
        Me.chkSinal_Provento.Size = New System.Drawing.Size(120, 17)
        Me.chkSinal_Provento.TabIndex = 0
        Me.chkSinal_Provento.Text = "Provento (+)"
        '
        'chkSinal_Desconto
        '
        Me.chkSinal_Desconto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSinal_Desconto.AutoSize = True
        Me.chkSinal_Desconto.Location = New System.Drawing.Point(10, 48)
        Me.chkSinal_Desconto.Name = "chkSinal_Desconto"
        Me.chkSinal_Desconto.Size = New System.Drawing.Size(120, 17)
        Me.chkSinal_Desconto.TabIndex = 1
        Me.chkSinal_Desconto.Text = "Desconto (-)"
        '
        'gbUnidade
        '
        Me.gbUnidade.Controls.Add(Me.chkUnidade_Valor)
        Me.gbUnidade.Controls.Add(Me.chkUnidade_Hora)
        Me.gbUnidade.Controls.Add(Me.chkUnidade_Diaria)
        Me.gbUnidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbUnidade.Location = New System.Drawing.Point(180, 44)
        Me.gbUnidade.Name = "gbUnidade"
        Me.gbUnidade.Size = New System.Drawing.Size(150, 100)
        Me.gbUnidade.TabIndex = 4
        Me.gbUnidade.TabStop = False
        Me.gbUnidade.Text = "Unidade"
        '
        'chkUnidade_Valor
        '
        Me.chkUnidade_Valor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnidade_Valor.AutoSize = True
        Me.chkUnidade_Valor.Location = New System.Drawing.Point(10, 22)
        Me.chkUnidade_Valor.Name = "chkUnidade_Valor"
        Me.chkUnidade_Valor.Size = New System.Drawing.Size(120, 17)
        Me.chkUnidade_Valor.TabIndex = 0
        Me.chkUnidade_Valor.Text = "Valor"
        '
        'chkUnidade_Hora
        '
        Me.chkUnidade_Hora.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnidade_Hora.AutoSize = True
        Me.chkUnidade_Hora.Location = New System.Drawing.Point(10, 46)
        Me.chkUnidade_Hora.Name = "chkUnidade_Hora"
        Me.chkUnidade_Hora.Size = New System.Drawing.Size(120, 17)
        Me.chkUnidade_Hora.TabIndex = 1
        Me.chkUnidade_Hora.Text = "Hora"
        '
        'chkUnidade_Diaria
        '
        Me.chkUnidade_Diaria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnidade_Diaria.AutoSize = True
        Me.chkUnidade_Diaria.Location = New System.Drawing.Point(10, 70)
        Me.chkUnidade_Diaria.Name = "chkUnidade_Diaria"
        Me.chkUnidade_Diaria.Size = New System.Drawing.Size(120, 17)
        Me.chkUnidade_Diaria.TabIndex = 2
        Me.chkUnidade_Diaria.Text = "Diária"
        '
        'gb5
        '
        Me.gb5.Controls.Add(Me.lblPercentual)
        Me.gb5.Controls.Add(Me.txtPercentual)
        Me.gb5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb5.Location = New System.Drawing.Point(340, 44)
        Me.gb5.Name = "gb5"
        Me.gb5.Size = New System.Drawing.Size(180, 100)
        Me.gb5.TabIndex = 5
        Me.gb5.TabStop = False
        Me.gb5.Text = "Percentual"
        '
        'lblPercentual
        '
        Me.lblPercentual.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentual.Location = New System.Drawing.Point(10, 22)
        Me.lblPercentual.Name = "lblPercentual"
        Me.lblPercentual.Size = New System.Drawing.Size(160, 18)
        Me.lblPercentual.TabIndex = 0
        Me.lblPercentual.Text = "Percentual"
        '
        'txtPercentual
        '
        Me.txtPercentual.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual.Location = New System.Drawing.Point(10, 46)
        Me.txtPercentual.Name = "txtPercentual"
        Me.txtPercentual.Size = New System.Drawing.Size(100, 21)
        Me.txtPercentual.TabIndex = 1
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.chkReceita01)
        Me.gb3.Controls.Add(Me.chkReceita07)
        Me.gb3.Controls.Add(Me.chkReceita08)
        Me.gb3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb3.Location = New System.Drawing.Point(530, 44)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(230, 100)
        Me.gb3.TabIndex = 6
        Me.gb3.TabStop = False
        Me.gb3.Text = "Receita"
        '
        'chkReceita01
        '
        Me.chkReceita01.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReceita01.AutoSize = True
        Me.chkReceita01.Location = New System.Drawing.Point(10, 22)
        Me.chkReceita01.Name = "chkReceita01"
        Me.chkReceita01.Size = New System.Drawing.Size(210, 17)
        Me.chkReceita01.TabIndex = 0
        Me.chkReceita01.Text = "Previdência Oficial (INSS)"
        '
        'chkReceita07
        '
        Me.chkReceita07.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReceita07.AutoSize = True
        Me.chkReceita07.Location = New System.Drawing.Point(10, 46)
        Me.chkReceita07.Name = "chkReceita07"
        Me.chkReceita07.Size = New System.Drawing.Size(210, 17)
        Me.chkReceita07.TabIndex = 1
        Me.chkReceita07.Text = "Receita 07"
        '
        'chkReceita08
        '
        Me.chkReceita08.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReceita08.AutoSize = True
        Me.chkReceita08.Location = New System.Drawing.Point(10, 70)
        Me.chkReceita08.Name = "chkReceita08"
        Me.chkReceita08.Size = New System.Drawing.Size(210, 17)
        Me.chkReceita08.TabIndex = 2
        Me.chkReceita08.Text = "Receita 08"
        '
        'gbFerias
        '
        Me.gbFerias.Controls.Add(Me.chkIncFerias_NAO)
        Me.gbFerias.Controls.Add(Me.chkIncFerias_12u)
        Me.gbFerias.Controls.Add(Me.chkIncFerias_PA)
        Me.gbFerias.Controls.Add(Me.chkIncFerias_ULTIMO)
        Me.gbFerias.Controls.Add(Me.chkIncFerias_CALCULO_NORMAL)
        Me.gbFerias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFerias.Location = New System.Drawing.Point(20, 150)
        Me.gbFerias.Name = "gbFerias"
        Me.gbFerias.Size = New System.Drawing.Size(180, 150)
        Me.gbFerias.TabIndex = 7
        Me.gbFerias.TabStop = False
        Me.gbFerias.Text = "Incidência nas Férias"
        '
        'chkIncFerias_NAO
        '
        Me.chkIncFerias_NAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncFerias_NAO.AutoSize = True
        Me.chkIncFerias_NAO.Location = New System.Drawing.Point(10, 22)
        Me.chkIncFerias_NAO.Name = "chkIncFerias_NAO"
        Me.chkIncFerias_NAO.Size = New System.Drawing.Size(160, 17)
        Me.chkIncFerias_NAO.TabIndex = 0
        Me.chkIncFerias_NAO.Text = "Não"
        '
        'chkIncFerias_12u
        '
        Me.chkIncFerias_12u.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncFerias_12u.AutoSize = True
        Me.chkIncFerias_12u.Location = New System.Drawing.Point(10, 46)
        Me.chkIncFerias_12u.Name = "chkIncFerias_12u"
        Me.chkIncFerias_12u.Size = New System.Drawing.Size(160, 17)
        Me.chkIncFerias_12u.TabIndex = 1
        Me.chkIncFerias_12u.Text = "Média 12 últimos"
        '
        'chkIncFerias_PA
        '
        Me.chkIncFerias_PA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncFerias_PA.AutoSize = True
        Me.chkIncFerias_PA.Location = New System.Drawing.Point(10, 70)
        Me.chkIncFerias_PA.Name = "chkIncFerias_PA"
        Me.chkIncFerias_PA.Size = New System.Drawing.Size(160, 17)
        Me.chkIncFerias_PA.TabIndex = 2
        Me.chkIncFerias_PA.Text = "Período Aquisitivo"
        '
        'chkIncFerias_ULTIMO
        '
        Me.chkIncFerias_ULTIMO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncFerias_ULTIMO.AutoSize = True
        Me.chkIncFerias_ULTIMO.Location = New System.Drawing.Point(10, 94)
        Me.chkIncFerias_ULTIMO.Name = "chkIncFerias_ULTIMO"
        Me.chkIncFerias_ULTIMO.Size = New System.Drawing.Size(160, 17)
        Me.chkIncFerias_ULTIMO.TabIndex = 3
        Me.chkIncFerias_ULTIMO.Text = "Último"
        '
        'chkIncFerias_CALCULO_NORMAL
        '
        Me.chkIncFerias_CALCULO_NORMAL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncFerias_CALCULO_NORMAL.AutoSize = True
        Me.chkIncFerias_CALCULO_NORMAL.Location = New System.Drawing.Point(10, 118)
        Me.chkIncFerias_CALCULO_NORMAL.Name = "chkIncFerias_CALCULO_NORMAL"
        Me.chkIncFerias_CALCULO_NORMAL.Size = New System.Drawing.Size(160, 17)
        Me.chkIncFerias_CALCULO_NORMAL.TabIndex = 4
        Me.chkIncFerias_CALCULO_NORMAL.Text = "Cálculo Normal"
        '
        'gbRescisao
        '
        Me.gbRescisao.Controls.Add(Me.chkIncRescisao_NAO)
        Me.gbRescisao.Controls.Add(Me.chkIncRescisao_12u)
        Me.gbRescisao.Controls.Add(Me.chkIncRescisao_ULTIMO)
        Me.gbRescisao.Controls.Add(Me.chkIncRescisao_CALCULO_NORMAL)
        Me.gbRescisao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRescisao.Location = New System.Drawing.Point(210, 150)
        Me.gbRescisao.Name = "gbRescisao"
        Me.gbRescisao.Size = New System.Drawing.Size(180, 150)
        Me.gbRescisao.TabIndex = 8
        Me.gbRescisao.TabStop = False
        Me.gbRescisao.Text = "Incidência na Rescisão"
        '
        'chkIncRescisao_NAO
        '
        Me.chkIncRescisao_NAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncRescisao_NAO.AutoSize = True
        Me.chkIncRescisao_NAO.Location = New System.Drawing.Point(10, 22)
        Me.chkIncRescisao_NAO.Name = "chkIncRescisao_NAO"
        Me.chkIncRescisao_NAO.Size = New System.Drawing.Size(160, 17)
        Me.chkIncRescisao_NAO.TabIndex = 0
        Me.chkIncRescisao_NAO.Text = "Não"
        '
        'chkIncRescisao_12u
        '
        Me.chkIncRescisao_12u.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncRescisao_12u.AutoSize = True
        Me.chkIncRescisao_12u.Location = New System.Drawing.Point(10, 46)
        Me.chkIncRescisao_12u.Name = "chkIncRescisao_12u"
        Me.chkIncRescisao_12u.Size = New System.Drawing.Size(160, 17)
        Me.chkIncRescisao_12u.TabIndex = 1
        Me.chkIncRescisao_12u.Text = "Média 12 últimos"
        '
        'chkIncRescisao_ULTIMO
        '
        Me.chkIncRescisao_ULTIMO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncRescisao_ULTIMO.AutoSize = True
        Me.chkIncRescisao_ULTIMO.Location = New System.Drawing.Point(10, 70)
        Me.chkIncRescisao_ULTIMO.Name = "chkIncRescisao_ULTIMO"
        Me.chkIncRescisao_ULTIMO.Size = New System.Drawing.Size(160, 17)
        Me.chkIncRescisao_ULTIMO.TabIndex = 2
        Me.chkIncRescisao_ULTIMO.Text = "Último"
        '
        'chkIncRescisao_CALCULO_NORMAL
        '
        Me.chkIncRescisao_CALCULO_NORMAL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncRescisao_CALCULO_NORMAL.AutoSize = True
        Me.chkIncRescisao_CALCULO_NORMAL.Location = New System.Drawing.Point(10, 94)
        Me.chkIncRescisao_CALCULO_NORMAL.Name = "chkIncRescisao_CALCULO_NORMAL"
        Me.chkIncRescisao_CALCULO_NORMAL.Size = New System.Drawing.Size(160, 17)
        Me.chkIncRescisao_CALCULO_NORMAL.TabIndex = 3
        Me.chkIncRescisao_CALCULO_NORMAL.Text = "Cálculo Normal"
        '
        'gb13
        '
        Me.gb13.Controls.Add(Me.chkInc13_NAO)
        Me.gb13.Controls.Add(Me.chkInc13_12u)
        Me.gb13.Controls.Add(Me.chkInc13_ULTIMO)
        Me.gb13.Controls.Add(Me.chkInc13_CALCULO_NORMAL)
        Me.gb13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb13.Location = New System.Drawing.Point(400, 150)
        Me.gb13.Name = "gb13"
        Me.gb13.Size = New System.Drawing.Size(180, 150)
        Me.gb13.TabIndex = 9
        Me.gb13.TabStop = False
        Me.gb13.Text = "Incidência no 13o.Salário"
        '
        'chkInc13_NAO
        '
        Me.chkInc13_NAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13_NAO.AutoSize = True
        Me.chkInc13_NAO.Location = New System.Drawing.Point(10, 22)
        Me.chkInc13_NAO.Name = "chkInc13_NAO"
        Me.chkInc13_NAO.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13_NAO.TabIndex = 0
        Me.chkInc13_NAO.Text = "Não"
        '
        'chkInc13_12u
        '
        Me.chkInc13_12u.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13_12u.AutoSize = True
        Me.chkInc13_12u.Location = New System.Drawing.Point(10, 46)
        Me.chkInc13_12u.Name = "chkInc13_12u"
        Me.chkInc13_12u.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13_12u.TabIndex = 1
        Me.chkInc13_12u.Text = "Média 12 últimos"
        '
        'chkInc13_ULTIMO
        '
        Me.chkInc13_ULTIMO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13_ULTIMO.AutoSize = True
        Me.chkInc13_ULTIMO.Location = New System.Drawing.Point(10, 70)
        Me.chkInc13_ULTIMO.Name = "chkInc13_ULTIMO"
        Me.chkInc13_ULTIMO.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13_ULTIMO.TabIndex = 2
        Me.chkInc13_ULTIMO.Text = "Último"
        '
        'chkInc13_CALCULO_NORMAL
        '
        Me.chkInc13_CALCULO_NORMAL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13_CALCULO_NORMAL.AutoSize = True
        Me.chkInc13_CALCULO_NORMAL.Location = New System.Drawing.Point(10, 94)
        Me.chkInc13_CALCULO_NORMAL.Name = "chkInc13_CALCULO_NORMAL"
        Me.chkInc13_CALCULO_NORMAL.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13_CALCULO_NORMAL.TabIndex = 3
        Me.chkInc13_CALCULO_NORMAL.Text = "Cálculo Normal"
        '
        'gb13a
        '
        Me.gb13a.Controls.Add(Me.chkInc13a_NAO)
        Me.gb13a.Controls.Add(Me.chkInc13a_12u)
        Me.gb13a.Controls.Add(Me.chkInc13a_ULTIMO)
        Me.gb13a.Controls.Add(Me.chkInc13a_CALCULO_NORMAL)
        Me.gb13a.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb13a.Location = New System.Drawing.Point(590, 150)
        Me.gb13a.Name = "gb13a"
        Me.gb13a.Size = New System.Drawing.Size(180, 150)
        Me.gb13a.TabIndex = 10
        Me.gb13a.TabStop = False
        Me.gb13a.Text = "Incidência no Adiant. 13o."
        '
        'chkInc13a_NAO
        '
        Me.chkInc13a_NAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13a_NAO.AutoSize = True
        Me.chkInc13a_NAO.Location = New System.Drawing.Point(10, 22)
        Me.chkInc13a_NAO.Name = "chkInc13a_NAO"
        Me.chkInc13a_NAO.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13a_NAO.TabIndex = 0
        Me.chkInc13a_NAO.Text = "Não"
        '
        'chkInc13a_12u
        '
        Me.chkInc13a_12u.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13a_12u.AutoSize = True
        Me.chkInc13a_12u.Location = New System.Drawing.Point(10, 46)
        Me.chkInc13a_12u.Name = "chkInc13a_12u"
        Me.chkInc13a_12u.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13a_12u.TabIndex = 1
        Me.chkInc13a_12u.Text = "Média 12 últimos"
        '
        'chkInc13a_ULTIMO
        '
        Me.chkInc13a_ULTIMO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13a_ULTIMO.AutoSize = True
        Me.chkInc13a_ULTIMO.Location = New System.Drawing.Point(10, 70)
        Me.chkInc13a_ULTIMO.Name = "chkInc13a_ULTIMO"
        Me.chkInc13a_ULTIMO.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13a_ULTIMO.TabIndex = 2
        Me.chkInc13a_ULTIMO.Text = "Último"
        '
        'chkInc13a_CALCULO_NORMAL
        '
        Me.chkInc13a_CALCULO_NORMAL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInc13a_CALCULO_NORMAL.AutoSize = True
        Me.chkInc13a_CALCULO_NORMAL.Location = New System.Drawing.Point(10, 94)
        Me.chkInc13a_CALCULO_NORMAL.Name = "chkInc13a_CALCULO_NORMAL"
        Me.chkInc13a_CALCULO_NORMAL.Size = New System.Drawing.Size(160, 17)
        Me.chkInc13a_CALCULO_NORMAL.TabIndex = 3
        Me.chkInc13a_CALCULO_NORMAL.Text = "Cálculo Normal"
        '
        'gbOutros
        '
        Me.gbOutros.Controls.Add(Me.chkOutras02)
        Me.gbOutros.Controls.Add(Me.chkOutras03)
        Me.gbOutros.Controls.Add(Me.chkOutras04)
        Me.gbOutros.Controls.Add(Me.chkOutras05)
        Me.gbOutros.Controls.Add(Me.chkOutras06)
        Me.gbOutros.Controls.Add(Me.chkOutras07)
        Me.gbOutros.Controls.Add(Me.chkOutras08)
        Me.gbOutros.Controls.Add(Me.chkOutras09)
        Me.gbOutros.Controls.Add(Me.chkOutras10)
        Me.gbOutros.Controls.Add(Me.chkOutras11)
        Me.gbOutros.Controls.Add(Me.chkOutras12)
        Me.gbOutros.Controls.Add(Me.chkOutras13)
        Me.gbOutros.Controls.Add(Me.chkOutras14)
        Me.gbOutros.Controls.Add(Me.chkOutras15)
        Me.gbOutros.Controls.Add(Me.chkOutras16)
        Me.gbOutros.Controls.Add(Me.chkOutras17)
        Me.gbOutros.Controls.Add(Me.chkOutras18)
        Me.gbOutros.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbOutros.Location = New System.Drawing.Point(20, 306)
        Me.gbOutros.Name = "gbOutros"
        Me.gbOutros.Size = New System.Drawing.Size(740, 200)
        Me.gbOutros.TabIndex = 11
        Me.gbOutros.TabStop = False
        Me.gbOutros.Text = "Outras Informações"
        '
        'chkOutras02
        '
        Me.chkOutras02.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras02.AutoSize = True
        Me.chkOutras02.Location = New System.Drawing.Point(10, 22)
        Me.chkOutras02.Name = "chkOutras02"
        Me.chkOutras02.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras02.TabIndex = 0
        Me.chkOutras02.Text = "É um Salário Maternidade"
        '
        'chkOutras03
        '
        Me.chkOutras03.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras03.AutoSize = True
        Me.chkOutras03.Location = New System.Drawing.Point(10, 50)
        Me.chkOutras03.Name = "chkOutras03"
        Me.chkOutras03.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras03.TabIndex = 1
        Me.chkOutras03.Text = "É um Adiantamento 13Sal"
        '
        'chkOutras04
        '
        Me.chkOutras04.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras04.AutoSize = True
        Me.chkOutras04.Location = New System.Drawing.Point(10, 78)
        Me.chkOutras04.Name = "chkOutras04"
        Me.chkOutras04.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras04.TabIndex = 2
        Me.chkOutras04.Text = "É uma Comissão"
        '
        'chkOutras05
        '
        Me.chkOutras05.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras05.AutoSize = True
        Me.chkOutras05.Location = New System.Drawing.Point(10, 106)
        Me.chkOutras05.Name = "chkOutras05"
        Me.chkOutras05.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras05.TabIndex = 3
        Me.chkOutras05.Text = "É uma Gratificação"
        '
        'chkOutras06
        '
        Me.chkOutras06.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras06.AutoSize = True
        Me.chkOutras06.Location = New System.Drawing.Point(10, 134)
        Me.chkOutras06.Name = "chkOutras06"
        Me.chkOutras06.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras06.TabIndex = 4
        Me.chkOutras06.Text = "É uma Insalubridade"
        '
        'chkOutras07
        '
        Me.chkOutras07.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras07.AutoSize = True
        Me.chkOutras07.Location = New System.Drawing.Point(10, 162)
        Me.chkOutras07.Name = "chkOutras07"
        Me.chkOutras07.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras07.TabIndex = 5
        Me.chkOutras07.Text = "É uma Periculosidade"
        '
        'chkOutras08
        '
        Me.chkOutras08.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras08.AutoSize = True
        Me.chkOutras08.Location = New System.Drawing.Point(255, 22)
        Me.chkOutras08.Name = "chkOutras08"
        Me.chkOutras08.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras08.TabIndex = 6
        Me.chkOutras08.Text = "É uma Gorjeta"
        '
        'chkOutras09
        '
        Me.chkOutras09.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras09.AutoSize = True
        Me.chkOutras09.Location = New System.Drawing.Point(255, 50)
        Me.chkOutras09.Name = "chkOutras09"
        Me.chkOutras09.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras09.TabIndex = 7
        Me.chkOutras09.Text = "É um DSR (Desc Semanal Rem)"
        '
        'chkOutras10
        '
        Me.chkOutras10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras10.AutoSize = True
        Me.chkOutras10.Location = New System.Drawing.Point(255, 78)
        Me.chkOutras10.Name = "chkOutras10"
        Me.chkOutras10.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras10.TabIndex = 8
        Me.chkOutras10.Text = "Salário Família"
        '
        'chkOutras11
        '
        Me.chkOutras11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras11.AutoSize = True
        Me.chkOutras11.Location = New System.Drawing.Point(255, 106)
        Me.chkOutras11.Name = "chkOutras11"
        Me.chkOutras11.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras11.TabIndex = 9
        Me.chkOutras11.Text = "É um Ad Noturno"
        '
        'chkOutras12
        '
        Me.chkOutras12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras12.AutoSize = True
        Me.chkOutras12.Location = New System.Drawing.Point(255, 134)
        Me.chkOutras12.Name = "chkOutras12"
        Me.chkOutras12.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras12.TabIndex = 10
        Me.chkOutras12.Text = "É uma Hora Extra"
        '
        'chkOutras13
        '
        Me.chkOutras13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras13.AutoSize = True
        Me.chkOutras13.Location = New System.Drawing.Point(255, 162)
        Me.chkOutras13.Name = "chkOutras13"
        Me.chkOutras13.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras13.TabIndex = 11
        Me.chkOutras13.Text = "É um 13o.Salário"
        '
        'chkOutras14
        '
        Me.chkOutras14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras14.AutoSize = True
        Me.chkOutras14.Location = New System.Drawing.Point(500, 22)
        Me.chkOutras14.Name = "chkOutras14"
        Me.chkOutras14.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras14.TabIndex = 12
        Me.chkOutras14.Text = "É uma Férias"
        '
        'chkOutras15
        '
        Me.chkOutras15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras15.AutoSize = True
        Me.chkOutras15.Location = New System.Drawing.Point(500, 50)
        Me.chkOutras15.Name = "chkOutras15"
        Me.chkOutras15.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras15.TabIndex = 13
        Me.chkOutras15.Text = "É uma Falta"
        '
        'chkOutras16
        '
        Me.chkOutras16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras16.AutoSize = True
        Me.chkOutras16.Location = New System.Drawing.Point(500, 78)
        Me.chkOutras16.Name = "chkOutras16"
        Me.chkOutras16.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras16.TabIndex = 14
        Me.chkOutras16.Text = "É um Empréstimo Consignado"
        '
        'chkOutras17
        '
        Me.chkOutras17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras17.AutoSize = True
        Me.chkOutras17.Location = New System.Drawing.Point(500, 106)
        Me.chkOutras17.Name = "chkOutras17"
        Me.chkOutras17.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras17.TabIndex = 15
        Me.chkOutras17.Text = "Outras 17"
        '
        'chkOutras18
        '
        Me.chkOutras18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutras18.AutoSize = True
        Me.chkOutras18.Location = New System.Drawing.Point(500, 134)
        Me.chkOutras18.Name = "chkOutras18"
        Me.chkOutras18.Size = New System.Drawing.Size(235, 17)
        Me.chkOutras18.TabIndex = 16
        Me.chkOutras18.Text = "Outras 18"
        '
        'gbIncidencia
        '
        Me.gbIncidencia.Controls.Add(Me.chkIncidencia01)
        Me.gbIncidencia.Controls.Add(Me.chkIncidencia02)
        Me.gbIncidencia.Controls.Add(Me.chkIncidencia03)
        Me.gbIncidencia.Controls.Add(Me.chkIncidencia05)
        Me.gbIncidencia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbIncidencia.Location = New System.Drawing.Point(20, 556)
        Me.gbIncidencia.Name = "gbIncidencia"
        Me.gbIncidencia.Size = New System.Drawing.Size(490, 50)
        Me.gbIncidencia.TabIndex = 21
        Me.gbIncidencia.TabStop = False
        Me.gbIncidencia.Text = "Incide em"
        '
        'chkIncidencia01
        '
        Me.chkIncidencia01.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncidencia01.AutoSize = True
        Me.chkIncidencia01.Location = New System.Drawing.Point(10, 22)
        Me.chkIncidencia01.Name = "chkIncidencia01"
        Me.chkIncidencia01.Size = New System.Drawing.Size(100, 17)
        Me.chkIncidencia01.TabIndex = 0
        Me.chkIncidencia01.Text = "INSS"
        '
        'chkIncidencia02
        '
        Me.chkIncidencia02.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncidencia02.AutoSize = True
        Me.chkIncidencia02.Location = New System.Drawing.Point(130, 22)
        Me.chkIncidencia02.Name = "chkIncidencia02"
        Me.chkIncidencia02.Size = New System.Drawing.Size(100, 17)
        Me.chkIncidencia02.TabIndex = 1
        Me.chkIncidencia02.Text = "IRRF"
        '
        'chkIncidencia03
        '
        Me.chkIncidencia03.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncidencia03.AutoSize = True
        Me.chkIncidencia03.Location = New System.Drawing.Point(250, 22)
        Me.chkIncidencia03.Name = "chkIncidencia03"
        Me.chkIncidencia03.Size = New System.Drawing.Size(100, 17)
        Me.chkIncidencia03.TabIndex = 2
        Me.chkIncidencia03.Text = "FGTS"
        '
        'chkIncidencia05
        '
        Me.chkIncidencia05.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncidencia05.AutoSize = True
        Me.chkIncidencia05.Location = New System.Drawing.Point(370, 22)
        Me.chkIncidencia05.Name = "chkIncidencia05"
        Me.chkIncidencia05.Size = New System.Drawing.Size(100, 17)
        Me.chkIncidencia05.TabIndex = 3
        Me.chkIncidencia05.Text = "PIS"
        '
        'gbContas
        '
        Me.gbContas.Controls.Add(Me.chkDebito)
        Me.gbContas.Controls.Add(Me.chkCredito)
        Me.gbContas.Controls.Add(Me.ListContas)
        Me.gbContas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbContas.Location = New System.Drawing.Point(770, 44)
        Me.gbContas.Name = "gbContas"
        Me.gbContas.Size = New System.Drawing.Size(220, 300)
        Me.gbContas.TabIndex = 12
        Me.gbContas.TabStop = False
        Me.gbContas.Text = "Contas Contábeis"
        '
        'chkDebito
        '
        Me.chkDebito.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDebito.AutoSize = True
        Me.chkDebito.Location = New System.Drawing.Point(10, 22)
        Me.chkDebito.Name = "chkDebito"
        Me.chkDebito.Size = New System.Drawing.Size(90, 17)
        Me.chkDebito.TabIndex = 0
        Me.chkDebito.Text = "Débito"
        '
        'chkCredito
        '
        Me.chkCredito.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCredito.AutoSize = True
        Me.chkCredito.Location = New System.Drawing.Point(110, 22)
        Me.chkCredito.Name = "chkCredito"
        Me.chkCredito.Size = New System.Drawing.Size(90, 17)
        Me.chkCredito.TabIndex = 1
        Me.chkCredito.Text = "Crédito"
        '
        'ListContas
        '
        Me.ListContas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListContas.Location = New System.Drawing.Point(10, 48)
        Me.ListContas.Name = "ListContas"
        Me.ListContas.Size = New System.Drawing.Size(200, 240)
        Me.ListContas.TabIndex = 2
        Me.ListContas.IntegralHeight = False
        '
        'ListVerbasBase
        '
        Me.ListVerbasBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListVerbasBase.Location = New System.Drawing.Point(770, 350)
        Me.ListVerbasBase.Name = "ListVerbasBase"
        Me.ListVerbasBase.Size = New System.Drawing.Size(220, 120)
        Me.ListVerbasBase.TabIndex = 13
        Me.ListVerbasBase.IntegralHeight = False
        '
        'cmdVerbasBase
        '
        Me.cmdVerbasBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerbasBase.Location = New System.Drawing.Point(770, 476)
        Me.cmdVerbasBase.Name = "cmdVerbasBase"
        Me.cmdVerbasBase.Size = New System.Drawing.Size(105, 30)
        Me.cmdVerbasBase.TabIndex = 14
        Me.cmdVerbasBase.Text = "Verbas &Base"
        Me.cmdVerbasBase.UseVisualStyleBackColor = True
        '
        'cmdLimparVerbasBase
        '
        Me.cmdLimparVerbasBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparVerbasBase.Location = New System.Drawing.Point(885, 476)
        Me.cmdLimparVerbasBase.Name = "cmdLimparVerbasBase"
        Me.cmdLimparVerbasBase.Size = New System.Drawing.Size(105, 30)
        Me.cmdLimparVerbasBase.TabIndex = 15
        Me.cmdLimparVerbasBase.Text = "&Limpar Base"
        Me.cmdLimparVerbasBase.UseVisualStyleBackColor = True
        '
        'cmdEsocial
        '
        Me.cmdEsocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEsocial.Location = New System.Drawing.Point(20, 516)
        Me.cmdEsocial.Name = "cmdEsocial"
        Me.cmdEsocial.Size = New System.Drawing.Size(150, 30)
        Me.cmdEsocial.TabIndex = 16
        Me.cmdEsocial.Text = "e-&Social"
        Me.cmdEsocial.UseVisualStyleBackColor = True
        '
        'lblEsocial
        '
        Me.lblEsocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial.Location = New System.Drawing.Point(180, 522)
        Me.lblEsocial.Name = "lblEsocial"
        Me.lblEsocial.Size = New System.Drawing.Size(580, 18)
        Me.lblEsocial.TabIndex = 17
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(520, 600)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 18
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdDesativa
        '
        Me.cmdDesativa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesativa.Location = New System.Drawing.Point(680, 600)
        Me.cmdDesativa.Name = "cmdDesativa"
        Me.cmdDesativa.Size = New System.Drawing.Size(150, 60)
        Me.cmdDesativa.TabIndex = 19
        Me.cmdDesativa.Text = "&Desativar / Reativar"
        Me.cmdDesativa.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(840, 600)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 20
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmVerba
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 690)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVerba_Numero2)
        Me.Controls.Add(Me.txtVerba_NomeC)
        Me.Controls.Add(Me.txtVerba_NomeR)
        Me.Controls.Add(Me.gbSinal)
        Me.Controls.Add(Me.gbUnidade)
        Me.Controls.Add(Me.gb5)
        Me.Controls.Add(Me.gb3)
        Me.Controls.Add(Me.gbFerias)
        Me.Controls.Add(Me.gbRescisao)
        Me.Controls.Add(Me.gb13)
        Me.Controls.Add(Me.gb13a)
        Me.Controls.Add(Me.gbOutros)
        Me.Controls.Add(Me.gbIncidencia)
        Me.Controls.Add(Me.gbContas)
        Me.Controls.Add(Me.ListVerbasBase)
        Me.Controls.Add(Me.cmdVerbasBase)
        Me.Controls.Add(Me.cmdLimparVerbasBase)
        Me.Controls.Add(Me.cmdEsocial)
        Me.Controls.Add(Me.lblEsocial)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdDesativa)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmVerba"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Verbas"
        Me.gbSinal.ResumeLayout(False)
        Me.gbSinal.PerformLayout()
        Me.gbUnidade.ResumeLayout(False)
        Me.gbUnidade.PerformLayout()
        Me.gb5.ResumeLayout(False)
        Me.gb5.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gb3.PerformLayout()
        Me.gbFerias.ResumeLayout(False)
        Me.gbFerias.PerformLayout()
        Me.gbRescisao.ResumeLayout(False)
        Me.gbRescisao.PerformLayout()
        Me.gb13.ResumeLayout(False)
        Me.gb13.PerformLayout()
        Me.gb13a.ResumeLayout(False)
        Me.gb13a.PerformLayout()
        Me.gbOutros.ResumeLayout(False)
        Me.gbOutros.PerformLayout()
        Me.gbIncidencia.ResumeLayout(False)
        Me.gbIncidencia.PerformLayout()
        Me.gbContas.ResumeLayout(False)
        Me.gbContas.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVerba_Numero2 As System.Windows.Forms.Label
    Friend WithEvents txtVerba_NomeC As System.Windows.Forms.TextBox
    Friend WithEvents txtVerba_NomeR As System.Windows.Forms.TextBox
    Friend WithEvents gbSinal As System.Windows.Forms.GroupBox
    Friend WithEvents chkSinal_Provento As System.Windows.Forms.CheckBox
    Friend WithEvents chkSinal_Desconto As System.Windows.Forms.CheckBox
    Friend WithEvents gbUnidade As System.Windows.Forms.GroupBox
    Friend WithEvents chkUnidade_Valor As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnidade_Hora As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnidade_Diaria As System.Windows.Forms.CheckBox
    Friend WithEvents gb5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPercentual As System.Windows.Forms.Label
    Friend WithEvents txtPercentual As System.Windows.Forms.TextBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkReceita01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceita07 As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceita08 As System.Windows.Forms.CheckBox
    Friend WithEvents gbFerias As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncFerias_NAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncFerias_12u As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncFerias_PA As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncFerias_ULTIMO As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncFerias_CALCULO_NORMAL As System.Windows.Forms.CheckBox
    Friend WithEvents gbRescisao As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncRescisao_NAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncRescisao_12u As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncRescisao_ULTIMO As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncRescisao_CALCULO_NORMAL As System.Windows.Forms.CheckBox
    Friend WithEvents gb13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInc13_NAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInc13_12u As System.Windows.Forms.CheckBox
    Friend WithEvents chkInc13_ULTIMO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInc13_CALCULO_NORMAL As System.Windows.Forms.CheckBox
    Friend WithEvents gb13a As System.Windows.Forms.GroupBox
    Friend WithEvents chkInc13a_NAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInc13a_12u As System.Windows.Forms.CheckBox
    Friend WithEvents chkInc13a_ULTIMO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInc13a_CALCULO_NORMAL As System.Windows.Forms.CheckBox
    Friend WithEvents gbOutros As System.Windows.Forms.GroupBox
    Friend WithEvents chkOutras02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras06 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras07 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras08 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras17 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOutras18 As System.Windows.Forms.CheckBox
    Friend WithEvents gbIncidencia As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncidencia01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncidencia02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncidencia03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncidencia05 As System.Windows.Forms.CheckBox
    Friend WithEvents gbContas As System.Windows.Forms.GroupBox
    Friend WithEvents chkDebito As System.Windows.Forms.CheckBox
    Friend WithEvents chkCredito As System.Windows.Forms.CheckBox
    Friend WithEvents ListContas As System.Windows.Forms.ListBox
    Friend WithEvents ListVerbasBase As System.Windows.Forms.ListBox
    Friend WithEvents cmdVerbasBase As System.Windows.Forms.Button
    Friend WithEvents cmdLimparVerbasBase As System.Windows.Forms.Button
    Friend WithEvents cmdEsocial As System.Windows.Forms.Button
    Friend WithEvents lblEsocial As System.Windows.Forms.Label
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdDesativa As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
