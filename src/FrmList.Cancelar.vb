' Closes or refreshes the FrmList selection list. The cancel button resets the counters and flags
' of the context named in mParaForm(20), clears and hides the list, and steps the Opcao1 stack
' back through ELop for contexts that pushed an entry. It then returns focus to Frm200x, or hides
' FrmTABTABx panels, depending on Opcao. In ListList, Escape hides the form and Enter sets
' Resposta. The CLA checkbox refills ListSele for the VERBAS and ESOCIAL contexts. A helper opens
' a path in Internet Explorer through COM.
Partial Public Class FrmList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in order and can each lower ELop, so later tests read the entry left by
    ''' earlier ones. For example, the CIM branch sets ELop to 0, so every later Opcao1(ELop) test
    ''' reads element 0.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click

        Timer1x = 0

        If mParaForm(20) = "CC" Then ELselCC = 0
        If mParaForm(20) = "VINCULOS" Then ELselVINC = 0
        If mParaForm(20) = "FAIXASAL" Then ELselFAIXASAL = 0

        If mParaForm(20) = "CIM" Then
            ELselCIM = 0
            Acesso_tabCIM = 0
            ELop = 0
        End If

        If mParaForm(20) = "MOV_FIXO" Then
            ELselFix = 0
            Acesso_TabFix = 0
        End If

        ' Emptying ListSele here means the list starts empty the next time it is shown.
        ListSele.Items.Clear()

        FrmListx.Hide()

        ' Resposta 10502 marks a cancel only in the LISTSELE context; Enter in ListList sets 10501
        ' instead.
        If mParaForm(41) = "LISTSELE" Then Resposta = 10502

        If mParaForm(20) = "CIDADES" And (Opcao1(ELop) = "CAD_VALET" Or Opcao1(ELop) = "CAD_LT") Then

            If Opcao1(ELop) = "CAD_VALET" Then FrmTABTABx.lblExtra.Text = "Vale Transp NÃO vinculado a nenhuma cidade"
            If Opcao1(ELop) = "CAD_LT" Then FrmTABTABx.lblExtra.Text = "Local Trab NÃO vinculado a nenhuma cidade"

            ' Pops the CAD_VALET or CAD_LT entry, so the following checks test the entry beneath
            ' it.
            ELop -= 1
        End If

        ' The holiday's city list (1-7-8) steps back as its Enter does, so the next list of the
        ' holiday screen is not taken as a city and lists the holidays.
        If Opcao1(ELop) = "CIDADE_PARA_FERIADO" Then
            Opcao1(ELop) = ""
            ELop -= 1
            TabTab = 6
        End If

        ' The bank list of FrmBanco and the voucher list of FrmFunVT step back as their OK does, so
        ' the next bank list is taken for the account the screen was opened for, and FrmFunVT's
        ' Voltar finds what opened it.
        If Opcao1(ELop) = "FRMBANCO_BANCO" Or Opcao1(ELop) = "FRMFUNVT_VALE" Then ELop -= 1

        If Opcao = "TABTAB_ALT" Then FrmTABTABx.gb2.Visible = False

        Frm001x.Visible = False

        ' Only the first matching branch of this ElseIf chain runs, even though the first four
        ' branches do the same thing.
        If Opcao = "MOV_FIXO_EXCLUSAO" Or Opcao = "MOV_FIXO_INTERROMPER" Or Opcao = "AJUDA_TEXTO" Or Opcao = "VIDEOS" Or
           Opcao = "EVENTUAIS_ESOCIAL_PROCESSOS_FINALIZAR" Or Opcao = "GERADOR_RELATORIOS" Or Opcao = "GERADOR_ARQUIVOS" Or
           Opcao = "EVENTUAIS_ESTABILIDADE_FINALIZAR" Or
           Opcao = "EVENTUAIS_ESTABILIDADE_EXCLUIR" Or
           Mid(Opcao, 1, 19) = "CAD_CONTAS_CONTABIL" Or
           Opcao = "DESFAZER_SALARIO" Or Opcao = "TREINA_TREINA" Then

            Load_Frm200()
            Frm200x.Focus()

        ElseIf Mid(Opcao, 1, 39) = "EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA" Then

            Load_Frm200()
            Frm200x.Focus()

        ElseIf Opcao = "EVENTUAIS_ESOCIAL_ASO_EXCLUIR" Or
               ((Opcao = "FOLHA_TEMPO" Or Opcao = "FOLHA_ATIVA") And mParaForm(20) = "FOLHAS") Then

            Load_Frm200()
            Frm200x.Focus()

        ElseIf Mid(Opcao, 1, 14) = "EVENTOS_AFASTA" Then

            Load_Frm200()
            Frm200x.Focus()

        ElseIf Mid(Opcao1(ELop), 1, 11) = "PLANO_VERBA" Or
               Mid(Opcao1(ELop), 1, 13) = "PLANO_VALORES" Then

            ELop -= 1

            FrmTABTABx.gb1.Visible = False
            FrmTABTABx.gbForm.Visible = False

        ElseIf mParaForm(20) = "FrmES2500_DIRETOR_MOTIVO" Then
            FrmES2500X.lblDiretor_MotivoDesligamento.Text = "Clique Para Informar o Motivo"
        End If

        ' Runs after every branch, so Frm001x always ends up hidden and at the back.
        Frm001x.SendToBack()

    End Sub

    Private Sub ListList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListList.KeyPress

        ' Escape only hides the form; unlike cmdCancelar, it leaves ListSele and the counters
        ' untouched.
        If e.KeyChar = Chr(27) Then
            FrmListx.Hide()
        ElseIf e.KeyChar = Chr(13) Then
            Resposta = 10501
        End If

    End Sub

    Private Sub chkCLA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCLA.CheckedChanged

        If Mid(mParaForm(20), 1, 6) = "VERBAS" Then

            ' The list is rebuilt from entries 1 to ELww of mWW. BeginUpdate and EndUpdate stop
            ' redrawing during the bulk add, and index -1 leaves nothing selected.
            Call Preenche_ListVERBAS(ww1s)

            FrmListx.ListSele.Items.Clear()

            FrmListx.ListSele.BeginUpdate()

            For z1 = 1 To ELww
                FrmListx.ListSele.Items.Add(mWW(z1))
            Next

            FrmListx.ListSele.EndUpdate()

            FrmListx.ListSele.SelectedIndex = -1
        End If

        If Mid(mParaForm(20), 1, 7) = "ESOCIAL" Then

            If TabEsocial = 3 Then

                ' This runs only for table 3. p1 gets 195404 when the box is checked and 0 when it
                ' is not, before the fill for that same table.
                If chkCLA.Checked = True Then
                    p1 = 195404
                Else
                    p1 = 0
                End If

                Call Preenche_Matriz_eSocial(3)

                FrmListx.ListSele.Items.Clear()

                For z = 1 To ELeSocial(TabEsocial)
                    FrmListx.ListSele.Items.Add(mEsocial(TabEsocial, z))
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' ie is late bound, so navigate2 and Visible are resolved at run time. CreateObject raises an
    ''' error if the InternetExplorer.Application class cannot be created.
    ''' </summary>
    Sub chamar_explorer(ByVal arquivo As String)

        Dim ie As Object

        'Cria uma instância do Internet Explorer
        ie = CreateObject("InternetExplorer.Application")

        ie.navigate2(arquivo)

        'Torna o Internet Explorer visível
        ie.Visible = True

    End Sub

End Class
