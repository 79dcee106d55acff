' Runs a payroll rescission (termination) screen. An employee chosen from ListREG is loaded,
' verified and calculated, and the resulting proventos, descontos and bases are shown in
' fixed-width list boxes. From there the user can delete entries, recalculate, save, print or
' leave. Almost all state is shared module-level data, such as Acesso_TabCAD, FolhaUSU, Memo,
' ERRO, RescFlagGravada, the MMOVV and MMOVq arrays and the mLinhas memory-of-calculation buffer,
' so each handler depends on what earlier ones left behind. Before a new calculation, and again
' before saving, the earlier 'R' rows for the same registration and folha are deleted from
' tabtotal, tabmov and tabmemo. A batch button instead runs a validate pass, a clear pass and a
' calculate-and-save pass over the whole list.
Option Strict Off
Option Explicit On

Partial Public Class FrmRescisao

    Private Sub cmdSele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSele.Click
        ' Hides every result group and action button so the screen returns to its selection state
        ' before the shared routine runs.
        GB_DATAS.Visible = False
        GB_Ferias.Visible = False
        GB_MaiorRemuneracao.Visible = False
        cmdVerba.Visible = False
        gb_Proventos.Visible = False
        gb_Descontos.Visible = False
        gb_Bases.Visible = False
        cmdCalcular.Visible = False
        cmdMemo.Visible = False
        cmdGravar.Visible = False
        Call EvitaDUP_Menu_Eventuais_Rescisao_Calcular()
    End Sub

    Private Sub ListREG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListREG.KeyDown
        ' Each handler pushes its own name onto LocalPro at ELLocal and pops it on exit, so the
        ' increment and decrement must stay paired on every path out of the method.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmRescisao.ListREG_KeyDown"
        '
        ' **** DELETAR uma Rescisão DESCONTINUADA
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            ' Delete only drops the entry from ListREG. No database row is touched, so the
            ' employee simply leaves this session's list.
            If Not ListREG.SelectedIndex = -1 Then
                ListREG.Items.RemoveAt(ListREG.SelectedIndex)
            End If
        End If
        ELLocal = ELLocal - 1
    End Sub

    Private Sub ListREG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListREG.KeyPress
        '
        ' *** Parametro Inicial para o rotina de Rescisão
        '     Vai preparar os Arrays para receber os valores necessarios para o cálculo da rescisão
        '
        If e.KeyChar = Chr(13) Then
            ' Memo = 1 turns on writing to the memory-of-calculation buffer for all the steps that
            ' follow.
            Memo = 1
            ' The registration number is taken by Val from the leading characters of the selected
            ' line, which the list holds in fixed-width form.
            Acesso_TabCAD = Val(Mid(ListREG.Text, 1, 6))
            ' Shrinks the list and scrolls the chosen employee to the top, so the result panels
            ' have room below it.
            ListREG.Size = New Size(800, 30)
            ListREG.TopIndex = ListREG.SelectedIndex
            ' The three result lists are emptied before the registration is read and the screen
            ' fields are prefilled, so nothing from a previously shown employee remains.
            ListDescontos.Items.Clear()
            ListProventos.Items.Clear()
            ListBases.Items.Clear()
            '
            ' *** CARREGA As VARIAVEIS NECESSARIAS PARA A ROTINA DE RESCISAO
            '
            Call Leitura_TABCAD_1REG(Acesso_TabCAD) ' READ...TABCAD
            '
            ' *** INICIALIZA AS VARIAVEIS DE TELA 
            '     MESMO AQUELAS QUE SERA DEFINIDAS MANUALMENTE PELO USUARIO.
            '
            Call Rescisao_Preenche_Antes_do_Calculo()
            '
            ' *** SE A GRAVAÇÃO JÁ TIVER SIDO FEITA: APENAS MOSTRA A RESCISAO
            If RescFlagGravada = 0 Then
                '
                ' *** Vamos verificar se há necessidades de Avisos ou erros antes de calcular qualquer coisa
                '
                Call Rescisao_Verificacao_Inicial()
                '
                ' *** Agora começa o CÁLCULO da RESCISÃO de VERDADE
                '
                If Not ERRO = "E" Then
                    ' Reached only for an unsaved rescission whose initial verification left ERRO
                    ' other than "E". A saved one (RescFlagGravada not 0) skips calculation and is
                    ' only displayed.
                    Call Posicao_FrmResc(0)
                    FrmRescisaox.cmdCalcular.Visible = False
                    '
                    ' *** CALCULO DA RESCISÃO BASICO: 
                    '     Verifica na TABMOV se já existia um cálculo Gravado.  
                    '     se existir, os novos valores Sobrepoem os Antigos e não serão recalculados
                    '
                    ELmemo = 0 : Call Frm200_Mensagem1("Verificando se a rescisão já tinha sido calculada.  Neste Caso este cálculo será apagado")
                    ' Prepares the progress bar with the list count before the deletes and the
                    ' calculation run.
                    Call Pbar1_Prepara(ListREG.Items.Count)
                    Acesso_TabCAD = Val(Mid(ListREG.Text, 1, 8))
                    ELmemo = 0 ' <<<< Começa a formatar a MEMORIA DE CÁLCULO na Rescisão
                    db_Flag = 1
                    ' Removes any earlier result for this registration and folha. Totals and
                    ' memory lines go entirely, but the tabmov delete keeps rows with origem 'M',
                    ' so manually typed verbas survive into the new calculation.
                    SQLTEXTO = "DELETE FROM tabtotal WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")
                    SQLTEXTO = "DELETE FROM tabmov WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R' AND origem <> 'M'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                    SQLTEXTO = "DELETE FROM tabmemo WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND menu = '2-3-3'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn")
                    ' Timer1x is set to 1 together with the status text for the long step below;
                    ' it is set back to 0 at the end of the Enter branch, on every path through
                    ' it.
                    Timer1x = 1 : wwTimer1x = "Cálculando e Gravando as Rescisões com a Memória de Cálculo"
                    Frm200x.Refresh()
                    ' The three deletes run first, so the calculation starts without this folha's
                    ' earlier 'R' totals and memory lines for the employee.
                    Call Rescisao_Calculo_Inicial() ' CALCULO BASICO - Faz Tudo
                    Call Frm200_Mensagem2()
                    ' 
                    ' *** MOSTRA A RESCISAO CALCULADA
                    '
                    Call Posicao_FrmResc(1)
                    ' After a fresh calculation only Gravar and Saida are offered. Imprimir
                    ' becomes visible only on the already-saved branch below.
                    FrmRescisaox.cmdCalcular.Visible = False
                    FrmRescisaox.cmdGravar.Visible = True
                    FrmRescisaox.cmdSaida.Visible = True
                    FrmRescisaox.cmdImprimir.Visible = False
                    Dim RET As Integer = MsgBox("FINAL DO CÁLCULO DA RESCISÃO - NÃO ESQUEÇA DE GRAVAR", MsgBoxStyle.Information, "Mensagem 10124 - Calculado: " & ListREG.Text)

                Else
                    ' On a blocking error nothing is calculated. The memory-of-calculation lines
                    ' gathered during verification are sent to the print form so the user can read
                    ' the reasons.
                    Dim RET As Integer = MsgBox("Observe as Mensagens na Memória de Cálculo a seguir", MsgBoxStyle.Information, "Mensagem 10265:  CÁLCULO DA RESCISÃO CANCELADO")
                    Cabec1 = "Listagem da Memoria de Calculo"
                    Cabec2 = "*"
                    Cabec3 = "*"
                    Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    ' mParaForm(400) is set to "200" here, whereas cmdMemo and cmdImprimir set
                    ' "N"; the value is left for the print form to read.
                    mParaForm(400) = "200"
                End If
            Else
                ' Already-saved rescission: it is shown read-only, with Gravar hidden and Imprimir
                ' offered.
                Call Posicao_FrmResc(1)
                FrmRescisaox.cmdGravar.Visible = False
                FrmRescisaox.cmdSaida.Visible = True
                FrmRescisaox.cmdImprimir.Visible = True
            End If
            '
            Timer1x = 0 ' 12/08/2021
        End If
    End Sub
    Private Sub cmdCalculo1a1_Click(sender As Object, e As EventArgs) Handles cmdCalculo1a1.Click
        Dim Ret As Integer = MsgBox("Rescisão 1 a 1:  Escolha um de cada vez na lista acima.  Após o Cálculo o Funcionário sai da Lista", MsgBoxStyle.Information, "Mensagem 10193 - Rescisão 1 a 1.  Na Lista fica apenas quem ainda não teve a rescisão gravada")
        Call Posicao_FrmResc(0)
        ' Removes the currently selected employee, if any, before the list is reopened for
        ' one-by-one choice. Pressing Enter on an item then runs ListREG_KeyPress.
        If Not ListREG.SelectedIndex = -1 Then
            ListREG.Items.RemoveAt(ListREG.SelectedIndex)
        End If
        ListREG.BackColor = Color.White
        ListREG.Enabled = True
        ListREG.Height = 60
        ListREG.Focus()
        ' mVerbas is loaded lazily: a blank first entry is taken to mean the verba table has not
        ' been read yet.
        If RTrim(mVerbas(1)) = "" Then
            Call Preenche_Matriz_TabVERBA()
        End If
        ' Hides the batch and recalculation buttons so that only the one-at-a-time path remains.
        cmdCalculoTodos.Visible = False
        cmdCalcular.Visible = False
    End Sub

    Private Sub cmdVerba_Click(sender As Object, e As EventArgs) Handles cmdVerba.Click
        ' ELop and Opcao1 form a stack of the active option. "RESCISAO" is pushed before the verba
        ' entry form opens.
        ELop += 1
        Opcao1(ELop) = "RESCISAO"
        ' The hourly wage is derived from the registration's salariow field only while
        ' Valor_Salario_Hora is still 0.
        If Valor_Salario_Hora = 0 Then ' Os campos do CADASTRO para guardar estes valores nem estão previstos
            w1 = xRow_CAD("salariow")
            Call Calculo_SalarioBase(w1)
        End If
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
        ' cmdLivre is hidden on the verba form when it is opened from this screen.
        FrmVerba0x.cmdLivre.Visible = False
    End Sub

    Private Sub ListProventos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListProventos.KeyDown
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmRescisao.ListProventos_KeyDown"
        '
        ' *** Tecla Delete: Elimina um provento Lançado
        '
        Dim ValorBase As Long = 0
        ' Totals are handled as Long whole numbers parsed from the labels by Texto_Numero; PONTUA
        ' formats them back with two decimal places into wwsNew(1).
        Dim TotalProv As Long = 0
        Dim TotalLiq As Long = 0
        '
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            ' Memo is forced to 1, so the Memo > 0 blocks below always record the deletion in the
            ' memory of calculation.
            Memo = 1

            ' With no selected item the Delete key does nothing beyond the ELLocal bookkeeping.
            If Not ListProventos.SelectedIndex = -1 Then
                If Memo > 0 Then
                    ' The memory block opens with a separator line, followed by a header carrying
                    ' MemoID padded to six digits by ZeroAntes into CampoZero.
                    MemoID = 31510
                    Call ZeroAntes(MemoID, 6)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Exclusão Manual de Verba"
                End If
                '
                ' *** Readequa os Totais
                '
                Acesso_TabVerba = Val(Mid(ListProventos.Text, 1, 4))
                '
                Call Texto_Numero(Mid(ListProventos.Text, 33, 13)) ' Pega valor na lista
                ' The value sits in columns 33-45 of the selected line. Columns 1-4 hold the verba
                ' code, which was read into Acesso_TabVerba.
                ValorBase = Val(CampoNumero)
                Call Texto_Numero(lblLiquido2.Text) ' Pega valor na lista
                TotalLiq = Val(CampoNumero)
                Call Texto_Numero(lblTotalProv2.Text) ' Pega valor na lista
                TotalProv = Val(CampoNumero)
                '
                TotalProv = TotalProv - ValorBase
                ' Deleting a provento lowers both total proventos and the liquid by its value. For
                ' example, a provento of 150000 with a total of 1000000 and a liquid of 800000
                ' gives 850000 and 650000 before formatting.
                TotalLiq = TotalLiq - ValorBase  ' Diminui valor do Liquido
                Call PONTUA(TotalProv, 2)
                lblTotalProv2.Text = wwsNew(1)
                ' A negative liquid changes the caption to "LIQUIDO NEGATIVO" and gets a "-"
                ' prepended to PONTUA's text.
                If Not TotalLiq < 0 Then
                    lblLiquido1.Text = "Liquido Rescisão"
                    Call PONTUA(TotalLiq, 2)
                    lblLiquido2.Text = wwsNew(1)
                Else
                    lblLiquido1.Text = "LIQUIDO NEGATIVO"
                    Call PONTUA(TotalLiq, 2)
                    lblLiquido2.Text = "-" & wwsNew(1)
                End If
                '
                MMOVV(Val(Mid(ListProventos.Text, 1, 4)), 0) = 0
                ' Column 0 for this verba code is zeroed in both MMOVV and MMOVq before the
                ' recalculation below runs.
                MMOVq(Val(Mid(ListProventos.Text, 1, 4)), 0) = 0
                If Memo > 0 Then
                    Call ZeroAntes(Acesso_TabVerba, 4)
                    ' Memory line layout: the 4-digit verba code, a dash, and the description from
                    ' columns 45-64 of its mVerbas entry padded to 20. Then comes a 6-wide column
                    ' left blank, because wwsNew(21) is empty, and the value right-aligned in 14.
                    ww1s = CampoZero & "-" & RTrim(Mid(mVerbas(Acesso_TabVerba), 45, 20)) & Space(20 - Len(RTrim(Mid(mVerbas(Acesso_TabVerba), 45, 20))))
                    wwsNew(21) = "" : Call PONTUA(ValorBase, 2) : wwsNew(22) = wwsNew(1)
                    ww1s = ww1s & Space(06 - Len(wwsNew(21))) & wwsNew(21) & Space(14 - Len(wwsNew(22))) & wwsNew(22)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & ww1s
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & "Abaixo, novo calculo do INSS,IRRF e FGTS"
                End If
                '
                ' *** CÁLCULO DA RESCISÃO DE NOVO
                '
                ListProventos.Items.Clear()
                ' All three lists are emptied before INSS, IRRF and FGTS, the family-allowance
                ' step and the totals are recomputed.
                ListDescontos.Items.Clear()
                ListBases.Items.Clear()
                Call Rescisao_Calculo_INSS_IRRF_FGTS() ' CALCULA DE NOVO O INSS, IRRF E FGTS
                Call EvitaDUP_SalarioFamilia_Rescisao()
                Call Rescisao_Calculo_Totais() ' REFAZ TOTAIS
                Call Rescisao_Pensao_Alimenticia() ' *** Verifica se tem PENSÃO ALIMENTICIA
                ' A second round of taxes and totals runs only when the pension step leaves
                ' ElselPENSAO above zero, so those figures are rebuilt after the pension routine.
                If ElselPENSAO > 0 Then ' //// PENSAO ALIMENTICIA
                    ListProventos.Items.Clear()
                    ListDescontos.Items.Clear()
                    ListBases.Items.Clear()
                    Call Rescisao_Calculo_INSS_IRRF_FGTS()
                    Call EvitaDUP_SalarioFamilia_Rescisao()
                    Call Rescisao_Calculo_Totais()
                End If
                ' Called with 0 after every manual deletion, the same value used for a rescission
                ' that has not been saved.
                Call Rescisao_FLAG_Gravada(0) ' ******************* Posiciona Botões de Grava/Altera
            End If
        End If
        ELLocal = ELLocal - 1
    End Sub

    Private Sub ListDescontos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListDescontos.KeyDown
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmRescisao.ListDescontos_KeyDown"
        '
        ' *** Tecla Delete: Elimina um desconto Lançado
        '
        Dim ValorBase As Long = 0
        Dim TotalDesc As Long = 0
        Dim TotalLiq As Long = 0
        '
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            ' Same memory handling as the provento case, under MemoID 31520.
            Memo = 1
            If Not ListDescontos.SelectedIndex = -1 Then
                If Memo > 0 Then
                    MemoID = 31520
                    Call ZeroAntes(MemoID, 6)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Exclusão Manual de Verba de Desconto"
                End If
                '
                ' *** Readequa os Totais
                '
                Acesso_TabVerba = Val(Mid(ListDescontos.Text, 1, 4))
                '
                Call Texto_Numero(Mid(ListDescontos.Text, 34, 12)) ' Pega valor na lista
                ' Desconto values are read from columns 34-45, one column later and one character
                ' shorter than the provento value.
                ValorBase = Val(CampoNumero)
                ' When the liquid label starts with "--", the first character is dropped and up to
                ' 12 of the following characters are kept, leaving a single leading minus before
                ' parsing.
                If Mid(LTrim(lblLiquido2.Text), 1, 2) = "--" Then
                    lblLiquido2.Text = Mid(LTrim(lblLiquido2.Text), 2, 12)
                End If
                Call Texto_Numero(lblLiquido2.Text) ' Pega valor na lista
                TotalLiq = Val(CampoNumero)
                Call Texto_Numero(lblTotalDesc2.Text) ' Pega valor na lista
                TotalDesc = Val(CampoNumero)
                '
                TotalDesc = TotalDesc - ValorBase
                ' Removing a desconto lowers total descontos and raises the liquid. For example, a
                ' desconto of 20000 with a total of 300000 and a liquid of 500000 gives 280000 and
                ' 520000.
                TotalLiq = TotalLiq + ValorBase  ' Aumenta valor do Liquido
                Call PONTUA(TotalDesc, 2)
                lblTotalDesc2.Text = wwsNew(1)
                If Not TotalLiq < 0 Then
                    lblLiquido1.Text = "Liquido Rescisão"
                    Call PONTUA(TotalLiq, 2)
                    lblLiquido2.Text = wwsNew(1)
                Else
                    lblLiquido1.Text = "LIQUIDO NEGATIVO"
                    Call PONTUA(TotalLiq, 2)
                    lblLiquido2.Text = "-" & wwsNew(1)
                End If
                '
                MMOVV(Val(Mid(ListDescontos.Text, 1, 4)), 0) = 0
                MMOVq(Val(Mid(ListDescontos.Text, 1, 4)), 0) = 0
                If Memo > 0 Then
                    Call ZeroAntes(Acesso_TabVerba, 4)
                    ww1s = CampoZero & "-" & RTrim(Mid(mVerbas(Acesso_TabVerba), 45, 20)) & Space(20 - Len(RTrim(Mid(mVerbas(Acesso_TabVerba), 45, 20))))
                    wwsNew(21) = "" : Call PONTUA(ValorBase, 2) : wwsNew(22) = wwsNew(1)
                    ww1s = ww1s & Space(06 - Len(wwsNew(21))) & wwsNew(21) & Space(14 - Len(wwsNew(22))) & wwsNew(22)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & ww1s
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & "Abaixo, novo calculo do INSS,IRRF e FGTS"
                End If
                '
                ' *** CÁLCULO DA RESCISÃO DE NOVO
                '
                ListProventos.Items.Clear()
                ListDescontos.Items.Clear()
                ListBases.Items.Clear()
                ' Unlike the provento path, no pension check or second round follows here.
                Call Rescisao_Calculo_INSS_IRRF_FGTS() ' CALCULA DE NOVO O INSS, IRRF E FGTS
                Call EvitaDUP_SalarioFamilia_Rescisao()
                Call Rescisao_Calculo_Totais() ' REFAZ TOTAIS
                Call Rescisao_FLAG_Gravada(0) ' ******************* Posiciona Botões de Grava/Altera
            End If
        End If
        ELLocal = ELLocal - 1
    End Sub

    Private Sub cmdApagaProv_Click(sender As Object, e As EventArgs) Handles cmdApagaProv.Click
        ' The confirmation only moves focus to the list. The actual removal happens on the Delete
        ' key in ListProventos_KeyDown, and Memo is set to 1 whatever the answer.
        Resposta = MsgBox("Para EXCLUIR um provento da Rescisão clique nele e tecle <delete>", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10103: Exclusão de um PROVENTO na RESCISÃO - CONFIRMA?")
        Memo = 1
        If Resposta = vbYes Then
            ListProventos.Focus()
        End If
    End Sub

    Private Sub cmdApagaDesc_Click(sender As Object, e As EventArgs) Handles cmdApagaDesc.Click
        ' Same pattern as cmdApagaProv, handing focus to ListDescontos.
        Resposta = MsgBox("Para EXCLUIR um desconto da Rescisão clique nele e tecle <delete>", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10103: Exclusão de um DESCONTO na RESCISÃO - CONFIRMA?")
        Memo = 1
        If Resposta = vbYes Then
            ListDescontos.Focus()
        End If
    End Sub

    Private Sub cmdMemo_Click(sender As Object, e As EventArgs) Handles cmdMemo.Click
        ' Sends the current memory-of-calculation lines to the print form under a fixed title.
        Cabec1 = "Listagem da Memoria de Calculo"
        Cabec2 = "*"
        Cabec3 = "*"
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        mParaForm(400) = "N"
    End Sub

    Private Sub cmdCalcular_Click(sender As Object, e As EventArgs) Handles cmdCalcular.Click
        '
        ' **** Faz Re-Calculo
        '
        Resposta = MsgBox("Novo Cálculo da Rescisão - CONFIRMA?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10142: NOVO CÁLCULO - Confirma?")
        If Resposta = vbYes Then
            ' 12/07/2017 Alerta para Adiantamento
            k = nTabMOV : nTabMOV = 2
            ' nTabMOV was switched to 2 just before, so this read fills xTabMOV2. The earlier
            ' value kept in k is restored right after. The read passes the registration, FolhaUSU
            ' as both bounds, and 161.
            Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 161, "", 0, "", -1, "")
            ' Any row found only raises a warning; the recalculation still goes ahead.
            If xTabMOV2.Rows.Count > 0 Then
                Dim RET As Integer = MsgBox("ATENÇÃO:  Rescisão com ADIANTAMENTO" & vbCrLf & vbCrLf & "VERIFIQUE LOGO APÓS O RECALCULO", MsgBoxStyle.Information, "Aviso 15000:  ATENÇÃO AVISO IMPORTANTE")
            End If
            nTabMOV = k
            '
            ' 17/11/2020
            '
            p1 = 0
            ' Looks for manually typed values, marked "=M" in columns 46-47. Setting SelectedIndex
            ' is how each item's Text is read, so the selection is left on the last item scanned.
            For z = 0 To ListProventos.Items.Count - 1
                ListProventos.SelectedIndex = z
                If Mid(ListProventos.Text, 46, 2) = "=M" Then
                    p1 = 1 : Exit For
                End If
            Next
            If p1 = 0 Then
                For z = 0 To ListDescontos.Items.Count - 1
                    ListDescontos.SelectedIndex = z
                    If Mid(ListDescontos.Text, 46, 2) = "=M" Then
                        p1 = 1 : Exit For
                    End If
                Next
            End If
            ' The default is to preserve manual values. The question is asked only when at least
            ' one "=M" line exists in either list.
            Resposta = vbYes
            If p1 = 1 Then
                Resposta = MsgBox("Você deseja PRESERVAR Valores que você Digitou nesta Rescisão?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10142: NOVO CÁLCULO - Valores foram Digitados")
            End If
            If Resposta = vbYes Then
                ' ww1(70) is read later by cmdGravar. When it is 70, the tabmov delete before
                ' saving spares rows with origem 'M'; when it is 0, all 'R' rows go. With no
                ' manual lines it is still 70.
                ww1(70) = 70
            Else
                ww1(70) = 0
            End If
            ' Both maior-remuneração flags are cleared before Rescisao_ReCalculando runs.
            RescMaiorREMFlag = 0
            RescMaiorREMFlag13 = 0
            Call Rescisao_ReCalculando()
            '
            ' *** Resultado do Cálculo Normal
            '
            If Memo = 0 And ERRO <> "E" Then
                Frm200x.Show()
                Frm200x.Focus()
            End If
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        Dim Ai As Short
        '
        ' *** Gravar Rescisão
        '
        Frm200x.LBLMENSAG.Text = "Aguarde: GRAVANDO A RESCISÃO" : Frm200x.LBLMENSAG.Refresh()
        ' ERRO is cleared so that only the checks made in this click can block saving.
        ERRO = ""

        ' When this check returns True, the user must answer Yes (the default button is No) or
        ' ERRO is set. Otherwise a negative Valor_Base_INSS_semLimite blocks saving with message
        ' 2505.
        If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(2299, xRow_CAD("registro"), FolhaUSU, "") Then
            Resposta = MsgBox("Esta RESCISÃO JÁ FOI ENVIADA para eSocial" & vbCrLf & vbCrLf & "Vamos gerar nova Remessa do Layout 2299", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 12391: ATENÇÃO - CONFIRME COM CUIDADO")
            If Not Resposta = vbYes Then
                ERRO = "E"
            End If
        Else
            If Valor_Base_INSS_semLimite < 0 Then
                ERRO = "E"
                Call MSGBOX_ROTINA("2505", "")
            End If
        End If
        '
        ' 12/08/2024
        '
        If xRow_CAD("esocial_tab01_categoriaw") = 901 Then
            For y = 1 To MaiorVerba
                Call Pbar2_Rotina()
                If MMOVV(y, 0) > 0 Then
                    If Mid(mVerbas(y), 71, 1) = "S" Then
                        ERRO = "E"
                        Call ZeroAntes(xRow_CAD("registro"), 6) : wwsNew(11) = CampoZero
                        Call ZeroAntes(y, 4) : wwsNew(12) = CampoZero
                        Dim xMAT As Integer = MsgBox("Rescisão de ESTAGIÁRIO (Matricula = " & wwsNew(11) & ")" & vbCrLf & "Verba " & wwsNew(12) & " Tem Incidencia para INSS", MsgBoxStyle.Information, "Mensagem 12822: ESTAGIÁRIO NÃO TEM INSS")
                        Exit For
                    End If
                End If
            Next
        End If
        '
        ' 12/07/2023
        '
        If ERRO <> "E" Then
            ' A motivo whose text starts with "11" only shows a reminder; it does not block
            ' saving.
            If Mid(lblMotivo2.Text, 1, 2) = "11" Then
                Dim msm1 As Integer = MsgBox("Para que possamos guardar a Multa Rescisória para a RAIS" & vbLf & "é preciso que você informe e grave a GRRF (menu 2-3-9) com o Valor do Saldo FGTS", MsgBoxStyle.Information, "Mensagem 10396:  LEMBRETE para RAIS - Multa Rescisória")
            End If
            ' Resposta is reset to Yes here, so the earlier answer matters only through ERRO.
            Resposta = vbYes
            ' Applies to folhas whose FolhaUSU_DataI has "01" at characters 5-6 and whose
            ' demission label starts below "15", compared as two-character strings. A warning
            ' appears for each provento with "S" in mVerbas column 213; nothing is blocked.
            If Mid(FolhaUSU_DataI, 5, 2) = "01" Then ' soma 1 ano ANTERIOR
                If Mid(lbldatademissao2.Text, 1, 2) < "15" Then
                    For Ai = 0 To ListProventos.Items.Count - 1
                        ListProventos.SelectedIndex = Ai
                        w1 = Val(Mid(ListProventos.Text, 1, 4))
                        If Mid(mVerbas(w1), 213, 1) = "S" Then
                            wwsNew(1) = "Rescisão com Verba de 13o.Salário vai ser criticada no SEFIP"
                            wwsNew(2) = "O problema é que o programa SEFIP não se atualizou para a nova lei do Aviso Prévio"
                            wwsNew(3) = "Vamos Gravar com o 13Salario.  Fique Atento no SEFIP"
                            Dim RET As Integer = MsgBox(wwsNew(1) & vbLf & vbLf & wwsNew(2) & vbLf & vbLf & wwsNew(3), MsgBoxStyle.Information, "Mensagem 10246 - Funcionário trabalhou menos de 15 dias neste Ano")
                        End If
                    Next
                End If
            End If
        End If
        ' Any ERRO set above turns the answer into No, so nothing is deleted or written.
        If ERRO = "E" Then Resposta = vbNo
        '
        ' 06/06/2019 - Retirar depois disso - segue as regras
        '
        If F10Cliente = 806 And HojeInvertido < "20200831" Then
            Resposta = vbYes
            Dim xMsgX1 As Long
            xMsgX1 = MsgBox("QuateZa especial - Liberando até 31/08/2020", MsgBoxStyle.Information, "Especial QuateZa")
        End If
        '
        If Resposta = vbYes Then
            ' The liquid is parsed from its label. A negative value blocks saving with a message,
            ' before any delete runs.
            Call Texto_Numero(FrmRescisaox.lblLiquido2.Text)
            RescLIQUIDO = Val(CampoNumero) ' Valor de Liquido
            If RescLIQUIDO < 0 Then
                Dim vTEXT As String = "LIQUIDO DA RESCISÃO ESTA NEGATIVO" & Space(20)
                Dim RET As Integer = MsgBox(vTEXT, MsgBoxStyle.Information, "Mensagem 10210 - RESCISÃO NÃO PODE SER GRAVADA")
            Else
                ' Same delete sequence as a fresh calculation, except that the tabmov filter
                ' depends on ww1(70) as set by cmdCalcular.
                SQLTEXTO = "DELETE FROM tabtotal WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R'"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")
                If Not ww1(70) = 70 Then
                    SQLTEXTO = "DELETE FROM tabmov WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R'"
                Else ' /// DEIXA COMO ESTÁ
                    SQLTEXTO = "DELETE FROM tabmov WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R' AND origem <> 'M'"
                End If
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                SQLTEXTO = "DELETE FROM tabmemo WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND menu = '2-3-3'"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn")
                ' Runs only after the three deletes, so the rows it writes take the place of those
                ' just removed for this registration and folha.
                Call Rescisao_Gravar_Calculo() ' *** SE FOR O CASO
                ' 18/11/2020
                Call ZeroAntes(nOS, 6)
                If F10CliN = 689 Then
                    Dim Ret As Integer = MsgBox("Anote o Número deste Lacre: " & CampoZero & "  Use para Autenticar este Lacre", MsgBoxStyle.Information, "Mensagem 10481:  Lacre para Autenticar = " & CampoZero)
                End If
            End If
            ' The status message is cleared only when the save branch was entered.
            Frm200x.LBLMENSAG.Text = "" : Frm200x.LBLMENSAG.Refresh()
        End If
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Dim Ai, Aj As Short
        Dim Opcao1x As String = ""
        '
        ' *** IMPRESSÃO DA RESCISÃO - ROTINA ACIONADA PELO MENU 2-3-5
        '
        Opcao1x = Opcao : Opcao = "RESCISAO_IMPRIMIR"
        ELmLinhas = 0
        ww1(77) = 0
        '
        ' *** ==== RESCISAO ==== DISPENSADO SINDICATO ====
        ' 
        Call Rescisao2016_Imprimir()
        Opcao = Opcao1x
        ' When the print routine leaves "VALOR EM BRANCO" in wwsNew(99) and produced no lines,
        ' nothing is shown.
        If wwsNew(99) = "VALOR EM BRANCO" And ELmLinhas = 0 Then
            Exit Sub
        End If

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        If Ai > 0 Then ' ------------  Pula linha de 92 linhas (13 pontos)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(120) & ". ."
            ELmLinhas = 0
            For Aj = 1 To Ai
                ELmLinhas = ELmLinhas + 1 : mLinhas(Aj) = mWW(Aj)
            Next
        End If
        ' Uses "N" as cmdMemo does, then shows and activates the print form.
        mParaForm(400) = "N"
        FrmPRINTx.Show()
        FrmPRINTx.Activate()
        FrmPRINTx.Focus()

    End Sub

    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click
        '
        ' *** Saída da Rescisão = SEM GRAVAR
        '
        Resposta = vbYes
        If Resposta = vbYes Then
            Call Load_Frm200()
            Call Limpa_FrmRescisao()
            ' Gravar is visible after a calculation that has not been saved. In that case all
            ' tabmov 'R' rows for the registration, manual ones included, are deleted; tabtotal
            ' and tabmemo are not touched here.
            If cmdGravar.Visible = True Then
                SQLTEXTO = "DELETE FROM tabmov WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R'"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
            End If
            FrmRescisaox.Hide()
            ' Hands control back to the main form, which is re-enabled and focused.
            Frm200x.Enabled = True : Frm200x.Focus()
        End If
    End Sub

    Private Sub cmdCalculoTodos_Click(sender As Object, e As EventArgs) Handles cmdCalculoTodos.Click
        '
        ' *** Calcular TODAS de uma Só vez
        '
        Dim Ai As Integer
        ' ERR1 counts employees that fail the initial verification. Any count above 0 cancels the
        ' whole batch, and nothing is calculated.
        Dim ERR1 As Integer
        '
        ' *** Mostra Grupos
        '
        GB_DATAS.Visible = True
        GB_Ferias.Visible = True
        GB_MaiorRemuneracao.Visible = True
        gb_Proventos.Visible = True
        gb_Descontos.Visible = True
        gb_Bases.Visible = True
        ListREG.BackColor = Color.LightYellow
        ListREG.Enabled = True
        cmdCalculo1a1.Visible = False
        cmdImprimir.Visible = False
        cmdSele.Visible = False
        FrmRescisaox.Text = "Lannelor - Rescisão:  CALCULANDO E GRAVANDO AS RESCISÕES DA LISTA"
        '
        If RTrim(mVerbas(1)) = "" Then
            Call Preenche_Matriz_TabVERBA()
        End If
        Timer1x = 1 : wwTimer1x = "Verificando antes de Calcular as Rescisões" : Frm200x.Refresh()
        Call Pbar1_Prepara(ListREG.Items.Count)
        Call Posicao_FrmResc(0)
        ' First pass, validation only. Each employee is read and marked saved when tabmov already
        ' has 'R' rows, the screen is prefilled, and only unsaved ones are verified.
        For Ai = 0 To ListREG.Items.Count - 1
            Call Pbar1_Rotina() : cmdSaida.Visible = False
            ListREG.SelectedIndex = Ai
            '
            ' *** Verificação prévia para ver se alguma já estava calculada. 
            '     Se já estiver calculada, vamos apagar o calculo antes de recalcular 
            '     isto é importante pois depois não dá para Perceber quem já foi
            '     calculado ou não.  Se Tudo estiver zerado então não teremos problemas
            '     ( Este problema aconteceu em  16/04/2020
            '
            Memo = 1
            Acesso_TabCAD = Val(Mid(ListREG.Text, 1, 8))
            RescFlagGravada = 0
            Call Leitura_TABCAD_1REG(Acesso_TabCAD) ' TABCAD
            Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
            ELmemo = 0
            ' Employees with existing 'R' rows skip verification and are later left as they are.
            If xTabMOV.Rows.Count > 0 Then
                RescFlagGravada = 1
            End If
            '
            Call Rescisao_Preenche_Antes_do_Calculo() ' 20/06/2019
            '
            If RescFlagGravada = 0 Then
                Call Rescisao_Verificacao_Inicial()
                Memo = 1 : ELmemo = 0 : Call Frm200_Mensagem1("Cálculo da Rescisão:  Gravando a Memória de Cálculo")
                If ERRO = "E" Then
                    ERR1 += 1
                    ' After an error the user may stop checking the rest; either way ERR1 > 0
                    ' prevents any calculation.
                    Resposta = MsgBox("ERRO na RESCISAO de " & Mid(ListREG.Text, 1, 50), MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10158:  Deseja Continuar Testando as outras Rescisões?")
                    If Not Resposta = vbYes Then
                        Exit For
                    End If
                End If
            End If
        Next
        '
        If ERR1 > 0 Then
            ' Str adds a leading space to the count. The verification's memory lines are then sent
            ' to the print form.
            Dim RET As Integer = MsgBox("Houve " & Str(ERR1) & " ERRO(S) - Nenhuma Rescisão foi CALCULADA", MsgBoxStyle.Information, "Mensagem 10168 - Clique para a verificar a Memoria de Calculo?")
            Cabec1 = "Listagem da Memoria de Calculo"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            mParaForm(400) = "200"
        Else
            '
            ' *** Verificação prévia para ver se alguma já estava calculada. 
            '     Depois de sair sem problema, vamos limpar o calculo e recalcular todas a rescisões 
            '     isto é importante pois depois não dá para Perceber quem já foi
            '     calculado ou não.  Se Tudo estiver zerado então não teremos problemas
            '     ( Este problema aconteceu em 28/11/2024            

            Timer1x = 1 : wwTimer1x = "Verificando se alguma rescisão já tinha sido calculada.  Neste caso o cálculo anterior será apagado." : Frm200x.Refresh()
            ' Second pass. When the tabmov read finds no 'R' rows for an employee, its tabtotal,
            ' tabmov and tabmemo rows for this folha are deleted; employees with rows are
            ' untouched.
            Call Pbar1_Prepara(ListREG.Items.Count)
            RescQtdCalculado = 0
            Call Frm200_Mensagem1("Cálculo/Gravação/Memória de Cálculo de" & Str(ListREG.Items.Count) & " rescisões")
            For Ai = 0 To ListREG.Items.Count - 1
                Call Pbar1_Rotina()
                ListREG.SelectedIndex = Ai
                Acesso_TabCAD = Val(Mid(ListREG.Text, 1, 6))
                RescFlagGravada = 0
                cmdCalcular.Visible = False
                lblGravada.Visible = False
                '
                ' *** Primeiramente vamos verificar se há alguma rescisão já gravada
                '
                Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
                ELmemo = 0
                If xTabMOV.Rows.Count > 0 Then RescFlagGravada = 1
                If RescFlagGravada = 0 Then
                    ELmemo = 0
                    SQLTEXTO = "DELETE FROM tabtotal WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")
                    SQLTEXTO = "DELETE FROM tabmov WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND folhatipo = 'R'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                    SQLTEXTO = "DELETE FROM tabmemo WHERE registro = " & Str(Acesso_TabCAD) & " AND folha = " & Str(FolhaUSU) & " AND menu = '2-3-3'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn")
                End If
            Next
            '
            ' *** A partir dos itens apagados acima, podemos começar a calcular as rescisoes
            '
            Call Pbar1_Prepara(ListREG.Items.Count)
            ' Third pass. Tabmov is read again, and every employee still without 'R' rows is
            ' calculated and saved at once, counted in RescQtdCalculado.
            For Ai = 0 To ListREG.Items.Count - 1
                '
                ' *** Preparação para imprimir
                '
                Call Pbar1_Rotina()
                ListREG.SelectedIndex = Ai
                Acesso_TabCAD = Val(Mid(ListREG.Text, 1, 8))
                RescFlagGravada = 0
                Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
                k = 0
                ' k = 2401 marks one special case for a single F10CliN and FolhaUSU pair. There,
                ' an employee whose only tabmov row has verba 1026 is not treated as saved and is
                ' calculated.
                If F10CliN = 801 And FolhaUSU = 202401 Then
                    If xTabMOV.Rows.Count = 1 Then
                        xRow_MOV = xTabMOV.Rows(0)
                        If xRow_MOV("verba") = 1026 Then
                            k = 2401
                        End If
                    End If
                End If
                ELmemo = 0
                If xTabMOV.Rows.Count > 0 And Not k = 2401 Then RescFlagGravada = 1
                '
                If RescFlagGravada = 0 Then
                    RescQtdCalculado = RescQtdCalculado + 1
                    Call Rescisao_Preenche_Antes_do_Calculo()
                    cmdCalcular.Visible = False
                    lblGravada.Visible = False
                    FrmRescisaox.Refresh()
                    '
                    ' *** Criação do MEMO de CALCULO da RESCISÃO
                    '
                    ' =========================================================================================
                    ' *** Abre a linha inicial para a listagem da MEMORIA de CALCULO e a DESCRITIVA do total
                    If Memo > 0 Then
                        ' Each employee's memory starts a fresh buffer, with ELmLinhas and Cabec0
                        ' reset. The header holds the 6-digit registration and name, then the
                        ' demission date and motivo, the aviso prévio label text from character 4,
                        ' and the admission date that BarraData puts in wd.
                        ELmLinhas = 0 : Cabec0 = 0
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Cabec1 = "MEMÓRIA DE CÁLCULO = RESCISAO:    " + CampoZero + " - " + xRow_CAD("nome")
                        Cabec2 = "*"
                        Cabec3 = "*"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = "Data Da Rescisao: " & FrmRescisaox.lbldatademissao2.Text & "    Motivo: " & FrmRescisaox.lblMotivo2.Text
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = "Aviso Previo....: " & Mid(FrmRescisaox.lblDataAvisoP2.Text, 4, 50)
                        Call BarraData(xRow_CAD("dataadmissao"), "I")
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = "Data da Admissao: " & wd
                    End If
                    ' The acquisition-period check runs only when the list holds more than one
                    ' employee.
                    If ListREG.Items.Count > 1 Then
                        Call Verifica_Folhas_Periodo_Aquisitivo()
                    End If
                    Call Rescisao_Calculo_Inicial()
                    FrmRescisaox.Refresh()
                    ' Calculation and saving happen in the same pass, so the batch has no separate
                    ' Gravar step.
                    Call Rescisao_Gravar_Calculo()
                    cmdImprimir.Visible = False
                    FrmRescisaox.Refresh()
                End If
            Next
            cmdCalcular.Visible = False
            lblGravada.Visible = False
            cmdImprimir.Visible = False
            ' Three outcomes: nothing calculated when every employee was already saved; a plain
            ' count when every entry was calculated; otherwise the count plus a note. For example,
            ' 5 listed with 2 already saved gives "= 3" and the note.
            If RescQtdCalculado = 0 Then
                wwsNew(1) = "Nenhuma Rescisão Calculada pois todas já estavam gravadas." & vbLf &
                            "Rescisões Já Gravadas precisam ser Recalculadas uma a uma."
            Else
                If RescQtdCalculado = ListREG.Items.Count Then
                    wwsNew(1) = "Quantidade de Rescisões Calculadas =" & Str(RescQtdCalculado)
                Else
                    wwsNew(1) = "Qtd de Rescisões Calculadas agora =" & Str(RescQtdCalculado) & vbLf &
                    "Alguns já tinham sido calculadas antes e não foram recalculadas"
                End If
            End If
            wwsNew(1) = wwsNew(1) & vbLf & "Se quiser IMPRIMIR vá pelo Menu 2-3-5"
            Dim RETX As Integer = MsgBox(wwsNew(1), MsgBoxStyle.Information, "Mensagem 10157 - FINAL DO CÁLCULO DAS RESCISÕES")
            ' Clears and hides this screen and the selection form, then reloads the main form with
            ' Frm200_Unload set to 0.
            Call Limpa_FrmRescisao()
            FrmRescisaox.Hide()
            FrmRegSelx.Hide()
            Timer1x = 0
            Frm200_Unload = 0
            Call Load_Frm200()
        End If
    End Sub

    Private Sub cmdAlterarMaiorRem_Click(sender As Object, e As EventArgs) Handles cmdAlterarMaiorRem.Click
        '
        ' *** ALTERAR MAIOR REMUNERACAO
        '
        Resposta = MsgBox("ALTERAÇÃO DE MAIOR REMUNERAÇÃO IMPLICA EM RECALCULO" & vbLf & vbLf & "Novo Cálculo NÃO inclui lançamentos MANUAIS feitos nesta tela", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10172: ALTERANDO MAIOR REMUNERAÇÃO - Confirme")
        If Resposta = vbYes Then
            ' On Yes, pushes "RESCISAO-MAIORREM" onto Opcao1 and fills mParaForm with placement,
            ' caption and field settings before Configura_FrmTexto(0) opens the input form. The
            ' warning says the resulting recalculation leaves out manual entries made on this
            ' screen.
            ELop += 1
            Opcao1(ELop) = "RESCISAO-MAIORREM"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "280"
            mParaForm(3) = "*"
            mParaForm(4) = "240"
            mParaForm(11) = "Novo Valor para Maior Remuneração"
            mParaForm(101) = "MAIOR REMUNERAÇÃO"
            mParaForm(103) = 10
            mParaForm(20) = "CAMPO1"
            Call Configura_FrmTexto(0) '*********
        End If
    End Sub

    Private Sub cmdAlterarMaiorRem13_Click(sender As Object, e As EventArgs) Handles cmdAlterarMaiorRem13.Click
        '
        ' *** ALTERAR MAIOR REMUNERACAO 13 salario
        '
        Resposta = MsgBox("ALTERAÇÃO DE MAIOR REMUNERAÇÃO DO 13 SALARIO IMPLICA EM RECALCULO" & vbLf & vbLf & "Novo Cálculo NÃO inclui lançamentos MANUAIS feitos nesta tela", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Mensagem 10172: ALTERANDO MAIOR REMUNERAÇÃO - Confirme")
        If Resposta = vbYes Then
            ' Same as cmdAlterarMaiorRem but for the 13th-salary value, pushing
            ' "RESCISAO-MAIORREM13" with its own captions.
            ELop += 1
            Opcao1(ELop) = "RESCISAO-MAIORREM13"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "280"
            mParaForm(3) = "*"
            mParaForm(4) = "240"
            mParaForm(11) = "Novo Valor Maior Remuneração - 13o.SAL"
            mParaForm(101) = "MAIOR REMUNERAÇÃO 13.SAL"
            mParaForm(103) = 10
            mParaForm(20) = "CAMPO1"
            Call Configura_FrmTexto(0) '*********
        End If
    End Sub

End Class
