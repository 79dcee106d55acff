''' <summary>
''' Edits a company's eSocial settings as a child window of FrmEmpx, talking to other forms only
''' through their default instances and shared module variables. Checkbox and label clicks either
''' switch an explanatory label between a yes text and a no text, or open FrmListx as a selection
''' list. Each list opener fills slots of the shared mParaForm array, advances ELop, stores a tag in
''' Opcao1, sets w1s and calls LOAD_FrmLIST before showing FrmListx. Text boxes turn white on focus,
''' post a hint in wwTimer1x with Timer1x set to 1, and go back to Gainsboro on leaving. The return
''' buttons hide this form, refill FrmEmpx's eSocial list and re-enable FrmEmpx with its eSocial,
''' inclusion and save controls visible.
''' </summary>
Public Class FrmEmpESocial

    ''' <summary>
    ''' Hides this form's default instance and returns to FrmEmpx with its initial-data group shown;
    ''' FrmEmpx is enabled before Show so that the final Focus can reach it.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs)
        FrmEmpESocialx.Hide()
        FrmEmpx.Enabled = True
        FrmEmpx.Show()
        FrmEmpx.GB_DadosIniciais.Visible = True
        FrmEmpx.gbInclusao.Visible = True
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Focus()
    End Sub

    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs)
        ' ERRO is cleared first so that only a mark set by the check below can stop the return.
        ERRO = ""
        TestErro.Teste_Erro_FrmEmpESocial(999)
        If ERRO = "E" Then Exit Sub
        FrmEmpDadosIniciaisx.Hide()
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Enabled = True
        FrmEmpx.Show()
        FrmEmpx.GB_DadosIniciais.Visible = True
        FrmEmpx.gbInclusao.Visible = True
        FrmEmpx.Focus()
    End Sub

    ''' <summary>
    ''' Only the checked state acts: it opens FrmEmpESocial2x and disables this form so input goes
    ''' to the second window. Clearing the box leaves both forms as they are.
    ''' </summary>
    Private Sub chkEmpresaIsenta_CheckedChanged(sender As Object, e As EventArgs) Handles chkEmpresaIsenta.CheckedChanged
        If chkEmpresaIsenta.Checked = True Then
            FrmEmpESocial2x.Enabled = True
            FrmEmpESocial2x.Visible = True
            FrmEmpESocial2x.Focus()
            FrmEmpESocialx.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Resposta starts at 6, so in modes other than CAD_EMPRESA_ALTERAR the return always goes
    ''' ahead. In alteration mode txtDataInfo passes through Texto_Numero, the resulting CampoNumero
    ''' passes through BarraData, and the return continues only if Resposta still holds 6
    ''' afterwards.
    ''' </summary>
    Private Sub cmdVoltar_Click1(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Resposta = 6
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            Texto_Numero(txtDataInfo.Text)
            BarraData(CampoNumero, "N")
        End If
        If Resposta <> 6 Then Exit Sub
        FrmEmpESocialx.Hide()
        ' Preenche_FrmEmp_ListESocial runs while FrmEmpx is still disabled, before it is enabled
        ' and shown again.
        Preenche_FrmEmp_ListESocial()
        FrmEmpx.Enabled = True
        FrmEmpx.Show()
        FrmEmpx.gb_ESocial.Visible = True
        FrmEmpx.gbInclusao.Visible = True
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Focus()
    End Sub

    ''' <summary>
    ''' Same return path as cmdVoltar_Click1, but gated first by
    ''' TestErro.Teste_Erro_FrmEmpESocial(999). When ERRO holds "E" afterwards the form stays open
    ''' and the date check is not reached.
    ''' </summary>
    Private Sub cmdVoltarcomTeste_Click1(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click
        TestErro.Teste_Erro_FrmEmpESocial(999)
        If ERRO = "E" Then Exit Sub
        Resposta = 6
        If Opcao = "CAD_EMPRESA_ALTERAR" Then
            Texto_Numero(txtDataInfo.Text)
            BarraData(CampoNumero, "N")
        End If
        If Resposta <> 6 Then Exit Sub
        Preenche_FrmEmp_ListESocial()
        FrmEmpESocialx.Hide()
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Enabled = True
        FrmEmpx.Show()
        FrmEmpx.gb_ESocial.Visible = True
        FrmEmpx.gbInclusao.Visible = True
        FrmEmpx.Focus()
    End Sub

    Private Sub chkIndConstrutora_Click(sender As Object, e As EventArgs) Handles chkIndConstrutora.Click
        If chkIndConstrutora.Checked = True Then
            lblIndConstrutora.Text = "1 = SIM É UMA CONSTRUTORA"
        Else
            lblIndConstrutora.Text = "0 = NÃO É UMA CONSTRURORA"
        End If

    End Sub

    ''' <summary>
    ''' Checking opens FrmListx to pick a cooperative type. Unlike the eSocial table pickers, it
    ''' sets FrmTABTABx's caption, makes FrmListx visible and activates it before LOAD_FrmLIST, and
    ''' leaves ELop and Opcao1 untouched. Unchecking only resets lblIndCooperativa.
    ''' </summary>
    Private Sub chkIndCooperativa_Click(sender As Object, e As EventArgs) Handles chkIndCooperativa.Click
        If chkIndCooperativa.Checked = True Then
            mParaForm(20) = "COOPERATIVA"

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"

            FrmTABTABx.Text = "Lannelor:  Tipos de Cooperativas"
            mParaForm(11) = "Tipos de Cooperativa"
            mParaForm(12) = "Tipos de Cooperativa"
            mParaForm(41) = "LISTSELE"

            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"

            FrmListx.Visible = True
            FrmListx.Activate()
            LOAD_FrmLIST()

            FrmListx.Focus()
        Else
            lblIndCooperativa.Text = "0 = NÃO É COOPERATIVA"
        End If

    End Sub

    ''' <summary>
    ''' Every eSocial table picker here follows this sequence. Slots 1 to 4 get "*", slot 20 gets
    ''' the ESOCIAL=NN table code, slot 12 the list title and slot 41 LISTSELE, with slots 80, 82
    ''' and 83 fixed at 1, 0 and 0. Then ELop advances, a tag goes into the new Opcao1 slot, w1s is
    ''' set, LOAD_FrmLIST runs and FrmListx is shown. This one uses table 90.
    ''' </summary>
    Private Sub lblEsocial_Tabela_Natureza_Juridica2_Click(sender As Object, e As EventArgs) Handles lblEsocial_Tabela_Natureza_Juridica2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=90"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Natureza Jurídica da Empresa"
        mParaForm(41) = "LISTSELE"
        ' ELop is incremented before the store, so each opening takes the next Opcao1 slot; with
        ' ELop at 2, the tag lands in Opcao1(3).
        ELop += 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB90_NAT_JURIDICA"

        w1s = "999999"
        LOAD_FrmLIST()
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Table 08 picker. The FAP and RAT process pickers below write this same Opcao1 tag.
    ''' </summary>
    Private Sub lblEsocial_Tab08_ClassTrib2_Click(sender As Object, e As EventArgs) Handles lblEsocial_Tab08_ClassTrib2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=08" 'Classificação Tributária da Empresa
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Classe Tributária da Empresa"
        mParaForm(41) = "LISTSELE"
        ELop += 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB08_CLASSETRIBUTARIA_FRMEMPESOCIAL1"

        w1s = "999999"
        LOAD_FrmLIST()
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Checking opens the table 92 list; unchecking only sets lblProcessoFAP to the no-process text
    ''' and changes no shared state.
    ''' </summary>
    Private Sub chkProcessoFAP_Click(sender As Object, e As EventArgs) Handles chkProcessoFAP.Click

        If chkProcessoFAP.Checked = True Then
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "ESOCIAL=92"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            mParaForm(12) = "e-Social:  Tipo de Processo"
            mParaForm(41) = "LISTSELE"
            ELop += 1
            Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB08_CLASSETRIBUTARIA_FRMEMPESOCIAL1"

            w1s = "999999"
            LOAD_FrmLIST()
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        Else
            lblProcessoFAP.Text = "NÃO tem Processo para Suspensão da FAP (Fator Previdenciário)"
        End If

    End Sub

    ''' <summary>
    ''' Checking opens the table 91 list; unchecking only sets lblProcessoRAT to the no-process
    ''' text.
    ''' </summary>
    Private Sub chkProcessoRAT_Click(sender As Object, e As EventArgs) Handles chkProcessoRAT.Click

        If chkProcessoRAT.Checked = True Then

            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "ESOCIAL=91"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            mParaForm(12) = "e-Social:  Tipo de Processo"
            mParaForm(41) = "LISTSELE"
            ELop += 1
            Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB08_CLASSETRIBUTARIA_FRMEMPESOCIAL1"

            w1s = "999999"
            LOAD_FrmLIST()
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        Else
            lblProcessoRAT.Text = "NÃO tem Processo para Redução da RAT (Risco do INSS)"
        End If
    End Sub

    ''' <summary>
    ''' On focus the field turns white, Timer1x is set to 1 and the field's description goes into
    ''' wwTimer1x; LostFocus restores Gainsboro. The other text boxes repeat this pattern.
    ''' </summary>
    Private Sub txtDataInfo_GotFocus(sender As Object, e As EventArgs) Handles txtDataInfo.GotFocus
        txtDataInfo.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data Inicial de Validade destas Informações"
    End Sub

    Private Sub txtDataInfo_LostFocus(sender As Object, e As EventArgs) Handles txtDataInfo.LostFocus
        txtDataInfo.BackColor = Color.Gainsboro
    End Sub

    Private Sub chkIndRegEletronico_Click(sender As Object, e As EventArgs) Handles chkIndRegEletronico.Click
        If chkIndRegEletronico.Checked = True Then
            lblIndRegEletronico.Text = "1 - SIM optou pelo Ponto Eletronico de Funcionários"
        Else
            lblIndRegEletronico.Text = "0 - NÃO optou pelo Ponto Eletronico de Funcionários"
        End If
    End Sub

    ''' <summary>
    ''' Table 98 picker, and the only one that also records its table number in TabEsocial.
    ''' </summary>
    Private Sub lblIndDesoneracao2_Click(sender As Object, e As EventArgs) Handles lblIndDesoneracao2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=98"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Indicativo de Desoneração da Folha"
        mParaForm(41) = "LISTSELE"
        TabEsocial = 98
        ELop += 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB98_DESONERACAO"

        w1s = "999999"
        LOAD_FrmLIST()
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub lblAmbiente_Click(sender As Object, e As EventArgs) Handles lblAmbiente.Click

    End Sub

    Private Sub chkIndEntidadeEducativa_Click(sender As Object, e As EventArgs) Handles chkIndEntidadeEducativa.Click
        If chkIndEntidadeEducativa.Checked = True Then
            lblIndEntidadeEducativa.Text = "SIM"
        Else
            lblIndEntidadeEducativa.Text = "NÃO"
        End If

    End Sub

    Private Sub chkIndTrabTemporario_Click(sender As Object, e As EventArgs) Handles chkIndTrabTemporario.Click
        If chkIndTrabTemporario.Checked = True Then
            lblIndTrabTemporario.Text = "SIM"
        Else
            lblIndTrabTemporario.Text = "NÃO"
        End If

    End Sub

    Private Sub txtCNPJaprendiz_GotFocus(sender As Object, e As EventArgs) Handles txtCNPJaprendiz.GotFocus
        txtCNPJaprendiz.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CNPJ Entidade Responsável dos Aprendizes"
    End Sub

    Private Sub txtCNPJaprendiz_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNPJaprendiz.KeyPress

    End Sub
    Private Sub txtCNPJaprendiz_LostFocus(sender As Object, e As EventArgs) Handles txtCNPJaprendiz.LostFocus
        txtCNPJaprendiz.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when the box is set from code as well as on a click. Checking opens
    ''' table 105; unchecking writes the dispensed text into lblIndAprendiz.
    ''' </summary>
    Private Sub chkIndAprendiz_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndAprendiz.CheckedChanged
        If chkIndAprendiz.Checked = True Then
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "ESOCIAL=105" 'Opção de Aprendiz
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            mParaForm(12) = "e-Social:  Opção de Aprendiz"
            mParaForm(41) = "LISTSELE"
            ELop += 1
            Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB_APRENDIZ"

            w1s = "999999"
            LOAD_FrmLIST()
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()

        Else
            lblIndAprendiz.Text = "0 - Dispensado de Acordo com a Lei"
        End If
    End Sub

    ''' <summary>
    ''' Checking shows and focuses the transmitter id field and sets ww1(73) to 0. Unchecking hides
    ''' and empties the field and sets ww1(73) to 73.
    ''' </summary>
    Private Sub chkIdeTransmissor_CheckedChanged(sender As Object, e As EventArgs) Handles chkIdeTransmissor.CheckedChanged
        If chkIdeTransmissor.Checked = True Then
            lblIdeTransmissor.Visible = True
            txtIdeTransmissor.Visible = True
            txtIdeTransmissor.Focus()
            ww1(73) = 0
        Else
            lblIdeTransmissor.Visible = False
            txtIdeTransmissor.Visible = False
            txtIdeTransmissor.Text = ""
            ww1(73) = 73
        End If

    End Sub

    Private Sub txtIdeTransmissor_GotFocus(sender As Object, e As EventArgs) Handles txtIdeTransmissor.GotFocus
        txtIdeTransmissor.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CNPJ ou CPF do Certificado Digital que vai Transmitir para o eSocial"
    End Sub

    ''' <summary>
    ''' Escape empties the field and unchecks chkIdeTransmissor, whose CheckedChanged handler then
    ''' hides the field. Enter validates by length: 11 characters go to Digito_CPF, 14 to
    ''' Digito_CNPJ, and any other length is ignored.
    ''' </summary>
    Private Sub txtIdeTransmissor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIdeTransmissor.KeyPress
        If e.KeyChar = Chr(27) Then
            txtIdeTransmissor.Text = ""
            chkIdeTransmissor.Checked = False

        ElseIf e.KeyChar = Chr(13) Then

            ' Len counts trailing spaces but the value passed on is RTrim-med, so "12345678901 "
            ' has length 12 and reaches neither check.
            If Len(txtIdeTransmissor.Text) = 11 Then
                Digito_CPF(RTrim(txtIdeTransmissor.Text), "SIM")
            ElseIf Len(txtIdeTransmissor.Text) = 14 Then
                Digito_CNPJ(RTrim(txtIdeTransmissor.Text), "SIM")
            End If
        End If
    End Sub

    Private Sub txtIdeTransmissor_LostFocus(sender As Object, e As EventArgs) Handles txtIdeTransmissor.LostFocus
        txtIdeTransmissor.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Load fires once per form instance, before its first display, so ww0(54) is set when the form
    ''' is first shown, not on each later Show.
    ''' </summary>
    Private Sub FrmEmpESocial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ww0(54) = 54
    End Sub

    ''' <summary>
    ''' Only the label text follows the box. lblIndDesoneracao2 is also the label whose click opens
    ''' the table 98 picker.
    ''' </summary>
    Private Sub chkDesonera_CheckedChanged(sender As Object, e As EventArgs) Handles chkDesonera.CheckedChanged
        If chkDesonera.Checked = True Then
            lblIndDesoneracao2.Text = "1 - Empresa enquadrada nos Art 7 a 9 da Lei 12.546/2011"
        Else
            lblIndDesoneracao2.Text = "0 - NÃO TEM DESONERAÇÃO"
        End If

    End Sub
End Class
