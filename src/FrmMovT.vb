''' <summary>
''' Collects the parameters for a transfer of movement records and then saves it. Each picker button
''' adds one to ELop and stores an operation tag in Opcao1(ELop) before opening a shared picker
''' form: FrmVerba0x, FrmListx, or the text form set up by Configura_FrmTexto. The list and text
''' forms are set up through the shared mParaForm array, so its entries must be filled before
''' LOAD_FrmLIST or Configura_FrmTexto runs. Saving reads the checked option from ListMovT and can
''' first run an exclusion for the destination verba. It then hands off to
''' Gravacao_TabMOV_Transferencia and returns to Frm200.
''' </summary>
Public Class FrmMovT


    Private Sub cmdVerbaOrigem_Click(sender As Object, e As EventArgs) Handles cmdVerbaOrigem.Click

        ' The origin depends on chkTotal: unchecked picks a single verba, while checked opens the
        ' TOTAIS list instead.
        If chkTotal.Checked = False Then
            ELop = ELop + 1
            Opcao1(ELop) = "MOV_TRA_VERBA_ORIGEM"
            FrmVerba0x.TxtVerba.Text = ""
            FrmVerba0x.Show()
            FrmVerba0x.TxtVerba.Focus()

        Else
            mParaForm(80) = "0"
            mParaForm(20) = "TOTAIS"
            mParaForm(11) = "Lannelor - Gerador de Relatórios"
            mParaForm(12) = "Colunas para Gerador de Relatório"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "*"
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
            ' The list is loaded once with the TOTAIS settings, again after w1s is set to
            ' "999999", and a third time after the TRANSF_NOVOSTOTAIS tag is added, so ELop goes
            ' up by one in this branch.
            w1s = "999999"
            LOAD_FrmLIST()

            ELop = ELop + 1
            Opcao1(ELop) = "TRANSF_NOVOSTOTAIS"
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()

        End If
    End Sub

    Private Sub cmdVerbaDestino_Click(sender As Object, e As EventArgs) Handles cmdVerbaDestino.Click
        ' The destination verba label is later read by cmdGravar_Click, which parses its first
        ' four characters.
        ELop = ELop + 1
        Opcao1(ELop) = "MOV_TRA_VERBA_DESTINO"
        FrmVerba0x.TxtVerba.Text = ""
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    Private Sub cmdFolha_Click(sender As Object, e As EventArgs) Handles cmdFolha.Click

        ELop = ELop + 1
        Opcao1(ELop) = "MOV_TRA_FOLHA_ORIGEM"
        '====================================================
        mParaForm(20) = "FOLHAS"
        mParaForm(1) = "80"
        mParaForm(2) = "800"
        mParaForm(3) = "50"
        mParaForm(4) = "500"
        mParaForm(11) = "Lannelor - Escolher FOLHA ORIGEM do MOVIMENTO"
        mParaForm(12) = "Folhas Registradas"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"         'Todos=1
        mParaForm(83) = "0"         'Ativos=0
        mParaForm(301) = "NAO"
        mParaForm(302) = ""
        mParaForm(303) = ""
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
        '=====================================================
    End Sub

    Private Sub cmdFator_Click(sender As Object, e As EventArgs) Handles cmdFator.Click

        ELop = ELop + 1
        Opcao1(ELop) = "MOV_TRA_FATOR"

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Fator de Conversão"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        Configura_FrmTexto(0)

    End Sub

    Private Sub cmdLote_Click(sender As Object, e As EventArgs) Handles cmdLote.Click

        ELop = ELop + 1
        Opcao1(ELop) = "MOV_TRA_LOTE"

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Numero do Lote no MOV"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        ' The lot number is limited to 5 characters before the text form is set up.
        FrmTextox.txtTexto.MaxLength = 5
        Configura_FrmTexto(0)

    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click

        Dim Opcao As Integer
        Dim Verba1 As Integer
        Dim LinhaOut As Integer
        Dim Contador_Registos2 As Integer

        Teste_Erro_FrmMovT(999)

        ' Only the first checked item counts, and Opcao is its position plus one. If nothing is
        ' checked, Opcao stays 0 and no exclusion is offered.
        For LinhaOut = 0 To FrmMovTx.ListMovT.Items.Count - 1
            If FrmMovTx.ListMovT.GetItemCheckState(LinhaOut) = CheckState.Checked Then
                Opcao = LinhaOut + 1
                Exit For
            End If
        Next LinhaOut
        If Opcao = 2 Then
            Resposta = MsgBox("Vamos procurar e EXCLUIR movimentos desta verba - CONFIRMA?",
                    MsgBoxStyle.Critical + MsgBoxStyle.YesNo,
                    "Mensagem 10xxx - Procedimento 2 - Excluir antes")
            If Resposta = vbYes Then
                Contador_Registos2 = Contador_Registos2 + 1
                ' Val on the first four characters turns a label such as "0123 - Salário" into
                ' 123.
                Verba1 = Val(Mid(lblVerbaDestino.Text, 1, 4))
                Gravacao_TabMOV_Exclusao(0, Verba1, 0)
            Else
                ERRO = "E"
            End If
        End If

        ' The save stops when ERRO holds "E", for example after the exclusion prompt is declined.
        If ERRO = "E" Then
            Exit Sub
        End If

        ' Contador_Registos2 is 1 only when an exclusion was confirmed and 0 otherwise. It travels
        ' with the option through ww1 into the transfer routine.
        ww1(98) = Opcao
        ww1(99) = Contador_Registos2

        Gravacao_TabMOV_Transferencia()

        FrmMovTx.Hide()
        Load_Frm200()

    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' Leaving clears this form's fields, so nothing chosen here carries over to the next
        ' visit.
        Limpa_FrmMovT()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()

    End Sub

    Private Sub chkTotal_CheckedChanged(sender As Object, e As EventArgs) Handles chkTotal.CheckedChanged

        If chkTotal.Checked = False Then
            lblVerbaOrigem.Text = ""
            cmdVerbaOrigem.Text = "&Verba de Origem"

        Else
            cmdVerbaOrigem.Text = "&Total de Origem"
            ' In total mode the origin is fixed to this label rather than chosen from the verba
            ' picker.
            lblVerbaOrigem.Text = "01 - Valor Líquido"


        End If


    End Sub
End Class
