''' <summary>
''' Escolha de uma verba pelo código. Quem abre a janela deixa em Opcao ou em Opcao1(ELop) o
''' que fazer com a verba escolhida; a verba lida fica em xRow_Verba (Leitura_TABVERBA_1VERBA).
''' </summary>
Public Class FrmVerba0

    ''' <summary>
    ''' Turning the field white and setting Timer1x = 1 with the text in wwTimer1x shows a help line
    ''' for the code while the field has focus; cmdVoltar_Click clears both again.
    ''' </summary>
    Private Sub TxtVerba_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtVerba.GotFocus
        TxtVerba.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Código da Verba (de 1 a 9999)  -  ESC Volta"
    End Sub

    Private Sub TxtVerba_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtVerba.LostFocus
        TxtVerba.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' ESC and Enter are marked Handled so the key is not typed into the field; ESC leaves the
    ''' choice exactly as the Voltar button does.
    ''' </summary>
    Private Sub TxtVerba_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtVerba.KeyPress
        'ESC
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Call cmdVoltar_Click(sender, e)
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------
        '     TECLA ENTER
        '------------------------------------------------------------------------------------------
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Call Verba_Escolhida()
        End If
    End Sub

    ''' <summary>
    ''' Reads the typed code, checks it, and sends the verba to whichever screen asked for it. The
    ''' pending step in Opcao1(ELop) is tested before Opcao, so a transfer, Gerador or rescission
    ''' step wins over the screen's Opcao. Every exit goes through Final_Verba_Escolhida so the
    ''' LocalPro entry pushed here is popped.
    ''' </summary>
    Private Sub Verba_Escolhida()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmVerba0.Verba_Escolhida"

        Dim wVerba As Integer
        Dim wTexto As String

        ' Texto_Numero leaves the digits in CampoNumero; text without a number gives 0 and is
        ' refused by the range check below.
        Texto_Numero(TxtVerba.Text)
        wVerba = Val(CampoNumero)
        If wVerba < 1 Or wVerba > 9999 Then
            MSGBOX_ROTINA("2200", "Código da Verba")
            TxtVerba.Focus()
            GoTo Final_Verba_Escolhida
        End If

        ' Verbas informativas (que só informam, sem entrar no pagamento) são as de código acima de 9900
        If Opcao = "CAD_VERBA_INFO" And wVerba <= 9900 Then
            MSGBOX_ROTINA("2200", "Código da Verba Informativa (de 9901 a 9999)")
            TxtVerba.Focus()
            GoTo Final_Verba_Escolhida
        End If

        ' After this read, ERRO = "E" means the code was not found, and xRow_Verba holds the verba
        ' only when it was found; CampoZero holds the code that ZeroAntes builds from the number,
        ' used in every label below.
        Leitura_TABVERBA_1VERBA(wVerba)
        ZeroAntes(wVerba, 4)

        ' Só o Cadastramento aceita um código ainda não gravado (verba nova)
        If ERRO = "E" Then
            ' Only registration accepts an unsaved code: the FrmVerba fields are cleared and the
            ' number shown, so Gravar creates the verba. Every other option refuses it and keeps
            ' focus here.
            If Opcao = "CAD_VERBA" Or Opcao = "CAD_VERBA_INFO" Then
                lblNome.Text = CampoZero & " - VERBA NOVA"
                Limpa_FrmVerba()
                FrmVerbax.lblVerba_Numero2.Text = CampoZero
                EvitaDUP_Verba_Menor_1000(wVerba >= 1000)
                Me.Hide()
                FrmVerbax.Show()
                FrmVerbax.txtVerba_NomeC.Focus()
            Else
                MsgBox("Verba " & CampoZero & " NÃO Cadastrada", MsgBoxStyle.Information, "Lannelor:  Escolha da Verba")
                TxtVerba.Focus()
            End If
            GoTo Final_Verba_Escolhida
        End If

        wTexto = CampoZero & " - " & RTrim(xRow_Verba.Item("nomer"))
        lblNome.Text = wTexto

        ' Each branch that answers an Opcao1 step pops ELop before returning to the screen that
        ' pushed it.
        If Opcao1(ELop) = "MOV_TRA_VERBA_ORIGEM" Or Opcao1(ELop) = "MOV_TRA_VERBA_DESTINO" Then
            If Opcao1(ELop) = "MOV_TRA_VERBA_ORIGEM" Then
                FrmMovTx.lblVerbaOrigem.Text = wTexto
            Else
                FrmMovTx.lblVerbaDestino.Text = wTexto
            End If
            ELop = ELop - 1
            Me.Hide()
            FrmMovTx.Show()
            FrmMovTx.Focus()

        ElseIf Opcao1(ELop) = "GERAR_VERBAS" Or Opcao1(ELop) = "GERAR_VERBAS_QTD" Then
            ' Cada verba escolhida vira uma coluna do Gerador; a largura vai em ListEspaco
            If Opcao1(ELop) = "GERAR_VERBAS" Then
                FrmGeraRx.ListCampos.Items.Add("Verba Valor: " & wTexto)
                FrmGeraRx.ListEspaco.Items.Add("015")
            Else
                FrmGeraRx.ListCampos.Items.Add("Verba Qtd  : " & wTexto)
                FrmGeraRx.ListEspaco.Items.Add("010")
            End If
            ' Each column adds its width to the running total, for example a total of 30 plus a
            ' value column of 15 gives 45; Val reads back the leading space that Str puts in.
            FrmGeraRx.lblTotalEspaco2.Text = Str(Val(FrmGeraRx.lblTotalEspaco2.Text) + IIf(Opcao1(ELop) = "GERAR_VERBAS", 15, 10))
            ELop = ELop - 1
            Me.Hide()
            FrmGeraRx.Show()
            FrmGeraRx.Focus()

        ElseIf Opcao1(ELop) = "MOV_DISSIDIO_DIF = VERBA DESTINO" Then
            ELop = ELop - 1
            Frm400x.lbl405b.Text = wTexto
            Me.Hide()
            Frm400x.Focus()

        ElseIf Opcao1(ELop) = "RESCISAO" Then
            ' O valor da verba é pedido no FrmTexto, que lança a verba na rescisão (Opcao1 = RESCISAO)
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "VALOR"
            mParaForm(11) = "Verba " & wTexto
            If xRow_Verba.Item("unidade") = "V" Then
                mParaForm(101) = "Valor da Verba"
            ElseIf xRow_Verba.Item("unidade") = "H" Then
                mParaForm(101) = "Quantidade de Horas"
            Else
                mParaForm(101) = "Quantidade de Dias"
            End If
            mParaForm(103) = 12
            Configura_FrmTexto(0)

        ElseIf Opcao = "MOV_FIXO_INCLUSAO" Or Opcao = "MOV_FIXO_EXCLUSAO" Then
            FrmMFixox.lblVerba.Text = wTexto
            ' Only exclusion fills FrmMFixo from existing data; inclusion starts from the end
            ' date.
            If Opcao = "MOV_FIXO_EXCLUSAO" Then Call Preenche_FrmMFIXO_Inicial()
            Me.Hide()
            FrmMFixox.Show()
            FrmMFixox.txtDataFinal.Focus()

        ElseIf Mid(Opcao, 1, 8) = "MOV_FIXO" Then
            Frm400x.lbl405b.Text = wTexto
            Me.Hide()
            Frm400x.Focus()

        ElseIf Opcao = "CAD_INC_CONTABIL2" Then
            ' A verba entra na lista de verbas do FrmContabil2 que pediu a escolha
            Dim wContabil2 As FrmContabil2 = FrmContabil2_Aberto()
            If wContabil2 IsNot Nothing Then
                wContabil2.ListVerbas.Items.Add(wTexto)
                Me.Hide()
                wContabil2.Focus()
            End If

        ElseIf Mid(Opcao, 1, 7) = "MOV_INC" Then
            FrmMovIx.lblMov_Verba2.Text = wTexto
            FrmMovIx.Enabled = True
            Me.Hide()
            FrmMovIx.Show()
            ' Focus goes to the value field for a verba in value (V) and to the quantity field for
            ' any other unit.
            If xRow_Verba.Item("unidade") = "V" Then
                FrmMovIx.txtMOV_VALOR.Focus()
            Else
                FrmMovIx.txtMOV_QTD.Focus()
            End If

        ElseIf Opcao = "CAD_VERBA" Or Opcao = "CAD_VERBA_INFO" Or Opcao = "VERBA_DESATIVAR" Or Opcao = "VERBA_REATIVAR" Then
            ' Deactivation needs a verba not yet at situacao 'D', and reactivation needs one at
            ' 'D'; otherwise the choice stays here.
            If Opcao = "VERBA_DESATIVAR" And xRow_Verba.Item("situacao") = "D" Then
                MsgBox("Verba " & wTexto & " já está DESATIVADA", MsgBoxStyle.Information, "Lannelor:  Escolha da Verba")
                TxtVerba.Focus()
                GoTo Final_Verba_Escolhida
            End If
            If Opcao = "VERBA_REATIVAR" And xRow_Verba.Item("situacao") <> "D" Then
                MsgBox("Verba " & wTexto & " NÃO está DESATIVADA", MsgBoxStyle.Information, "Lannelor:  Escolha da Verba")
                TxtVerba.Focus()
                GoTo Final_Verba_Escolhida
            End If
            FrmVerbax.lblVerba_Numero2.Text = CampoZero
            Preenche_FrmVerba()
            If Opcao = "CAD_VERBA" Or Opcao = "CAD_VERBA_INFO" Then EvitaDUP_Verba_Menor_1000(wVerba >= 1000)
            ' The Desativa button is shown only for deactivation or reactivation; registration
            ' saves through Gravar instead.
            FrmVerbax.cmdDesativa.Visible = (Opcao = "VERBA_DESATIVAR" Or Opcao = "VERBA_REATIVAR")
            Me.Hide()
            FrmVerbax.Show()
            FrmVerbax.Focus()
        End If

