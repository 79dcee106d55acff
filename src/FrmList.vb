' Lets the user pick rows from one of two lists and confirm with OK, which checks the pick and
' then hides the form. In "LISTSELE" mode (entry 41 of mParaForm) the CheckedListBox ListSele is
' used: mark-all, clear and key handlers change its checks, and ItemCheck can cascade a check down
' to the following rows that share the same code prefix. Otherwise the ListBox ListList is used.
' OK requires at least one check, and exactly mParaForm(80) checks when that is positive. It
' leaves Resposta and, for "VINCULOS", the mselVINC codes in shared state for the caller to read
' after Hide.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is set, so the form's own resources are
        ' released in both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Sorted, and only 4 pixels tall, so it serves mainly as a holder for the single selection
    ''' read in cmdFinal_Click.
    ''' </summary>
    Friend WithEvents ListList As System.Windows.Forms.ListBox
    ''' <summary>
    ''' CheckOnClick makes one click toggle a row, and each toggle raises ItemCheck.
    ''' </summary>
    Friend WithEvents ListSele As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblLIST As System.Windows.Forms.Label
    Friend WithEvents cmdFinal As System.Windows.Forms.Button
    Friend WithEvents cmdTodos As System.Windows.Forms.Button
    Friend WithEvents cmdDesmarcar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents chkCLA As System.Windows.Forms.CheckBox
    Friend WithEvents chkCascata As System.Windows.Forms.CheckBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmList))
        Me.ListList = New System.Windows.Forms.ListBox()
        Me.ListSele = New System.Windows.Forms.CheckedListBox()
        Me.lblLIST = New System.Windows.Forms.Label()
        Me.cmdFinal = New System.Windows.Forms.Button()
        Me.cmdTodos = New System.Windows.Forms.Button()
        Me.cmdDesmarcar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkCLA = New System.Windows.Forms.CheckBox()
        Me.chkCascata = New System.Windows.Forms.CheckBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListList
        '
        Me.ListList.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListList.ItemHeight = 14
        Me.ListList.Location = New System.Drawing.Point(88, 32)
        Me.ListList.Name = "ListList"
        Me.ListList.Size = New System.Drawing.Size(288, 4)
        Me.ListList.Sorted = True
        Me.ListList.TabIndex = 0
        '
        'ListSele
        '
        Me.ListSele.CheckOnClick = True
        Me.ListSele.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSele.HorizontalScrollbar = True
        Me.ListSele.Location = New System.Drawing.Point(40, 64)
        Me.ListSele.Name = "ListSele"
        Me.ListSele.Size = New System.Drawing.Size(767, 394)
        Me.ListSele.TabIndex = 0
        '
        'lblLIST
        '
        Me.lblLIST.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLIST.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLIST.Location = New System.Drawing.Point(40, 16)
        Me.lblLIST.Name = "lblLIST"
        Me.lblLIST.Size = New System.Drawing.Size(450, 16)
        Me.lblLIST.TabIndex = 5
        Me.lblLIST.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdFinal
        '
        Me.cmdFinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinal.Image = CType(resources.GetObject("cmdFinal.Image"), System.Drawing.Image)
        Me.cmdFinal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFinal.Location = New System.Drawing.Point(6, 10)
        Me.cmdFinal.Name = "cmdFinal"
        Me.cmdFinal.Size = New System.Drawing.Size(140, 40)
        Me.cmdFinal.TabIndex = 1
        Me.cmdFinal.Text = "&OK"
        Me.cmdFinal.UseVisualStyleBackColor = True
        '
        'cmdTodos
        '
        Me.cmdTodos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTodos.Location = New System.Drawing.Point(220, 22)
        Me.cmdTodos.Name = "cmdTodos"
        Me.cmdTodos.Size = New System.Drawing.Size(95, 28)
        Me.cmdTodos.TabIndex = 2
        Me.cmdTodos.Text = "Marcar &Todos"
        Me.cmdTodos.UseVisualStyleBackColor = False
        '
        'cmdDesmarcar
        '
        Me.cmdDesmarcar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesmarcar.Location = New System.Drawing.Point(336, 21)
        Me.cmdDesmarcar.Name = "cmdDesmarcar"
        Me.cmdDesmarcar.Size = New System.Drawing.Size(82, 28)
        Me.cmdDesmarcar.TabIndex = 3
        Me.cmdDesmarcar.Text = "&Desmarcar"
        Me.cmdDesmarcar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.Location = New System.Drawing.Point(629, 12)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(120, 40)
        Me.cmdCancelar.TabIndex = 4
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'chkCLA
        '
        Me.chkCLA.Location = New System.Drawing.Point(443, 33)
        Me.chkCLA.Name = "chkCLA"
        Me.chkCLA.Size = New System.Drawing.Size(154, 17)
        Me.chkCLA.TabIndex = 7
        Me.chkCLA.Text = "Mostrar em &Ordem ALFABÉTICA"
        Me.chkCLA.UseVisualStyleBackColor = True
        Me.chkCLA.Visible = False
        '
        'chkCascata
        '
        Me.chkCascata.Location = New System.Drawing.Point(443, 11)
        Me.chkCascata.Name = "chkCascata"
        Me.chkCascata.Size = New System.Drawing.Size(136, 16)
        Me.chkCascata.TabIndex = 8
        Me.chkCascata.Text = "Marcar em Cascata"
        Me.chkCascata.UseVisualStyleBackColor = True
        Me.chkCascata.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdCancelar)
        Me.gbBarra.Controls.Add(Me.chkCascata)
        Me.gbBarra.Controls.Add(Me.cmdFinal)
        Me.gbBarra.Controls.Add(Me.chkCLA)
        Me.gbBarra.Controls.Add(Me.cmdTodos)
        Me.gbBarra.Controls.Add(Me.cmdDesmarcar)
        Me.gbBarra.Location = New System.Drawing.Point(40, 460)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Size = New System.Drawing.Size(767, 56)
        Me.gbBarra.TabIndex = 9
        Me.gbBarra.TabStop = False
        '
        'FrmList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.lblLIST)
        Me.Controls.Add(Me.ListSele)
        Me.Controls.Add(Me.ListList)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FrmList"
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private Sub cmdFinal_Click(sender As Object, e As EventArgs) Handles cmdFinal.Click

        Dim mPara200 As String = ""
        ERRO = ""
        Me.lblLIST.Text = ""
        Frm200x.LBLMENSAG.Text = ""
        Dim z0 As Integer

        ' The "nothing checked" test runs only in the checked-list mode. The message detail is the
        ' dependents text, the absence text, or mParaForm(12) as a fallback.
        If mParaForm(41) = "LISTSELE" Then
            w1 = 0
            For Each z0 In ListSele.CheckedIndices
                w1 += 1
            Next
            If w1 = 0 Then
                If mParaForm(20) = "PLANO_SAUDE=DEPENDENTES" Then
                    MSGBOX_ROTINA("1001", "de Plano Saúde de Dependentes")
                ElseIf Opcao = "AFASTA_DATARETORNO" Then
                    MSGBOX_ROTINA("1001", "de AFASTAMENTOS")
                Else
                    MSGBOX_ROTINA("1001", mParaForm(12))
                End If
                ERRO = "E"
            End If
        End If

        Timer1x = 0

        If ERRO <> "E" Then
            ' Val turns non-numeric text into 0, which skips the count rule. Example: a limit of
            ' "1" with two rows checked gives w1 = 2, so ERRO becomes "E" and the "Escolha APENAS
            ' UM" message is shown.
            If Val(mParaForm(80)) > 0 Then
                If w1 <> Val(mParaForm(80)) Then
                    ERRO = "E"
                    ' These Ifs are independent, so the last match sets the title. For example,
                    ' Opcao = "AFASTA_DATARETORNO" overrides any title chosen earlier. Frases(2)
                    ' keeps the title without the suffix.
                    If mParaForm(20) = "AFASTA_MOTIVOS" Then
                        mPara200 = "Lista dos Motivos de Afastamentos"
                    End If
                    If mParaForm(20) = "FUNCOES" Then
                        mPara200 = "Lista de FUNÇÕES"
                    End If
                    If mParaForm(20) = "PENSIONISTA" Then
                        mPara200 = "Lista de PENSIONISTAS"
                    End If
                    If mParaForm(20) = "PLANO_SAUDE=DEPENDENTES" Then
                        mPara200 = "Lista de Plano de Saúde de Dependentes"
                    End If
                    If mParaForm(20) = "VINCULOS" Then
                        mPara200 = "Lista dos Vínculos"
                    End If
                    If Opcao1(ELop) = "FRM400_CLASSIFICA" Then
                        mPara200 = "Classificação do Relatorio"
                    End If
                    If Opcao1(ELop) = "FAIXA_SALARIAL_1a1" Then
                        mPara200 = "Lista das Faixas Salariais"
                    End If
                    If Opcao = "AFASTA_DATARETORNO" Then
                        mPara200 = "Lista dos Afastamentos"
                    End If
                    Frases(2) = mPara200
                    mPara200 = mPara200 & " Escolha APENAS UM"
                    MSGBOX_ROTINA("5001", mPara200)
                End If
            End If
        End If

        If ERRO <> "E" Then
            If mParaForm(41) = "LISTSELE" Then
                Resposta = 10501

                If mParaForm(20) = "VINCULOS" Then
                    ELselVINC = 0
                    ' Stores the first two characters of each checked row, counting from index 1.
                    ' For example, checked rows "03 ..." and "07 ..." give mselVINC(1) = "03",
                    ' mselVINC(2) = "07" and ELselVINC = 2.
                    For z = 0 To ListSele.Items.Count - 1
                        If ListSele.GetItemChecked(z) = True Then
                            ELselVINC = ELselVINC + 1
                            mselVINC(ELselVINC) = Mid(ListSele.GetItemText(ListSele.Items(z)), 1, 2)
                        End If
                    Next
                End If
            ElseIf ListList.SelectedIndex <> -1 Then
                ' The simple list (any other mParaForm(41)): the line chosen goes on as with Enter.
                Resposta = 10501
            End If
            ' Hide rather than Close keeps the instance and its lists alive for later reads.
            FrmListx.Hide()
            If Opcao = "CAD_FUNCIONARIO_INC" Then
                FrmFun2x.Show()
            End If
            ' 2-R-2 with no course chosen: nothing follows, so back to the main menu as Cancelar.
            If Opcao = "TREINA_TREINA" And ListList.SelectedIndex = -1 Then Load_Frm200()
        End If
    End Sub

    ''' <summary>
    ''' Each SetItemChecked raises ItemCheck, so cascade logic can run for every row.
    ''' </summary>
    Private Sub cmdTodos_Click(sender As Object, e As EventArgs) Handles cmdTodos.Click

        w1 = 0
        z1 = 0
        Timer1x = 0
        For z1 = 0 To ListSele.Items.Count - 1
            ListSele.SetItemChecked(z1, True)
        Next

    End Sub

    Private Sub cmdDesmarcar_Click(sender As Object, e As EventArgs) Handles cmdDesmarcar.Click

        Timer1x = 0
        ELcc = 0
        Dim z As Integer
        For z = 0 To ListSele.Items.Count - 1
            ListSele.SetItemChecked(z, False)
        Next

    End Sub

    Private Sub ListSele_GotFocus(sender As Object, e As EventArgs) Handles ListSele.GotFocus

        wRS(1) = "Marque ou Desmarque os ítens usando o mouse ou a barra de espaço"
        ' Only the exact text "1" adds the suffix, while cmdFinal_Click applies any positive
        ' limit.
        If mParaForm(80) = "1" Then
            wRS(1) = wRS(1) & " --> MARCAR APENAS 1"
        End If
        Frm200_Mensagem1(wRS(1))

    End Sub

    Private Sub ListSele_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListSele.ItemCheck

        ' This works from the highlighted row, not e.Index, and nothing cascades when no row is
        ' highlighted.
        z = ListSele.SelectedIndex
        ' ItemCheck fires before the state changes, so "Unchecked" here means the row is being
        ' checked now.
        If z >= 0 Then
            If ListSele.GetItemCheckState(z) = System.Windows.Forms.CheckState.Unchecked Then
                If chkCascata.Checked = True And p1 <> 1111 Then
                    ' Setting p1 to 1111 stops the nested ItemCheck events raised by
                    ' SetItemChecked below from cascading again. p1 is reset after the loop.
                    p1 = 1111
                    w1 = InStr(mPara1(12), ".")
                    ' The prefix length is the position of "." in mPara1(12) minus one. For
                    ' example, a dot at position 4 compares the first 3 characters of each row.
                    w1s = Mid(FrmListx.ListSele.Text, 1, w1 - 1)
                    Dim w0 As Short = FrmListx.ListSele.SelectedIndex + 1
                    ' Hiding the list avoids repainting while SelectedIndex walks down the rows.
                    ' The loop starts at the row after the clicked one.
                    FrmListx.ListSele.Visible = False
                    For z3 = w0 To FrmListx.ListSele.Items.Count - 1
                        FrmListx.ListSele.SelectedIndex = z3
                        If Trim(Mid(FrmListx.ListSele.Text, 1, w1 - 1)) = Trim(w1s) Then
                            FrmListx.ListSele.SetItemChecked(z3, True)
                        End If
                    Next
                    FrmListx.ListSele.Visible = True
                    FrmListx.ListSele.SelectedIndex = w0
                End If
                p1 = 0
            End If
        End If
        ' Focus moves to OK after every check change.
        Me.cmdFinal.Focus()

    End Sub

    Private Sub ListSele_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListSele.KeyPress

        ' Backspace, Escape, Space and digits are left alone. Space is excluded because the
        ' control already toggles on it. Any other key, such as "a", flips the highlighted row.
        If e.KeyChar <> Chr(8) And e.KeyChar <> Chr(27) And e.KeyChar <> Chr(32) And (e.KeyChar < Chr(48) Or e.KeyChar > Chr(57)) Then
            If ListSele.SelectedIndex <> -1 Then
                z = ListSele.SelectedIndex
                If ListSele.GetItemCheckState(z) = System.Windows.Forms.CheckState.Checked Then
                    ListSele.SetItemChecked(z, False)
                Else
                    If ListSele.GetItemCheckState(z) = System.Windows.Forms.CheckState.Unchecked Then
                        ListSele.SetItemChecked(z, True)
                    End If
                End If
            End If
        End If

    End Sub

End Class
