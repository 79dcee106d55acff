''' <summary>
''' Employee registration hub. Each menu item opens the screen of one part of the registration
''' through its Rotina_Menu_FrmFun2_ routine; those screens write their result back into this
''' form's lists. Gravar checks the whole registration and, on inclusion, writes the employee.
''' </summary>
Public Class FrmFun2

    ''' <summary>
    ''' Each menu handler only forwards to its Rotina_Menu_FrmFun2_ routine, which opens the screen
    ''' for that part; the ContaBanco and Vinculo items call routines whose names differ from the
    ''' item names.
    ''' </summary>
    Private Sub Menu_Cadastro_DadosIniciais_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_DadosIniciais.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_DadosIniciais()
    End Sub

    Private Sub Menu_Cadastro_Documentos_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Documentos.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Documentos()
    End Sub

    Private Sub Menu_Cadastro_Enderecos_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Enderecos.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Enderecos()
    End Sub

    Private Sub Menu_Cadastro_ContaBanco_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_ContaBanco.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Funcionarios_ContaBanco()
    End Sub

    Private Sub Menu_Cadastro_Vinculo_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Vinculo.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Outros_Vinculo()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_FILIAL_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_FILIAL.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_FILIAL()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_CC_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_CC.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_CC()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_LT_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_LT.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_LT()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_Horario_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_Horario.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Horario()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_Sindicato_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_Sindicato.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Sindicato()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_Funcao_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_Funcao.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Funcao()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_Salario_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_Salario.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Salario()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_HorasTrab_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_HorasTrab.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_HorasTrab()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_HorasTrab_Semanal_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_HorasTrab_Semanal.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_HorasTrab_Semanal()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_ContratoExperiencia_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_ContratoExperiencia.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_ContratoExperiencia()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_Periculosidade_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_Periculosidade.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Periculosidade()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_Insalubridade_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_Insalubridade.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Insalubridade()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_RiscoVida_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_RiscoVida.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_RiscoVida()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_AgenteNocivo_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_AgenteNocivo.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_AgenteNocivo()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_ValeT_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_ValeT.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_ValeT()
    End Sub

    Private Sub Menu_Cadastro_Variaveis_eSocial_Categoria_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Variaveis_eSocial_Categoria.Click
        Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_eSocial_Categoria()
    End Sub

    ''' <summary>
    ''' Focus sets the shared hint flag and text, which cmdVoltar clears on leaving.
    ''' </summary>
    Private Sub txtREG_GotFocus(sender As Object, e As EventArgs) Handles txtREG.GotFocus
        txtREG.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Matrícula do Funcionário"
    End Sub

    Private Sub txtREG_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtREG.KeyPress
        ' Only Enter acts; Val turns empty or non-numeric text into 0, so "" or "abc" is refused
        ' with message 2003 and focus stays here, while "12" opens the fixed-data part as its menu
        ' item would.
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' With the registration given, the first part of the registration is the fixed data.
            If Val(RTrim(txtREG.Text)) = 0 Then
                MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
                txtREG.Focus()
            Else
                Rotina_Menu_FrmFun2_Menu_Cadastro_DadosIniciais()
            End If
        End If
    End Sub

    Private Sub txtREG_LostFocus(sender As Object, e As EventArgs) Handles txtREG.LostFocus
        txtREG.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListVariavel2_DoubleClick(sender As Object, e As EventArgs) Handles ListVariavel2.DoubleClick
        ' The fifth line is the salary type; double-clicking it steps to the next type that
        ' parameter 301 allows.
        If ListVariavel2.SelectedIndex = 4 Then EvitaDUP_Tipo_de_Salario_FrmFun2()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' An inclusion is written after the full check of every part; an alteration writes what
        ' its screens may change (the rest is saved part by part through 1-2-4).
        If Opcao = "CAD_FUNCIONARIO_ALT" Then
            ' An alteration saves first; an ERRO of "E" from it leaves the screen open and skips
            ' the intern, foreigner and clean-up steps below.
            Gravacao_Funcionario_Alteracao()
            If ERRO = "E" Then Exit Sub
        End If
        If Opcao = "CAD_FUNCIONARIO_INC" Then
            ' An inclusion must pass the full check before anything is written; if either the
            ' check or the inclusion sets ERRO to "E", the handler returns with the form still
            ' filled, so the user can correct it and the address is not written.
            Teste_Erro_FrmFun2(999)
            If ERRO = "E" Then Exit Sub
            Gravacao_Funcionario_Inclusao()
            If ERRO = "E" Then Exit Sub
            ' The address typed (tabreg 1/61 of the new registration, which the inclusion sets in
            ' Acesso_TabCAD).
            Gravacao_Funcionario_Endereco()
        End If
        ' An intern's internship screen (tabreg 1/212 of Acesso_TabCAD, read by his S-2306).
        If FrmFunDadosFixosx.chk_Estagiario.Checked Then EvitaDUP_TabREG_Grava_Estagiario()
        ' A foreigner's FrmEstrang (nationality other than 10): his tabreg 1/223.
        If Val(Mid(FrmFunDadosFixosx.ListNacionalidade.Text, 1, 2)) > 10 Then EvitaDUP_TabREG_Grava_Estrangeiro()
        ' Clearing and hiding come only after every write above, and Load_Frm200 runs before Show
        ' and Focus so the menu screen is prepared before it appears, the same order cmdVoltar
        ' uses.
        Limpa_FrmFun2()
        FrmFun2x.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub cmdProxima_Click(sender As Object, e As EventArgs) Handles cmdProxima.Click
        ' The next free registration number after the highest one recorded.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro DESC"
        ' Rows are ordered by registro descending, so Rows(0) holds the highest registration; an
        ' empty table gives 1.
        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        If xTabCAD.Rows.Count = 0 Then
            txtREG.Text = "1"
        Else
            ' xRow_CAD is shared and is left pointing at that highest employee, so code reading it
            ' before it is set again sees this row, not the one being registered.
            xRow_CAD = xTabCAD.Rows(0)
            ' Str puts a leading space before a positive number, which Mid(..., 2) drops: a
            ' highest registro of 57 gives Str(58) = " 58" and the field shows "58".
            txtREG.Text = Mid(Str(Val(xRow_CAD("registro")) + 1), 2)
        End If
        ' The number is only placed in the field; nothing opens until Enter is pressed there.
        txtREG.Focus()
    End Sub

    Private Sub cmdOutraMat_Click(sender As Object, e As EventArgs) Handles cmdOutraMat.Click
        ' Another employee for the same operation: back to the employee choice.
        Limpa_FrmFun2()
        FrmFun2x.Hide()
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub cmdHELP_Click(sender As Object, e As EventArgs) Handles cmdHELP.Click
        Dim Prog As New Process
        ' Inclusion opens the inclusion help video; every other Opcao, alteration included, gets
        ' the alteration video.
        If Opcao = "CAD_FUNCIONARIO_INC" Then
            Prog.StartInfo.FileName = "C:\Lannelor\Magic Briefcase\Lannelor\Videos\F10N_VIDEO_MENU_1-2-1 = Funcionário - Inclusão.mp4"
        Else
            Prog.StartInfo.FileName = "C:\Lannelor\Magic Briefcase\Lannelor\Videos\F10N_VIDEO_MENU_1-2-2 = Funcionário - Alteração.mp4"
        End If
        ' Arguments starts empty, so inserting at position 0 makes "-Fullscreen" the only argument
        ' passed.
        Prog.StartInfo.Arguments = Prog.StartInfo.Arguments.Insert(0, "-Fullscreen")
        Try
            ' If the file cannot be started, Start throws and the catch shows the path in a
            ' message instead of letting the error escape the click.
            Prog.Start()
        Catch ex As Exception
            MsgBox("Vídeo de Ajuda NÃO encontrado:" & vbLf & Prog.StartInfo.FileName, MsgBoxStyle.Information, "Lannelor - Ajuda")
        End Try
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' Leaves without saving: the form is cleared and hidden, the menu screen reloaded and
        ' shown, and the hint flag and text set on focus are reset.
        Limpa_FrmFun2()
        FrmFun2x.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