' The pop is kept at zero or above so that an unbalanced exit cannot index LocalPro below zero.
Final_Verba_Escolhida:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Próxima verba livre: a primeira gravada com nome começando por LIVRE.
    ''' </summary>
    Private Sub cmdLivre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLivre.Click
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmVerba0.cmdLivre_Click"

        ' The lowest code whose nomec starts with LIVRE is proposed; it is only written into the
        ' field, and the user still presses Enter to choose it.
        SQLTEXTO = "SELECT * FROM tabverba WHERE nomec LIKE 'LIVRE%' ORDER BY codigo"
        ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
        If xTabVerba.Rows.Count > 0 Then
            xRow_Verba = xTabVerba.Rows(0)
            ZeroAntes(xRow_Verba.Item("codigo"), 4)
            TxtVerba.Text = CampoZero
            lblNome.Text = CampoZero & " - " & RTrim(xRow_Verba.Item("nomec"))
        Else
            MsgBox("Nenhuma Verba LIVRE na Tabela de Verbas", MsgBoxStyle.Information, "Lannelor:  Escolha da Verba")
        End If
        TxtVerba.Focus()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Returns the first open FrmContabil2 found in Application.OpenForms, or Nothing when none is
    ''' open.
    ''' </summary>
    Private Function FrmContabil2_Aberto() As FrmContabil2
        For Each wForm As Form In Application.OpenForms
            If TypeOf wForm Is FrmContabil2 Then Return CType(wForm, FrmContabil2)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The choice is undone by clearing the field and the name, hiding the screen, and stopping the
    ''' help line before going back.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        TxtVerba.Text = ""
        lblNome.Text = ""
        Me.Hide()
        wwTimer1x = ""
        Timer1x = 0

        ' Desfaz o passo empilhado por quem abriu a escolha
        If Opcao1(ELop) = "MOV_TRA_VERBA_ORIGEM" Or Opcao1(ELop) = "MOV_TRA_VERBA_DESTINO" Then
            ELop = ELop - 1
            FrmMovTx.Focus()
        ElseIf Opcao1(ELop) = "GERAR_VERBAS" Or Opcao1(ELop) = "GERAR_VERBAS_QTD" Then
            ELop = ELop - 1
            FrmGeraRx.Focus()
        ElseIf Opcao1(ELop) = "MOV_DISSIDIO_DIF = VERBA DESTINO" Then
            ELop = ELop - 1
            Frm400x.Focus()
        ElseIf Opcao1(ELop) = "RESCISAO" Then
            ELop = ELop - 1
            FrmRescisaox.Focus()
        ElseIf Opcao = "MOV_FIXO_INCLUSAO" Or Opcao = "MOV_FIXO_EXCLUSAO" Then
            FrmMFixox.Focus()
        ElseIf Mid(Opcao, 1, 8) = "MOV_FIXO" Then
            Frm400x.Focus()
        ElseIf Opcao = "CAD_INC_CONTABIL2" Then
            If FrmContabil2_Aberto() IsNot Nothing Then FrmContabil2_Aberto().Focus()
        ElseIf Mid(Opcao, 1, 7) = "MOV_INC" Then
            FrmMovIx.Enabled = True
            FrmMovIx.Show()
            FrmMovIx.Focus()
        Else
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If
    End Sub

End Class
