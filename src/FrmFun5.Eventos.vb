Partial Public Class FrmFun5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delete tira da lista de dados (datas das faltas, EPIs, faltas a cancelar) a linha
    ''' selecionada, como ListREG_KeyDown faz com os funcionários.
    ''' </summary>
    Private Sub ListDados_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListDados.KeyDown

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmFun5.ListDados_KeyDown"

        'EXCLUI DA LISTA
        If e.KeyCode = Keys.Delete Then
            If ListDados.SelectedIndex <> -1 Then
                ListDados.Items.RemoveAt(ListDados.SelectedIndex)
            End If
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Faltas (2-?-1): "Liberar Falta de outras Folhas apenas para Registro" - a gravação lê o
    ''' Checked (Teste_Erro_FrmFun5 deixa passar datas fora da folha e a gravação marca data2i).
    ''' Adiantamento (1-?-?): "Informar o ADIANTAMENTO com um VALOR FIXO" - o cálculo lê um
    ''' peradiantaw maior que 99 como valor fixo (com 2 decimais), de 1 a 99 como %.
    ''' </summary>
    Private Sub chkFun5a_Click(sender As Object, e As EventArgs) Handles chkFun5a.Click

        If Opcao = "EVENTOS_FALTAS_INFORMAR" Then
            If chkFun5a.Checked = True Then
                Timer1x = 1 : wwTimer1x = "Faltas de outras Folhas serão gravadas APENAS para a FICHA DE REGISTRO (não entram no Cálculo)"
            Else
                Timer1x = 1 : wwTimer1x = "Apenas Faltas dentro do Período da Folha"
            End If
        End If

        If Opcao = "CAD_FUN_ALT_ADIANTA" Then
            txtNovo.Text = ""
            If chkFun5a.Checked = True Then
                lblNova1.Text = "Novo VALOR FIXO do Adiantamento"
                lblNova2.Text = ""
                cmdOutra.Visible = False
                Timer1x = 1 : wwTimer1x = "VALOR FIXO do ADIANTAMENTO com 2 decimais.  Exemplo: R$ 500,00 = 500,00  (Valores até 99 são %)"
            Else
                lblNova1.Text = "Novo % do Adiantamento"
                cmdOutra.Visible = True
                Timer1x = 1 : wwTimer1x = "% do ADIANTAMENTO.  Exemplo: 40% = 40"
            End If
            lblTXTNova.Visible = True
            txtNovo.Visible = True
            txtNovo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' "Falta Justificada (NÃO será descontada no Cálculo)": marcada, escolhe a justificativa
    ''' (tabela 10 da TABTAB) e a gravação usa op2 = 2 com o motivo de lblNova2; desmarcada, a falta
    ''' volta a ser comum (op2 = 1, sem motivo).
    ''' </summary>
    Private Sub chkFun5b_Click(sender As Object, e As EventArgs) Handles chkFun5b.Click

        If chkFun5b.Checked = False Then
            lblNova2.Text = ""
            lblNova1.Visible = False
            lblNova2.Visible = False
            Exit Sub
        End If

        lblNova1.Text = "Justificativa da Falta"
        lblNova1.Visible = True
        lblNova2.Text = ""
        lblNova2.Visible = True
        Call Fun5_Justificativas()

    End Sub

    ''' <summary>
    ''' Lista de escolha das justificativas de faltas ativas; a volta (FRMFUN5_JUSTIFICATIVA) põe a
    ''' escolhida em lblNova2 (acesso com 6 dígitos no início, lido pela gravação).
    ''' </summary>
    Friend Sub Fun5_Justificativas()

        TabTab = 10
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "TABTAB"
        mParaForm(11) = "Lannelor: Listagem das Justificativas de Faltas"
        mParaForm(12) = "Escolha a JUSTIFICATIVA da(s) Falta(s)"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1" : mParaForm(82) = "1" : mParaForm(83) = "1"

        ELop = ELop + 1
        Opcao1(ELop) = "FRMFUN5_JUSTIFICATIVA"

        w1s = "999999"

        LOAD_FrmLIST()

        FrmListx.Show()
        FrmListx.Focus()

    End Sub

    ''' <summary>
    ''' "Escolher Outra Data": a data da mudança/evento (lblData2) é digitada na FrmTexto, que na
    ''' volta FRMFUN5_DATA põe a data em lblData2 (e para suspensões calcula o retorno).
    ''' </summary>
    Private Sub cmdOutra_Data_Click(sender As Object, e As EventArgs) Handles cmdOutra_Data.Click

        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "DATA1"

        If RTrim(lblData1.Text) <> "" Then
            mParaForm(11) = RTrim(lblData1.Text)
        Else
            mParaForm(11) = "Data da Mudança"
        End If
        mParaForm(101) = mParaForm(11)

        ELop = ELop + 1
        Opcao1(ELop) = "FRMFUN5_DATA"

        ' 0: o título fica o de lblData1 (101 o trocaria por "Data da FALTA").
        Call SR_ConfigForm.Configura_FrmTexto(0)

    End Sub

    ''' <summary>
    ''' Segundo campo (lblData22): para suspensões é a quantidade de dias (máximo 30, testado na
    ''' gravação), que a FrmTexto devolve em FRMFUN5_DATA2 calculando a data de retorno; para os
    ''' outros usos é uma segunda data (mParaForm(20) = "DATA").
    ''' </summary>
    Private Sub cmdOutra_Data2_Click(sender As Object, e As EventArgs) Handles cmdOutra_Data2.Click

        ' Tamanhos numéricos: a Configura_FrmTexto só completa "*" para os tipos que conhece.
        mParaForm(1) = "CENTRO" : mParaForm(3) = "100"
        mParaForm(2) = "400" : mParaForm(4) = "200"
        mParaForm(102) = "*"

        If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
            mParaForm(20) = "QTD_DIAS"
            mParaForm(11) = "Quantidade de DIAS da Suspensão"
            mParaForm(103) = "3"
        Else
            mParaForm(20) = "DATA"
            If RTrim(lblData12.Text) <> "" Then
                mParaForm(11) = RTrim(lblData12.Text)
            Else
                mParaForm(11) = "Data"
            End If
            mParaForm(103) = "10"
        End If
        mParaForm(101) = mParaForm(11)

        ELop = ELop + 1
        Opcao1(ELop) = "FRMFUN5_DATA2"

        Call SR_ConfigForm.Configura_FrmTexto(0)

    End Sub

End Class
