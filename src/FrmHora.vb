''' <summary>
''' Work schedules (tabhorario), opened by EvitaDUP_Menu_Cad_Horario. The menu sets Opcao for
''' the operation; alteration, deactivation and reactivation pick the schedule in FrmList.
''' </summary>
Public Class FrmHora

    ''' <summary>
    ''' The times of each day (GBHora1 = 2a.Feira ... GBHora7 = Domingo, as tabhorario.horario):
    ''' four boxes txtHora<dia><n> (entrada, saída, entrada, saída; FOLGA or COMPE in the first for
    ''' a day without work).
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Days are indexed from 1 in the loop below, so the array entry is wDia - 1. Group box
        ' GBHora1 gets "2a.Feira" and GBHora7 gets "Domingo".
        Dim wDias() As String = {"2a.Feira", "3a.Feira", "4a.Feira", "5a.Feira", "6a.Feira", "Sabado", "Domingo"}
        For wDia As Integer = 1 To 7
            ' Find searches child containers too, and (0) takes the first match. If no GBHora<n>
            ' exists, the empty result makes the index throw.
            Dim wGrupo As Control = Controls.Find("GBHora" & wDia, True)(0)
            wGrupo.Text = wDias(wDia - 1)
            For wSlot As Integer = 1 To 4
                ' Box x = 8 + (slot - 1) * 53, so slots 1 to 4 sit at 8, 61, 114 and 167, with 3
                ' pixels between 50-wide boxes. MaxLength 5 fits FOLGA and COMPE. Day and slot are
                ' single digits, so names like "txtHora34" are unique.
                wGrupo.Controls.Add(New TextBox With {.Name = "txtHora" & wDia & wSlot, .Location = New Point(8 + (wSlot - 1) * 53, 32), .Size = New Size(50, 20), .MaxLength = 5})
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the name used in New and searches recursively, because the boxes live inside the
    ''' group boxes. A day outside 1-7 or a slot outside 1-4 finds nothing and throws on (0).
    ''' </summary>
    Friend Function Hora_Campo(ByVal wDia As Integer, ByVal wSlot As Integer) As TextBox
        Return CType(Controls.Find("txtHora" & wDia & wSlot, True)(0), TextBox)
    End Function

    Private Sub Menu_FrmHora_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmHora_Incluir.Click
        Timer2x = 1 : wwTimer2x = "INCLUINDO"
        Timer3x = 1 : wwTimer3x = "1-7-5-1"
        Preenche_Help_MENU()
        Opcao = "CAD_HORA_INC"
        ' cmdGravar accepts alteration, deactivation and reactivation only when Acesso_TabHORA >
        ' 0. Inclusion does not test it.
        Acesso_TabHORA = 0
        Posicao_FrmHora(1)
        Posicao_FrmHora(11)
        cmdVoltar.Text = "&Cancelar"
        txtNome.Text = ""
        chkEscala.Checked = False
        ListHora.Items.Clear()
        ' Walks 11 to 74 and keeps only numbers ending in 1-4: the tens digit is the day and the
        ' units digit is the slot. For example, 74 clears day 7 slot 4, while 15 to 20 are
        ' skipped. The loop clears 28 boxes in all.
        For wCampo As Integer = 11 To 74
            If wCampo Mod 10 >= 1 And wCampo Mod 10 <= 4 Then Hora_Campo(wCampo \ 10, wCampo Mod 10).Text = ""
        Next
        txtNome.Focus()
    End Sub

    Private Sub Menu_FrmHora_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_FrmHora_Alterar.Click
        Timer2x = 1 : wwTimer2x = "ALTERANDO"
        Timer3x = 1 : wwTimer3x = "1-7-5-2"
        Preenche_Help_MENU()
        Opcao = "CAD_HORA_ALT"
        ' Opcao is assigned before the list opens, so the list's selection is handled as this
        ' operation.
        Escolhe_Horario("Escolha o HORÁRIO para ALTERAR")
    End Sub

    Private Sub Menu_FrmHora_Desativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmHora_Desativar.Click
        Timer2x = 1 : wwTimer2x = "DESATIVANDO"
        Timer3x = 1 : wwTimer3x = "1-7-5-3"
        Preenche_Help_MENU()
        Opcao = "CAD_HORA_DES"
        Escolhe_Horario("Escolha o HORÁRIO para DESATIVAR")
    End Sub

    Private Sub Menu_FrmHora_Reativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmHora_Reativar.Click
        Timer2x = 1 : wwTimer2x = "REATIVANDO"
        Timer3x = 1 : wwTimer3x = "1-7-5-4"
        Preenche_Help_MENU()
        Opcao = "CAD_HORA_REA"
        Escolhe_Horario("Escolha o HORÁRIO para REATIVAR")
    End Sub

    Private Sub Menu_FrmHora_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_FrmHora_Listagem.Click
        Timer2x = 1 : wwTimer2x = "LISTAGEM"
        Timer3x = 1 : wwTimer3x = "1-7-5-5"
        Preenche_Help_MENU()
        Opcao = "CAD_HORA_LISTA"
        Posicao_FrmHora(0)
        Frm400x.Show()
        Preenche_Frm400()
        Frm400x.Focus()
    End Sub

    Private Sub Menu_FrmHora_EscalaDias_Click(sender As Object, e As EventArgs) Handles Menu_FrmHora_EscalaDias.Click
        ' The working days of the shift schedules are recorded from Frm400.
        Timer2x = 1 : wwTimer2x = "ESCALA DIAS"
        Timer3x = 1 : wwTimer3x = "1-7-5-6"
        Preenche_Help_MENU()
        Opcao = "CAD_HORA_ESCALA_DIAS"
        Posicao_FrmHora(0)
        Frm400x.Show()
        Preenche_Frm400()
        Frm400x.Focus()
    End Sub

    ''' <summary>
    ''' Opens FrmList with the schedules, for the operation already set in Opcao.
    ''' </summary>
    Private Sub Escolhe_Horario(Titulo As String)
        Ordem_Servico()
        Posicao_FrmHora(0)
        cmdVoltar.Text = "&Tela Principal"
        mParaForm(20) = "HORARIO"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(80) = "*"
        ' Slots 82 and 83 are "0" here, while the FrmFun5 schedule list sets them to "1".
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem dos HORÁRIOS"
        mParaForm(12) = Titulo
        mParaForm(41) = "LISTSELE"
        ' The list is made visible and activated before LOAD_FrmLIST reads the mParaForm slots set
        ' above.
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        txtNome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome do Horário"
    End Sub

    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then chkEmpresa.Focus()
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Inclusion, or alteration of the schedule chosen in FrmList, after its checks.
        If Opcao = "CAD_HORA_INC" Or (Opcao = "CAD_HORA_ALT" And Acesso_TabHORA > 0) Then
            Teste_Erro_FrmHora(999)
            ' Each ERRO check exits before Posicao_FrmHora(0), so a failed check or write leaves
            ' the typed schedule on screen for correction.
            If ERRO = "E" Then Exit Sub
            Gravacao_TabHORA()
            If ERRO = "E" Then Exit Sub
            Posicao_FrmHora(0)
            cmdVoltar.Text = "&Tela Principal"
        End If
        ' Deactivation and reactivation of the schedule chosen in FrmList (Acesso_TabHORA).
        If (Opcao = "CAD_HORA_DES" Or Opcao = "CAD_HORA_REA") And Acesso_TabHORA > 0 Then
            Gravacao_TabHora_DESATIVAR_REATIVAR()
            If ERRO = "E" Then Exit Sub
            Posicao_FrmHora(0)
            cmdVoltar.Text = "&Tela Principal"
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' A caption starting with "&Tel" or "Voltar" leaves for the main screen; "&Cancelar" only
        ' closes the schedule being typed.
        If Mid(cmdVoltar.Text, 1, 4) = "&Tel" Or Mid(cmdVoltar.Text, 1, 6) = "Voltar" Then
            Posicao_FrmHora(0)
            FrmHorax.Hide()
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        Else
            Posicao_FrmHora(0)
            cmdVoltar.Text = "&Tela Principal"
        End If
        wwTimer1x = ""
        Timer1x = 0
    End Sub

    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click
        ' Returns to the main screen whatever the cmdVoltar caption is, without the
        ' Posicao_FrmHora(0) call or the hint reset.
        FrmHorax.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
