''' <summary>
''' Drives keyboard data entry for an employee's document fields: PIS, CTPS, RG, voter title,
''' professional license, reservist certificate and CNH. Each text box turns white on focus and
''' Gainsboro on leave, and on focus writes a help code, a prompt and Timer1x = 1 into shared
''' values. Enter moves focus forward through a fixed chain of fields and Escape moves it back one
''' step. Both return buttons hide FrmFunDOCx and, when Opcao starts with CAD_FUNCIONARIO, refresh
''' the document list on FrmFun2x before showing it; one of them first runs an error check that can
''' keep this form open.
''' </summary>
Public Class FrmFunDOC
    Private Sub txtdoc_PIS_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_PIS.GotFocus
        ' A white background marks the field being edited; the matching LostFocus handler restores
        ' Gainsboro, so exactly one text box appears highlighted as focus moves.
        txtdoc_PIS.BackColor = Color.White
        ' The help code for this field is kept in the shared LocalHelp value. Some codes repeat
        ' across fields, for example 009 for HabProf, Reservista, IDOrgao, CNH and CNHdata.
        LocalHelp = "99-02=002"
        ' Every field's GotFocus handler makes the same three assignments: LocalHelp, Timer1x = 1
        ' and the wwTimer1x prompt text.
        Timer1x = 1
        ' The prompt tells the user to enter 0 when the PIS number is not known yet; no handler in
        ' this class checks the value.
        wwTimer1x = "Número do PIS - Informe <0> se não souber agora"
    End Sub

    Private Sub txtdoc_PIS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_PIS.KeyPress
        ' PIS is the first field in the chain, so Escape has no earlier field to return to and
        ' nothing happens. e.Handled is never set, so the key is still passed on to the text box.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Exit Sub
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            ' Enter on PIS moves to the PIS registration date, the second field in the forward
            ' chain.
            txtdoc_PISdata.Focus()
        End If
    End Sub

    Private Sub txtdoc_PIS_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_PIS.LostFocus
        txtdoc_PIS.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_PISdata_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_PISdata.GotFocus
        txtdoc_PISdata.BackColor = Color.White
        LocalHelp = "99-02=003"
        Timer1x = 1
        ' The prompt says a blank date is saved as 01/01/2000; nothing in this class applies that
        ' default.
        wwTimer1x = "Data Cadastramento do PIS.  Se deixar em branco gravarei 01/01/2000"
    End Sub

    Private Sub txtdoc_PISdata_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_PISdata.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape steps back to the PIS number, the reverse of that field's Enter jump.
            txtdoc_PIS.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_CTPSNum.Focus()
        End If
    End Sub

    Private Sub txtdoc_PISdata_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_PISdata.LostFocus
        txtdoc_PISdata.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_CTPSNum_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSNum.GotFocus
        txtdoc_CTPSNum.BackColor = Color.White
        LocalHelp = "99-02=004"
        Timer1x = 1
        wwTimer1x = "Número da CTPS - Informe <0> se não souber agora"
    End Sub

    Private Sub txtdoc_CTPSNum_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_CTPSNum.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_PISdata.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_CTPSSerie.Focus()
        End If
    End Sub

    Private Sub txtdoc_CTPSNum_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSNum.LostFocus
        txtdoc_CTPSNum.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_CTPSSerie_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSSerie.GotFocus
        txtdoc_CTPSSerie.BackColor = Color.White
        LocalHelp = "99-02=005"
        Timer1x = 1
        ' This prompt is shown for the CTPS series field, which sits between CTPS number and CTPS
        ' state in the chain.
        wwTimer1x = "Série da CPF - Informe <0> se não souber agora"
    End Sub

    Private Sub txtdoc_CTPSSerie_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_CTPSSerie.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_CTPSNum.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_CTPSEstado.Focus()
        End If
    End Sub

    Private Sub txtdoc_CTPSSerie_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSSerie.LostFocus
        txtdoc_CTPSSerie.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_CTPSEstado_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSEstado.GotFocus
        txtdoc_CTPSEstado.BackColor = Color.White
        LocalHelp = "99-02=006"
        Timer1x = 1
        wwTimer1x = "Estado Emissor da CTPS"
    End Sub

    Private Sub txtdoc_CTPSEstado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_CTPSEstado.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_CTPSSerie.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_CTPSData.Focus()
        End If
    End Sub

    Private Sub txtdoc_CTPSEstado_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSEstado.LostFocus
        txtdoc_CTPSEstado.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_CTPSData_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSData.GotFocus
        txtdoc_CTPSData.BackColor = Color.White
        LocalHelp = "99-02=007"
        Timer1x = 1
        wwTimer1x = "Data da Emissão da CTPS.   Se deixar em branco gravarei 01/01/2000"
    End Sub

    Private Sub txtdoc_CTPSData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_CTPSData.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_CTPSEstado.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            ' After the CTPS date the chain goes to the three RG fields, not to the voter title.
            ' The full order is PIS, PIS date, CTPS number, series, state and date, RG number,
            ' agency and date, voter title, professional license, reservist, CNH, CNH date.
            txtdoc_IDNum.Focus()
        End If
    End Sub

    Private Sub txtdoc_CTPSData_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_CTPSData.LostFocus
        txtdoc_CTPSData.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_Eleitor_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_Eleitor.GotFocus
        txtdoc_Eleitor.BackColor = Color.White
        LocalHelp = "99-02=008"
        Timer1x = 1
        ' The prompt gives a segmented format for the voter title number; the text box value is
        ' not checked against it here.
        wwTimer1x = "Número do Título de Eleitor - Informe <0> se não souber agora. Formato: zzzz-ssss-nnnnnnnnnnnn"
    End Sub

    Private Sub txtdoc_Eleitor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_Eleitor.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape returns to the RG issue date, because IDData's Enter handler leads to this
            ' field.
            txtdoc_IDData.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_HabProf.Focus()
        End If
    End Sub

    Private Sub txtdoc_Eleitor_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_Eleitor.LostFocus
        txtdoc_Eleitor.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_HabProf_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_HabProf.GotFocus
        txtdoc_HabProf.BackColor = Color.White
        LocalHelp = "99-02=009"
        Timer1x = 1
        wwTimer1x = "Número da Habilitação Profissional - Informe <0> se não souber agora"
    End Sub

    Private Sub txtdoc_Reservista_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_Reservista.GotFocus
        txtdoc_Reservista.BackColor = Color.White
        ' Reservista uses the same help code as the professional license field.
        LocalHelp = "99-02=009"
        Timer1x = 1
        wwTimer1x = "Número da Certidão de Reservista"
    End Sub


    Private Sub txtdoc_Reservista_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_Reservista.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_HabProf.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_CNH.Focus()
        End If
    End Sub

    Private Sub txtdoc_Reservista_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_Reservista.LostFocus
        txtdoc_Reservista.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Although this handler is placed after the Reservista handlers, HabProf sits between Eleitor
    ''' and Reservista in the chain: Escape goes back to Eleitor and Enter goes on to Reservista.
    ''' </summary>
    Private Sub txtdoc_HabProf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_HabProf.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_Eleitor.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_Reservista.Focus()
        End If
    End Sub

    Private Sub txtdoc_HabProf_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_HabProf.LostFocus
        txtdoc_HabProf.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_IDNum_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_IDNum.GotFocus
        txtdoc_IDNum.BackColor = Color.White
        ' The RG number uses help code 008, the same code as the voter title field.
        LocalHelp = "99-02=008"
        Timer1x = 1
        wwTimer1x = "Número da RG (Identidade)"
    End Sub

    Private Sub txtdoc_IDNum_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_IDNum.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_CTPSData.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_IDOrgao.Focus()
        End If
    End Sub

    Private Sub txtdoc_IDNum_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_IDNum.LostFocus
        txtdoc_IDNum.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_IDOrgao_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_IDOrgao.GotFocus
        txtdoc_IDOrgao.BackColor = Color.White
        LocalHelp = "99-02=009"
        Timer1x = 1
        wwTimer1x = "Orgão Emissor da RG (Identidade)"
    End Sub

    Private Sub txtdoc_IDOrgao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_IDOrgao.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_IDNum.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_IDData.Focus()
        End If
    End Sub

    Private Sub txtdoc_IDOrgao_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_IDOrgao.LostFocus
        txtdoc_IDOrgao.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_IDData_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_IDData.GotFocus
        txtdoc_IDData.BackColor = Color.White
        LocalHelp = "99-02=010"
        Timer1x = 1
        wwTimer1x = "Data da Emissão da RG (Identidade).    Se deixar em branco gravarei 01/01/2000"
    End Sub

    Private Sub txtdoc_IDData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_IDData.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_IDOrgao.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            ' Enter on the RG date leaves the identity group and continues to the voter title.
            txtdoc_Eleitor.Focus()
        End If
    End Sub

    Private Sub txtdoc_IDData_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_IDData.LostFocus
        txtdoc_IDData.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_comTeste_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' FrmFunDOCx is hidden on every path; when the Opcao test fails, no other form is shown.
        FrmFunDOCx.Hide()
        ' Only the first 15 characters are compared, so both CAD_FUNCIONARIO_INC and
        ' CAD_FUNCIONARIO_ALT match, while any other prefix just hides the form.
        If Mid$(Opcao, 1, 15) = "CAD_FUNCIONARIO" Then
            ' The document list on FrmFun2x is refilled before that form is shown, so it reflects
            ' what was typed here.
            SR_Preenche.Preenche_FrmFun2_ListDoc_Digitado()
            FrmFun2x.Show()
            FrmFun2x.Focus()
        End If
    End Sub

    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click
        ' The check result comes back through the shared ERRO value, not as a return value; 999 is
        ' passed through as given.
        TestErro.Teste_Erro_FrmFunDOC(999)
        ' The check runs before Hide, so when ERRO is "E" this form stays visible for the user to
        ' correct the entry.
        If ERRO = "E" Then Exit Sub
        FrmFunDOCx.Hide()
        If Mid$(Opcao, 1, 15) = "CAD_FUNCIONARIO" Then
            SR_Preenche.Preenche_FrmFun2_ListDoc_Digitado()
            FrmFun2x.Show()
            FrmFun2x.Focus()
        End If
    End Sub

    Private Sub cmdVoltar_GotFocus(sender As Object, e As EventArgs) Handles cmdVoltar.GotFocus
        cmdVoltar.BackColor = Color.White
    End Sub

    Private Sub cmdVoltar_LostFocus(sender As Object, e As EventArgs) Handles cmdVoltar.LostFocus
        cmdVoltar.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdVoltarcomTeste_GotFocus(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.GotFocus
        cmdVoltarcomTeste.BackColor = Color.White
    End Sub

    Private Sub cmdHELP_Click(sender As Object, e As EventArgs) Handles cmdHELP.Click
        Dim Prog As New Process
        ' Unlike the return buttons, this uses an exact match, so only the inclusion and
        ' alteration modes have a video. Every other Opcao value exits without starting a process.
        If Opcao = "CAD_FUNCIONARIO_INC" Then
            Prog.StartInfo.FileName = "C:\Lannelor\Magic Briefcase\Lannelor\Videos\F10N_VIDEO_MENU_1-2-1 = Funcionário - Inclusão.mp4"
        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
            Prog.StartInfo.FileName = "C:\Lannelor\Magic Briefcase\Lannelor\Videos\F10N_VIDEO_MENU_1-2-2 = Funcionário - Alteração.mp4"
        Else
            Exit Sub
        End If
        ' StartInfo.Arguments starts empty on a new Process, so inserting at position 0 gives the
        ' argument string "-Fullscreen".
        Prog.StartInfo.Arguments = Prog.StartInfo.Arguments.Insert(0, "-Fullscreen")
        ' The process is started from the video file's path set above.
        Prog.Start()
    End Sub

    Private Sub txtdoc_CNH_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_CNH.GotFocus
        txtdoc_CNH.BackColor = Color.White
        LocalHelp = "99-02=009"
        Timer1x = 1
        wwTimer1x = "Número da CNH - Carteira Nacional de Habilitação (Motorista)"
    End Sub

    ''' <summary>
    ''' Enter goes from the CNH number to its validity date; Escape goes back to Reservista.
    ''' </summary>
    Private Sub txtdoc_CNH_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_CNH.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_Reservista.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtdoc_CNHdata.Focus()
        End If
    End Sub

    Private Sub txtdoc_CNH_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_CNH.LostFocus
        txtdoc_CNH.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtdoc_CNHdata_GotFocus(sender As Object, e As EventArgs) Handles txtdoc_CNHdata.GotFocus
        txtdoc_CNHdata.BackColor = Color.White
        LocalHelp = "99-02=009"
        Timer1x = 1
        wwTimer1x = "Data Validade da CNH (Motorista)"
    End Sub

    Private Sub txtdoc_CNHdata_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdoc_CNHdata.KeyPress
        ' CNH date is the end of the chain, so only Escape is handled, returning to the CNH
        ' number. Enter leaves focus where it is.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtdoc_CNH.Focus()
        End If
    End Sub

    Private Sub txtdoc_CNHdata_LostFocus(sender As Object, e As EventArgs) Handles txtdoc_CNHdata.LostFocus
        txtdoc_CNHdata.BackColor = Color.Gainsboro
    End Sub
End Class
