' Fills the options screen Frm400x for the operation named in Opcao, as the screen's numbered rows
' of checkbox, caption label and value label. Preenche_Frm400 runs Limpa_Frm400 and loads the
' sort-order names into mCLA on first use. It then sets the window title and, per operation, calls
' P400_Padrao for the standard rows 401 to 404 and P400_Linha for each extra row with its caption
' and starting value. P400_Linha finds a row's controls by name (chk4nn, lbl4nna, lbl4nnb), so a
' row number works only where the designer has those controls. Preenche_Frm400_chk_Desable_Visible
' later walks the whole form through P400_Trava to lock the option boxes on show. Both public
' routines push their name onto the LocalPro trace at ELLocal on entry and pop it on exit.
Partial Module SR_Preenche

    ''' <summary>
    ''' Liga uma linha de opção da tela de preferências (Frm400x): a caixa chk4nn com a letra ou o
    ''' número da linha e o texto, o rótulo lbl4nna com o texto e o valor atual em lbl4nnb.
    ''' </summary>
    Private Sub P400_Linha(ByVal wLinha As Integer, ByVal wTexto As String, ByVal wValor As String)
        ' Controls.Find with searchAllChildren True also looks inside nested containers, and it
        ' returns an empty array when no control has the name. A row number without designer
        ' controls is therefore skipped without error. For example, wLinha 405 looks up "chk405",
        ' "lbl405a" and "lbl405b".
        Dim wChk() As System.Windows.Forms.Control = Frm400x.Controls.Find("chk" & CStr(wLinha), True)
        Dim wLblA() As System.Windows.Forms.Control = Frm400x.Controls.Find("lbl" & CStr(wLinha) & "a", True)
        Dim wLblB() As System.Windows.Forms.Control = Frm400x.Controls.Find("lbl" & CStr(wLinha) & "b", True)
        ' The three lookups are handled one by one, so a row that has only some of its controls
        ' still gets the ones it has.
        If wChk.Length > 0 Then
            ' DirectCast throws InvalidCastException if the control named chk4nn is not a
            ' CheckBox. Every row starts unticked, matching its wValor default. A case that wants
            ' a ticked row must set Checked after this call, as LISTAGEM_INS_PER_RISCO does.
            DirectCast(wChk(0), CheckBox).Checked = False
            ' Only rows below 430 get a numbered caption from the offset. For example, 405 with
            ' "Imprimir a Foto" becomes "5- Imprimir a Foto". Rows 430 and above, such as 437 and
            ' 438, keep the caption set in the designer.
            If wLinha < 430 Then wChk(0).Text = CStr(wLinha - 400) & "- " & wTexto
            ' Enabled is set back to True because P400_Trava switches visible boxes off, and this
            ' routine is the only place here that switches a numbered row on again.
            wChk(0).Enabled = True
            wChk(0).Visible = True
        End If
        If wLblA.Length > 0 Then
            ' The colon is added here, so callers pass the bare text. The same wTexto feeds both
            ' the checkbox caption and this label.
            wLblA(0).Text = wTexto & ":"
            wLblA(0).Visible = True
        End If
        If wLblB.Length > 0 Then
            ' An empty wValor leaves the value label blank but still visible, which is how rows
            ' that the user must fill in start out.
            wLblB(0).Text = wValor
            wLblB(0).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' As classificações da linha 401 (mCLA, pelo código de duas letras que SQLTexto_Frm400_TabCAD
    ''' lê; as 61 a 66 ela mesma põe), que a lista da linha 1 mostra conforme a operação.
    ''' </summary>
    Private Sub P400_Classificacoes()
        ' Each entry begins with its two-digit code. The codes are not consecutive (for example
        ' 09, 10 and 13 are absent), so only the listed slots of mCLA are written and the others
        ' keep whatever they held.
        Dim wTextos() As String = {"01 - Nome do Funcionario", "02 - Registro do Funcionario (Numerica)", "03 - Centro de Custo/Registro do Funcionario",
            "04 - Centro de Custo/Nome do Funcionario", "05 - Local de Trabalho/Registro do Funcionario", "06 - Local de Trabalho/Nome do Funcionario",
            "07 - Filial/Registro do Funcionario", "08 - Filial/Nome do Funcionario", "11 - Data de Admissao/Nome do Funcionario",
            "12 - Data de Admissao/Registro do Funcionario", "16 - Data de Demissao/Nome do Funcionario", "17 - Data de Demissao/Registro do Funcionario",
            "20 - CPF/Registro do Funcionario", "21 - Funcao/Nome do Funcionario", "22 - Funcao/Registro do Funcionario",
            "23 - Funcao/Centro de Custo/Nome do Funcionario", "31 - Salario Crescente/Registro do Funcionario", "32 - Salario Crescente/Nome do Funcionario",
            "33 - Salario Decrescente/Registro do Funcionario", "34 - Salario Decrescente/Nome do Funcionario", "36 - Banco/Nome do Funcionario",
            "37 - Banco/Registro do Funcionario", "38 - Centro de Custo/Banco/Nome do Funcionario", "39 - Centro de Custo/Banco/Registro do Funcionario",
            "41 - Codigo da Verba", "42 - Verba/Registro do Funcionario", "51 - Nome da Verba", "81 - Tomador/Nome do Funcionario", "82 - Tomador/Registro do Funcionario"}
        ' The loop assigns only, so calling this routine again rewrites the same 29 slots with the
        ' same texts.
        For Each wTexto As String In wTextos
            ' Val of the first two characters gives the index. For example, "23 - Funcao/Centro de
            ' Custo/Nome do Funcionario" is stored whole, code included, in mCLA(23). The highest
            ' code, 82, requires mCLA to be declared at least that large, or the assignment throws
            ' IndexOutOfRangeException.
            mCLA(Val(Mid(wTexto, 1, 2))) = wTexto
        Next
    End Sub

    ''' <summary>
    ''' As linhas 401 a 404 (classificação, um funcionário, vários funcionários e período) ficam
    ''' à vista; a classificação só vale para as listagens (wClassifica True).
    ''' </summary>
    Private Sub P400_Padrao(ByVal wClassifica As Boolean, ByVal wFuncionarios As Boolean, ByVal wPeriodo As Boolean)
        ' All four standard rows are always made visible. The arguments decide only which of them
        ' can be ticked and what their value labels say.
        Frm400x.chk401.Visible = True : Frm400x.lbl401a.Visible = True : Frm400x.lbl401b.Visible = True
        Frm400x.chk402.Visible = True : Frm400x.lbl402a.Visible = True : Frm400x.lbl402b.Visible = True
        Frm400x.chk403.Visible = True : Frm400x.lbl403a.Visible = True : Frm400x.lbl403b.Visible = True
        Frm400x.chk404.Visible = True : Frm400x.lbl404a.Visible = True : Frm400x.lbl404b.Visible = True
        If wClassifica Then
            ' Val returns 0 for a blank or non-numeric preference, and 0 falls into the range
            ' check below.
            Dim wCla As Integer = Val(mPara1(401))
            ' Any code outside 1 to the top of mCLA falls back to 2. For example, an empty
            ' mPara1(401) gives 0, then 2, then "02 - Registro do Funcionario (Numerica)".
            If wCla < 1 Or wCla > UBound(mCLA) Then wCla = 2
            ' A code in range whose slot is empty or blank shows "Numérica" rather than an empty
            ' value label.
            If RTrim(mCLA(wCla)) <> "" Then Frm400x.lbl401b.Text = mCLA(wCla) Else Frm400x.lbl401b.Text = "Numérica"
        Else
            ' The box is disabled but stays visible, so the user still sees that sorting does not
            ' apply to this operation.
            Frm400x.chk401.Enabled = False
            Frm400x.lbl401b.Text = "NÃO SE APLICA"
        End If
        ' Both employee rows, single and multiple selection, follow the same flag, so an operation
        ' cannot offer one without the other here.
        Frm400x.chk402.Enabled = wFuncionarios
        Frm400x.chk403.Enabled = wFuncionarios
        ' When employees do apply and nothing is selected yet, neither value label is set here, so
        ' each keeps the text it already had.
        If Not wFuncionarios Then
            Frm400x.lbl402b.Text = "NÃO SE APLICA"
            Frm400x.lbl403b.Text = "NÃO SE APLICA"
        ElseIf ELselREG > 0 Then
            ' The selection kept for the next operations (2-S-2) is the one this option takes.
            Frm400x.lbl403b.Text = CStr(ELselREG) & " Funcionário(s) Selecionado(s)"
        End If
        ' Disabling the period row still shows the current payroll period, in slash format, as
        ' fixed text. When the period does apply, lbl404b is left untouched, which is why some
        ' eSocial cases blank it after this call.
        Frm400x.chk404.Enabled = wPeriodo
        If Not wPeriodo Then Frm400x.lbl404b.Text = FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras
    End Sub

    ''' <summary>
    ''' Prepara a tela de preferências do relatório ou da rotina escolhida no menu (Opcao): limpa a
    ''' tela, põe o título (wwTimer2x e o menu em wwTimer3x), liga as linhas padrão (classificação,
    ''' funcionários e período) e as linhas próprias da operação com o texto e o valor inicial que os
    ''' cliques das caixas depois alteram. Para as operações sem linhas próprias ficam só as linhas
    ''' padrão.
    ''' </summary>
    Public Sub Preenche_Frm400()
        ' The trace push must stay balanced with the decrement at the end of the routine. The
        ' routine has no early exit between them, so every path pops what it pushed.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Frm400"

        ' The clearing runs before anything is filled, so whatever Limpa_Frm400 resets cannot
        ' overwrite the rows set below.
        Call Limpa_Frm400()
        ' mCLA(1) acts as a "loaded" flag: P400_Classificacoes fills slot 1 with "01 - Nome do
        ' Funcionario", so the table is built only while that slot is still blank.
        If RTrim(mCLA(1)) = "" Then P400_Classificacoes()

        ' w1s is a shared module variable and is reused here only as scratch for the title.
        w1s = RTrim(wwTimer2x)
        If w1s = "" Then w1s = "Preferências"
        Frm400x.Text = "Lannelor - " & w1s
        ' With a menu code, it is appended after three spaces. For example, wwTimer2x "Folha" and
        ' wwTimer3x "6-1" give "... - Folha   (Menu 6-1)".
        If RTrim(wwTimer3x) <> "" Then Frm400x.Text = Frm400x.Text & "   (Menu " & RTrim(wwTimer3x) & ")"
        Frm400x.lblAviso.Text = ""
        Frm400x.lblAviso2.Text = ""
        ' The all-companies box appears only when there is more than one active company. Its name
        ' does not start with "chk4", so P400_Trava never locks it.
        Frm400x.chkTodasEmpresas.Visible = (QtdEmpresas_Ativas > 1)
        ' The help button is offered with every option; the PDF box only where the report is saved
        ' as PDF with it (the vacation receipt, Imprimir_ContraCheque).
        Frm400x.chkPDF.Visible = (Opcao = "RELATO_CONTRACHEQUE_FERIAS")
        Frm400x.cmdHelp1.Visible = True

        ' On a dd/mm/aaaa string, characters 4 to 10 give "mm/aaaa". This value is used only as
        ' the starting month of the FGTS_SEFIP case.
        Dim wMes As String = Mid(FolhaUSU_DataI_Barras, 4, 7)

        ' Rows a case does not name stay as Limpa_Frm400 left them. Operation codes missing from
        ' this list end in Case Else.
        Select Case Opcao

            '----- Listagens de cadastro e eventuais
            Case "CAD_CI_LISTA"
                P400_Padrao(True, False, False)
                ' Row 405 means a different thing in almost every operation. The click handlers,
                ' not this routine, decide how each row's value changes.
                P400_Linha(405, "Incluir os Desativados", "NÃO")
            Case "CAD_DEP_LISTA"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Incluir os Desativados", "NÃO")
                P400_Linha(406, "Apenas Dependentes para o IRRF", "NÃO")
                ' Both age limits start as "Sem Considerar", meaning no age filter until the user
                ' sets one.
                P400_Linha(408, "Idade Mínima do Dependente", "Sem Considerar")
                P400_Linha(409, "Idade Máxima do Dependente", "Sem Considerar")
            Case "CAD_OUTRASFONTES_LISTAGEM"
                P400_Padrao(True, True, False)
                ' The value text describes the unticked state, so the caption "Apenas as Ativas"
                ' starts with the value that includes everyone.
                P400_Linha(405, "Apenas as Ativas", "INCLUIR TODOS - Mesmo os já desativados")
            Case "CI_MOV_LISTA"
                P400_Padrao(True, False, True)
                P400_Linha(405, "Contribuinte Individual", "TODOS")
                P400_Linha(407, "Ordem", "CPF-CI / Filial")
                P400_Linha(408, "Totais por Mês", "NÃO")
            Case "CI_MOV_OUTRA_LISTA"
                P400_Padrao(True, False, False)
                P400_Linha(406, "Pular Página", "NÃO")
                P400_Linha(407, "Ordem", "CPF-CI / Filial")
            Case "CI_RPA"
                P400_Padrao(False, False, False)
                ' The contribuinte row starts on code 000000, shown as all contributors.
                P400_Linha(405, "Contribuinte Individual", "000000 - TODOS")
            ' These operations need only the four standard rows, all enabled.
            Case "EPI_CANCELAR_ENTREGA", "EVENTOS_ATS", "EVENTOS_ESOCIAL_PROCESSOS_LISTAGEM", "EVENTUAIS_ESTABILIDADE_LISTAGEM",
                 "LISTAGEM_EVENTUAIS_ADMITIDOS_DEMITIDOS_FERIAS", "LISTAGEM_EVENTUAIS_TRANSFERIDOS"
                P400_Padrao(True, True, True)
            Case "EPI_RELATORIO_FUNCIONARIO"
                P400_Padrao(True, True, True)
                P400_Linha(405, "Incluir EPIs já Devolvidos", "SIM")
            Case "LISTAGEM_EVENTUAIS_MOVIMENTACAO"
                P400_Padrao(True, True, True)
                ' The starting movement type is 1, functions.
                P400_Linha(405, "Movimentação de", "1 - Funções")
            Case "LISTAGEM_EVENTUAIS_MOVIMENTACAO_FILIAL_CC_LT"
                P400_Padrao(True, True, True)
            Case "LISTAGEM_EVENTUAIS_ADMITIDOS"
                P400_Padrao(True, True, True)
                P400_Linha(405, "Incluir os Demitidos", "NÃO")
                P400_Linha(406, "Mostrar o Salário", "NÃO")
                P400_Linha(407, "Pular Página por Centro de Custo", "NÃO")
            Case "LISTAGEM_EVENTUAIS_DEMITIDOS"
                P400_Padrao(True, True, True)
            Case "LISTAGEM_FUNCIONARIOS"
                P400_Padrao(True, True, False)
                ' Rows 405 to 409 start on their widest choice (no spacing, active plus on-leave
                ' employees, and all links, cost centres and work locations).
                P400_Linha(405, "Espaço entre as Linhas", "0 - SEM ESPAÇO entre as Linhas")
                P400_Linha(406, "Situação dos Funcionários", "A - Apenas os Ativos + Afastados")
                P400_Linha(407, "Vínculos", "TODOS")
                P400_Linha(408, "Centros de Custo", "TODOS")
                P400_Linha(409, "Locais de Trabalho", "TODOS")
            Case "LISTAGEM_FUNCIONARIOS_ENDERECOS"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Espaço entre as Linhas", "0 - SEM ESPAÇO entre as Linhas")
                P400_Linha(406, "Situação dos Funcionários", "A - Apenas os Ativos + Afastados")
            Case "LISTAGEM_FUNCIONARIOS_VT"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Espaço entre as Linhas", "0 - SEM ESPAÇO entre as Linhas")
            Case "PLANOSAUDE_LISTA_DESCONTOS"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Período dos Descontos", "MENSAL")
            Case "RELATO_CONTRATO_EXPERIENCIA"
                P400_Padrao(True, True, True)
                P400_Linha(405, "Apenas os que Vencem no Período", "NÃO")
            Case "RELATO_FICHAREGISTRO"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Imprimir a Foto", "NÃO")
                P400_Linha(406, "Incluir o Histórico de Salários", "NÃO")
                P400_Linha(407, "Incluir os Dependentes", "NÃO")
                P400_Linha(408, "Incluir as Férias", "NÃO")
                P400_Linha(409, "Incluir os Afastamentos", "NÃO")

            '----- Eventos
            Case "EVENTOS_AFASTA_LISTAGEM"
                P400_Padrao(True, True, True)
                ' A value can carry an explanation in parentheses after the answer. That is all
                ' display text in lbl405b.
                P400_Linha(405, "Apenas quem Continua Afastado", "NÃO  (Mesmo os que JÁ RETORNARAM serão Listados)")
                P400_Linha(406, "Todos os Registros de Afastamento", "NÃO  (Mostrar Apenas o Último)")
                P400_Linha(407, "Mostrar os Dias de Afastamento", "NÃO")
                P400_Linha(408, "Todos os Funcionários", "NÃO")
            Case "EVENTOS_SALARIOS_LISTAGEM"
                P400_Padrao(True, True, True)
                P400_Linha(405, "Apenas o Salário Atual", "NÃO  (Serão listados todos os salários dos funcionários)")
            Case "EVENTOS_SALARIOS_GRUPO", "EVENTOS_SALARIOS_CBO"
                ' The employee rows are enabled only for the GRUPO variant. The CBO variant works
                ' by occupation code instead and also gets row 413 below.
                P400_Padrao(False, Opcao = "EVENTOS_SALARIOS_GRUPO", False)
                ' The two limits start at the widest range the routine offers, zero to
                ' 99.999.999,99.
                P400_Linha(405, "Limite Inferior do Salário Atual", "R$ 0,00")
                P400_Linha(406, "Limite Superior do Salário Atual", "R$ 99.999.999,99")
                P400_Linha(407, "Data do Aumento do Salário", "")
                P400_Linha(408, "Arredondamento", "0 - NÃO ARREDONDAR")
                P400_Linha(409, "Admitidos no Período", "1 - Aumento Integral")
                P400_Linha(410, "Percentual do Aumento", "")
                P400_Linha(411, "Motivo do Aumento", "")
                If Opcao = "EVENTOS_SALARIOS_CBO" Then P400_Linha(413, "CBO das Funções", "")
                ' Writing the new salaries starts switched off, so a first run only reports.
                P400_Linha(414, "Gravar os Novos Salários", "NÃO")
            Case "EVENTOS_TRANSFERENCIA"
                P400_Padrao(False, True, False)
                ' Rows 405 to 407 start empty and must be filled in before a transfer.
                P400_Linha(405, "Empresa Destino", "")
                P400_Linha(406, "Data da Transferência", "")
                P400_Linha(407, "Matrícula na Empresa Destino", "")
            Case "MOV_DISSIDIO_DIF"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Verba do Dissídio", "")
                P400_Linha(406, "Folha Inicial do Dissídio", "")
                P400_Linha(407, "Verba para a Diferença", "")
                ' The starting choice is 2, normal calculation.
                P400_Linha(408, "Reajuste Maior no Mês Seguinte", "2 - Calcular NORMAL como os outros Funcionários")
                P400_Linha(409, "Gravar a Diferença", "Apenas Emissão do Relatório com o Cálculo da Diferença")
            Case "DESFAZER"
                P400_Padrao(False, True, False)
                ' The item to undo starts on code 000000, shown as all items.
                P400_Linha(405, "O que Desfazer", "000000 - TODOS")
            Case "CALC_ADIANTA_APAGAR"
                ' The advance found by EvitaDUP_Calculo_Adiantamento (w1), read back by its verba.
                P400_Padrao(False, True, False)
                ' Str puts a leading space before non-negative numbers. For example, w1 = 162
                ' gives " 162 - Adiantamento Número 2", where the advance number is the code minus
                ' 160.
                P400_Linha(405, "Adiantamento a Apagar", Str(w1) & " - Adiantamento Número" & Str(w1 - 160))
                ' By default, advances typed by hand are kept.
                P400_Linha(406, "Apagar também os Digitados Manualmente", "NÃO - NÃO Apagar os adiantamentos digitados manualmente")
            Case "CALCULO_VISUALIZA"
                P400_Padrao(True, True, True)
                ' Characters 15 to 64 of the current-payroll label on Frm200x skip its first 14
                ' characters and keep up to 50 of the rest.
                P400_Linha(405, "Folha", Mid(Frm200x.LBLFolhaAtual.Text, 15, 50))

            '----- Relatórios da folha
            Case "RELATO_CONTRACHEQUE"
                P400_Padrao(True, True, False)
                ' The payroll row shows the same slice of the Frm200x label as CALCULO_VISUALIZA.
                P400_Linha(405, "Folha", Mid(Frm200x.LBLFolhaAtual.Text, 15, 50))
                P400_Linha(407, "Imprimir Mensagens", "SIM")
                P400_Linha(408, "Duas Vias", "NÃO")
                P400_Linha(409, "Pular os Zerados", "NÃO")
                ' The 2016 layout starts switched off.
                P400_Linha(410, "Modelo 2016", "NÃO")
            Case "RELATO_DARF_PIS", "RELATO_DARF_SALARIO"
                P400_Padrao(False, False, False)
                ' By default only the current company is included.
                P400_Linha(405, "Todas as Empresas", "Apenas esta Empresa")

            '----- Relatórios da folha (menu 6): as linhas que cada rotina lê, com o valor que o
            '----- clique da caixa dá quando ela fica desmarcada.
            Case "RELATO_FOLHA"
                ' The DARF and resumo cases above and below pass False for classification, so row
                ' 401 shows "NÃO SE APLICA" for them.
                P400_Padrao(True, False, False)
                P400_Linha(405, "Vínculos", "TODOS")
                P400_Linha(406, "Tipo de Folha", "TODOS")
                P400_Linha(407, "Imprimir as Bases e Totais", "NÃO")
                P400_Linha(409, "Linha para Assinatura", "NÃO")
            Case "RELATO_RESUMO"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Vínculos", "TODOS")
                P400_Linha(406, "Tipo de Folha", "TODOS")
                P400_Linha(407, "Por Centro de Custo", "NÃO")
                P400_Linha(408, "Conferência do INSS", "NÃO")
                P400_Linha(409, "Conferência do FGTS", "NÃO")
            Case "RELATO_LIQUIDOS"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Vínculos", "TODOS")
                P400_Linha(407, "Mostrar a Função", "NÃO")
                P400_Linha(408, "Mostrar o Centro de Custo", "NÃO")
                P400_Linha(409, "Mostrar o Local de Trabalho", "NÃO")
                ' The bank row starts on 999, shown as all banks. Code 000 is described in the
                ' caption as no bank.
                P400_Linha(411, "Banco (000 = Sem Banco)", "999 - TODOS os Bancos")
                P400_Linha(412, "Mostrar a Conta Bancária", "NÃO")
                P400_Linha(413, "Mostrar o CPF", "NÃO")
                ' The starting type is 1, the payroll's net pay.
                P400_Linha(414, "Tipo (1, 2, 3, T, A a D)", "1 - Líquido da Folha")
            Case "RELATO_GERENCIAL_MOV_INTERNA"
                ' The movements listed: each box one kind (tabreg 1/111, 1/11, 1/21 and 1/1).
                P400_Padrao(True, True, True)
                P400_Linha(405, "Filiais", "NÃO")
                P400_Linha(406, "Centros de Custo", "NÃO")
                P400_Linha(407, "Locais de Trabalho", "NÃO")
                P400_Linha(408, "Funções", "NÃO")
            Case "RELATO_nVERBAS"
                P400_Padrao(True, False, False)
                P400_Linha(405, "Vínculos", "TODOS")
                P400_Linha(406, "Tipo de Folha", "TODOS")
                P400_Linha(407, "Mostrar a Função", "NÃO")
                P400_Linha(408, "Mostrar o Centro de Custo", "NÃO")
                P400_Linha(409, "Mostrar o Local de Trabalho", "NÃO")
                ' The verba and total lists start empty and take space-separated codes, as the
                ' captions show.
                P400_Linha(410, "Verbas (0001 0002 ...)", "")
                P400_Linha(412, "Totais (01 02 ...)", "")
                P400_Linha(413, "Mostrar a Quantidade", "NÃO")
            Case "RELATO_FF"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Ano", Mid(FolhaUSU_DataF, 1, 4))
            Case "LISTAGEM_INS_PER_RISCO"
                P400_Padrao(True, True, False)
                ' The three risk rows start ticked. Checked must be set after P400_Linha, because
                ' P400_Linha unticks the box.
                P400_Linha(405, "Insalubridade", "SIM") : Frm400x.chk405.Checked = True
                P400_Linha(406, "Periculosidade", "SIM") : Frm400x.chk406.Checked = True
                P400_Linha(407, "Risco de Vida", "SIM") : Frm400x.chk407.Checked = True
            Case "RELATO_LOG"
                P400_Padrao(False, False, True)
                ELselUSU = 0 : ELselFOLHAS = 0
                P400_Linha(405, "Espaço entre as Linhas", "0 - SEM ESPAÇO entre as Linhas")
                P400_Linha(406, "Usuários", "TODOS")
                P400_Linha(408, "Folhas", "TODAS")
            Case "RELATO_FORMULARIO_NIS"
                P400_Padrao(True, True, False)
                P400_Linha(407, "Certidão Civil - Linha 1", "")
                P400_Linha(408, "Certidão Civil - Linha 2", "")
            Case "RELATO_FORMULARIO_DEPENDENTES_IRRF", "RELATO_FORMULARIO_SALARIOFAMILIA", "RELATO_FORMULARIO_VALETRANSPORTE"
                P400_Padrao(True, True, False)
            Case "RELATO_FORMULARIO_FICHAAPONTAMENTO"
                P400_Padrao(True, True, False)
                ' The period row shows the current payroll's start and end dates as its starting
                ' value.
                P400_Linha(405, "Período", FolhaUSU_DataI_Barras & "  a  " & FolhaUSU_DataF_Barras)
                P400_Linha(406, "Marcar os Domingos", "NÃO")
                P400_Linha(407, "Coluna de Hora Extra", "NÃO")
            Case "RELATO_GERENCIAL_MAPA_CUSTO"
                P400_Padrao(True, False, False)
            Case "RELATO_CONTACORRENTE_EXTRATO"
                P400_Padrao(True, True, False)
            Case "RELATO_PROVISAO_FERIAS", "RELATO_PROVISAO_13SAL"
                P400_Padrao(True, True, False)
                ' By default the employee lines are printed, not just the totals.
                P400_Linha(406, "Apenas os Totais", "Imprimir Linhas dos Funcionários")
                P400_Linha(407, "Nome dos Funcionários", "Sim - Mostrar o Nome dos Funcionários")
                ' The long-leave row exists only for the vacation provision.
                If Opcao = "RELATO_PROVISAO_FERIAS" Then P400_Linha(408, "Afastados há mais de 6 Meses", "NAO - Afastado com mais de 6 meses NÃO é incluido")
            Case "RELATO_RESUMO_ANUAL"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Ano", Mid(FolhaUSU_DataF, 1, 4))
                P400_Linha(406, "Tipo de Folha", "TODOS")
                P400_Linha(407, "Por Centro de Custo", "NÃO")
            Case "RELATO_RECIBO_PENSAO"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Pensionista", "TODOS")
                P400_Linha(406, "Imprimir o Recibo", "NÃO")
                P400_Linha(407, "Dados Bancários", "NÃO")
            Case "RELATO_CONTRACHEQUE_TERMINAL"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Banco", "999 - TODOS os Bancos")
                ' The availability date starts as today's date in slash format.
                P400_Linha(406, "Data da Disponibilidade", Hoje_com_Barras)
                P400_Linha(407, "Número da Remessa", "1")
            Case "RELATO_FORMULARIO_ETIQUETA_CARTAOPONTO", "RELATO_FORMULARIO_ETIQUETA_ESPECIAL", "RELATO_FORMULARIO_ETIQUETA_CTPS_AVISOPREVIO",
                 "RELATO_FORMULARIO_ETIQUETA_CTPS_GORJETA", "RELATO_FORMULARIO_ETIQUETA_CTPS_FERIAS", "RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO"
                P400_Padrao(True, True, False)
                If Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_FERIAS" Then P400_Linha(406, "Apenas as Férias desta Folha", "NÃO")
                If Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO" Then P400_Linha(406, "Apenas os Salários desta Folha", "NÃO")
                ' The label offsets start at 0 vertical, 25 horizontal and 0 extra spacing. The
                ' CTPS vacation and salary variants also get row 406.
                P400_Linha(407, "Ajuste na Vertical", "0")
                P400_Linha(408, "Ajuste na Horizontal", "25")
                P400_Linha(409, "Espaço Extra entre Etiquetas", "0")
            Case "RELATO_MEMO"
                P400_Padrao(False, True, False)
                ' This must come after P400_Padrao, which has just enabled chk403 because
                ' employees apply. Only single-employee selection remains for this operation.
                Frm400x.chk403.Enabled = False
                ' The starting memory is type 1, the payroll calculation.
                P400_Linha(405, "Memória", "1 - Memória de Cálculo da Folha (5-2)")
            Case "NIS_CAIXA"
                P400_Padrao(False, True, False)
                P400_Linha(405, "CPF do Responsável pela Informação", "")
                P400_Linha(406, "Local do Arquivo para NIS da CAIXA", "C:\001\")

            '----- Conexões e arquivos
            Case "FGTS_SEFIP"
                P400_Padrao(False, True, False)
                ' The recollection-code table is loaded only while ELfgts_CodRec is 0. It must be
                ' loaded before mFGTS_CodRec(1) is read for row 411 below.
                If ELfgts_CodRec = 0 Then Preenche_Matriz_CodigoRecolhimento()
                ' The SEFIP month starts as the month and year of the payroll's start date, taken
                ' from wMes.
                P400_Linha(405, "Mês/Ano do SEFIP", wMes)
                P400_Linha(406, "Modalidade", "  - Recolhimento ao FGTS e Declaração à Previdência")
                P400_Linha(407, "Indicador de Recolhimento do FGTS", "1 - GRF no prazo")
                P400_Linha(408, "Data do Pagamento do FGTS", "")
                P400_Linha(409, "Indicador de Recolhimento da Previdência", "1 - GPS no prazo")
                ' The code row starts on the first entry of the recollection-code table.
                P400_Linha(411, "Código de Recolhimento", mFGTS_CodRec(1))
                P400_Linha(413, "Local do Arquivo para o SEFIP", "C:\001\")
            Case "RESCISAO_GRRF"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Data do Pagamento", "")
                P400_Linha(406, "Código de Recolhimento", "")
                P400_Linha(407, "Listar para Conferência", "NÃO")
                P400_Linha(408, "Saldo do FGTS para a Multa", "")
                P400_Linha(409, "Todas as Empresas", "NÃO")
                P400_Linha(410, "Local do Arquivo para a GRRF", "C:\001\")
            Case "CAGED"
                P400_Padrao(False, True, True)
                ' By default only the current company is included, as in the other company rows.
                P400_Linha(405, "Todas as Empresas", "NÃO - Apenas está Empresa")
                ' The starting value means the program counts the employees itself unless the user
                ' types a figure.
                P400_Linha(406, "Qtd Funcionários no Início deste Mês", "Calculada pelo Lannelor")
                P400_Linha(407, "Local do Arquivo para o CAGED", "C:\001\")
                P400_Linha(408, "Data do Arquivo", Hoje_com_Barras)
                P400_Linha(409, "Listagem para Conferência", "NÃO")
            Case "BANCO_CREDITO"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Banco Pagador", "")
                P400_Linha(406, "Data do Crédito", "")
                P400_Linha(407, "Local do Arquivo de Crédito", "C:\001\")
                P400_Linha(408, "Número da Remessa", "")
                ' The amount to credit starts on type 1, the payroll's net pay.
                P400_Linha(409, "Líquido a Creditar", "1 - Líquido da Folha")
                ' The file name is built from the payroll number. For example, FolhaUSU 123 gives
                ' "CREDITO_123.REM".
                P400_Linha(411, "Nome do Arquivo de Crédito", "CREDITO_" & CStr(FolhaUSU) & ".REM")
            Case "GRAVACAO_SODEXO"
                P400_Padrao(False, True, False)
                P400_Linha(406, "SODEXO - Data da Entrega", "")
                P400_Linha(407, "SODEXO - Data do Crédito", "")
                P400_Linha(408, "Código Cliente", "")
                ' The order type starts on 1, a normal order.
                P400_Linha(409, "SODEXO - Tipo do Pedido", "1 - Pedido Normal")
                P400_Linha(410, "SODEXO - Valor do Crédito", "")
            Case "GRAVACAO_SAGRES"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Incluir os Demitidos", "NÃO")
                P400_Linha(406, "Incluir os Afastados", "NÃO")
                P400_Linha(407, "Incluir os Contribuintes Individuais", "NÃO")
                P400_Linha(408, "Listagem para Conferência", "NÃO")
                P400_Linha(409, "Todas as Empresas", "NÃO")
            Case "GRAVACAO_SIOPE", "GRAVACAO_GESTORFIN"
                P400_Padrao(False, True, False)
                ' These two exports use only row 406, which starts without the checking listing.
                P400_Linha(406, "Listagem para Conferência", "NÃO")
            Case "QUALITY-FOLHA", "QUALITY-FERIAS", "QUALITY-RESCISAO"
                P400_Padrao(False, True, False)
            Case "CONEXAO_INTEGRACAO_CONTABIL"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Local do Arquivo de Integração Contábil", "C:\001\")
            Case "VR"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Dias Úteis no Mês da Compra", "")
                P400_Linha(406, "Valor do Vale por Dia", "")
                P400_Linha(407, "Data do Crédito", "")
                ' The voucher type starts as meal voucher.
                P400_Linha(408, "Tipo do Vale", "ALIMENTAÇÃO")
                P400_Linha(409, "Listagem para Conferência", "NAO")
            Case "VT_PEDIDO_RECIFE"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Centros de Custo", "TODOS")
                ' No percentage adjustment is applied by default.
                P400_Linha(407, "% para Aplicar ao Valor", "NENHUM - VALOR NORMAL")
            Case "SUPORTE"
                P400_Padrao(False, False, False)
                ' This operation takes a free text in row 407 and no standard row applies.
                P400_Linha(407, "Texto do Problema ou Dúvida", "")
            Case "QUALITY"
                P400_Padrao(False, True, False)
                ' The file type starts on N.
                P400_Linha(405, "Tipo do Arquivo", "N - FOLHA")
            Case "MOV_IMP_LAYOUT"
                ' The columns (first a last) of each field, from the layout row (tabreg 31/1) or
                ' the standard of 26 columns.
                P400_Padrao(False, False, False)
                ' The layout string is read as consecutive 7-character blocks, one per field:
                ' characters 1 to 7 for the company, 8 to 14 for the month, and so on up to 36 to
                ' 42 for the quantity. A shorter string gives Mid empty or partial blocks for the
                ' later fields.
                Dim wLayout As String = Preenche_Layout_Importacao()
                P400_Linha(405, "Posição do Campo Empresa", Mid(wLayout, 1, 7))
                P400_Linha(406, "Posição do Campo Mês", Mid(wLayout, 8, 7))
                P400_Linha(407, "Posição do Campo Ano", Mid(wLayout, 15, 7))
                P400_Linha(408, "Posição do Campo Matrícula", Mid(wLayout, 22, 7))
                P400_Linha(409, "Posição do Campo Verba", Mid(wLayout, 29, 7))
                P400_Linha(410, "Posição do Campo Quantidade", Mid(wLayout, 36, 7))
            Case "MOV_IMPESP_ESCALA_MP", "MOV_IMPESP_MADISREFEITORIO", "MOV_IMPESP_COMISSAO"
                P400_Padrao(False, False, False)
                ' The import file starts unchosen. The value only prompts the user to locate it.
                P400_Linha(405, "Arquivo para Importar", "** Localizar Manualmente")
                ' By default the import only produces a verification listing.
                P400_Linha(406, "Gravação", "Listagem para Verificação")
            Case "PONTO_HBR"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Arquivo para Importar", "** Localizar Manualmente")
                ' By default this import lists only, without writing.
                P400_Linha(406, "Gravação", "Apenas Listagem - SEM GRAVAR")

            '----- eSocial
            Case "ESOCIAL_CONFERENCIA"
                P400_Padrao(False, True, False)
                ' All record kinds are included by default.
                P400_Linha(405, "Registros", "TODOS")
            Case "ESOCIAL_LISTAGEM_REMESSAS"
                P400_Padrao(False, True, True)
                ' P400_Padrao leaves the period value as it was when the period applies. Clearing
                ' it here makes the period row start empty.
                Frm400x.lbl404b.Text = ""
                ' Layout and situation use code 0000 for all.
                P400_Linha(405, "Layout do eSocial", "0000 = TODOS")
                P400_Linha(406, "Situação da Remessa", "0000 = TODOS")
                P400_Linha(407, "Folha da Remessa", "")
            Case "ESOCIAL_EXCLUSAO_MANUAL_REMESSA"
                P400_Padrao(False, True, True)
                Frm400x.lbl404b.Text = ""
                P400_Linha(405, "Layout do eSocial", "0000 = TODOS")
            Case "ESOCIAL_RECIBO_MANUAL"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Layout do eSocial", "")
                P400_Linha(406, "Número do Recibo no eSocial", "")
            Case "ESOCIAL_RECUPERAR_RECIBO"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Layout do eSocial", "0000 = TODOS")
            Case "ESOCIAL_LOCALIZAR_XML"
                P400_Padrao(False, True, False)
                ' The XML search starts on layout 1210.
                P400_Linha(405, "Layout do eSocial", "1210")
            Case "ESOCIAL_REMESSA_S3000_EXCLUSAO"
                P400_Padrao(False, True, False)
                ' This case uses row 407 rather than 405 for the layout of the event to exclude.
                P400_Linha(407, "Layout do Evento a Excluir", "0000 = TODOS")
            Case "ESOCIAL_INCLUSAO_MANUAL_REMESSA"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Layout do eSocial", "0000 = TODOS")
                ' The record type starts as an inclusion.
                P400_Linha(407, "Tipo do Registro", "I = INCLUSÃO")
                P400_Linha(408, "Férias ou Afastamentos", "")
                P400_Linha(409, "Afastamento: Saída ou Retorno", "")
            Case "ESOCIAL_REGISTROS_REMESSAS_1LAYOUT"
                P400_Padrao(False, True, False)
                ' The single-layout listing starts on layout 2240.
                P400_Linha(405, "Layout do eSocial", "2240 - Agente Nocivo")
                P400_Linha(406, "Remessas", "TODAS")
            Case "EVENTOS_ESOCIAL_EMPRESA_ALTERAR"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Mês/Ano da ALTERAÇÃO no eSocial", "")
            Case "EVENTOS_ESOCIAL_NAO_PERIODICOS"
                P400_Padrao(False, True, False)
                ' The worker type starts as employee.
                P400_Linha(406, "Tipo de Trabalhador", "Funcionário")
                P400_Linha(407, "Layout do eSocial", "0000 = TODOS")
                P400_Linha(408, "Férias ou Afastamentos", "")
                P400_Linha(409, "Afastamento: Saída ou Retorno", "")
            Case "EVENTOS_ESOCIAL_NAO_PERIODICOS_1005"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Mês/Ano da ALTERAÇÃO no eSocial", "")
                ' By default the FAP information is sent.
                P400_Linha(408, "Informação do FAP", "SIM - Vamos mandar a informação do FAP")

            '----- Movimento, Mov Fixo e Cálculo (3, 4 e 5)
            Case "MOV_FIXO_VALOR"
                P400_Padrao(False, False, False)
                ' The verba and both values start empty, to be filled before the fixed movement is
                ' changed.
                P400_Linha(405, "Verba do Movimento Fixo", "")
                P400_Linha(406, "Valor Atual", "")
                P400_Linha(407, "Novo Valor", "")
            Case "CALC_ADIANTA_LISTA", "CALC_ADIANTA_RECIBO"
                P400_Padrao(True, True, False)
                ' IIf evaluates both branches and returns Object, which here is always a string.
                ' The listing starts on all advances (000), and the receipt starts on advance code
                ' 161.
                P400_Linha(405, "Adiantamento", IIf(Opcao = "CALC_ADIANTA_LISTA", "000 - Todos", "161"))
            Case "CALC_ADIANTA_LACRAR", "CALC_ADIANTA_DESLACRAR"
                ' The advance found by Calculo_Adiantamento_Lacre_Procura (w1).
                P400_Padrao(False, False, False)
                ' The caption depends on the operation. The value uses the same code-minus-160
                ' formula as CALC_ADIANTA_APAGAR, so w1 = 163 gives " 163 - Adiantamento Número
                ' 3".
                P400_Linha(405, IIf(Opcao = "CALC_ADIANTA_LACRAR", "Adiantamento a Lacrar", "Adiantamento a Deslacrar"), Str(w1) & " - Adiantamento Número" & Str(w1 - 160))
            Case "MOV_IMP_IMP"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Arquivo para Importar", "** Localizar Manualmente")
                P400_Linha(406, "Gravação", "Listagem para Verificação")
                ' The batch number starts at 33001.
                P400_Linha(407, "Número do Lote", "33001")
            Case "PONTO_PALAS_2021", "PONTOMAIS", "CORAL_CI_IMPORT", "MOV_IMP_NF_PREFEITURA"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Arquivo para Importar", "** Localizar Manualmente")
                P400_Linha(406, "Gravação", "Apenas Listagem - SEM GRAVAR")
            Case "PE_CESTA"
                P400_Padrao(False, False, False)
                ' Only row 406 is used, and it starts as a checking listing only.
                P400_Linha(406, "Gravação", "Apenas Listagem para Conferencia")
            Case "NF_TOMADOR_LISTAGEM"
                ' Only the period applies to this listing, so rows 401 to 403 are disabled.
                P400_Padrao(False, False, True)
            Case "MOV_FIXO_INTERROMPER", "MOV_FIXO_LISTAGEM"
                ' Classification is enabled only for the listing variant. Both variants allow
                ' employee selection.
                P400_Padrao(Opcao = "MOV_FIXO_LISTAGEM", True, False)
                P400_Linha(405, "Verba do Movimento Fixo", "0000 - TODAS")
            '----- Cadastro (menu 1): verbas, mensagens do contracheque e horários
            Case "CAD_HORA_LISTA"
                P400_Padrao(False, False, False)
            Case "CAD_VERBA_LISTA"
                P400_Padrao(False, False, False)
                ' Deactivated verbas are excluded by default.
                P400_Linha(405, "Incluir as Desativadas", "NÃO")
            Case "CAD_MENSAGENS_LISTAGEM"
                P400_Padrao(False, False, False)
                P400_Linha(405, "Incluir as Encerradas", "NÃO")
            Case "CAD_MENSAGENS_INCLUIR"
                P400_Padrao(False, True, False)
                ELcc = 0 : ELselLT = 0
                P400_Linha(405, "Centros de Custo", "TODOS")
                P400_Linha(406, "Locais de Trabalho", "TODOS")
                P400_Linha(407, "Mês/Ano Final", "")
                P400_Linha(408, "Quando Imprimir", "")
                P400_Linha(409, "Texto da Mensagem", "")

            '----- Cadastro dos funcionários, dependentes e pensões (1-2 ... 1-4)
            Case "LISTAGEM_PENSIONISTAS"
                P400_Padrao(True, True, False)
                P400_Linha(405, "Incluir as Pensões Encerradas", "NÃO")
                P400_Linha(406, "Mostrar a Conta Bancária", "NÃO")
            Case "CAD_DEP_PLANOSAUDE_REGISTRO"
                P400_Padrao(False, True, False)
                ' The dependents row starts as all dependents of the chosen employees.
                P400_Linha(405, "Dependentes", "** Todos os Dependentes do(s) Funcionário(s) Escolhido(s)")
                P400_Linha(406, "Plano de Saúde", "")
            Case "CAD_FUN_ALT_APOSENTADORIA"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Data da Aposentadoria", "")
            Case "CAD_FUN_ALT_MULTIPLAS"
                P400_Padrao(False, True, False)
                ' Rows 437 and 438 keep their designer captions, because P400_Linha numbers only
                ' rows below 430.
                P400_Linha(437, "Função", "")
                P400_Linha(438, "Horário", "")
                ' Lines F and H share one row in the designer: they take the free rows of lines 5 and 6.
                Frm400x.chk437.Top = Frm400x.chk405.Top : Frm400x.lbl437a.Top = Frm400x.lbl405a.Top : Frm400x.lbl437b.Top = Frm400x.lbl405b.Top
                Frm400x.chk438.Top = Frm400x.chk406.Top : Frm400x.lbl438a.Top = Frm400x.lbl406a.Top : Frm400x.lbl438b.Top = Frm400x.lbl406b.Top

            '----- Eventuais: férias, afastamentos, rescisão (2-1 ... 2-3)
            Case "RESCISAO_AVISOPREVIO_REGISTRO"
                ' Line 5 turns to Trabalhado when ticked; line 11 is the type Teste_Erro_AVISOPREVIO_REGISTRO
                ' asks for: 1 or 2 (reduced hours or days), 3 or 4 (given by the employee), 9 indemnified.
                P400_Padrao(False, True, False)
                ' The notice row starts as "Indenizado".
                P400_Linha(405, "Aviso Prévio", "Indenizado")
                P400_Linha(407, "Final de Contrato de Experiência", "NÃO")
                P400_Linha(408, "Data do Aviso Prévio", "")
                ' The notice giver starts as E, the company.
                P400_Linha(409, "Quem Deu o Aviso", "E - Empresa")
                ' The "?" marks the notice type as not yet chosen.
                P400_Linha(411, "Tipo do Aviso Prévio (1 2 3 4 9)", "?")
            Case "FERIAS_RELATO_EXTRATO", "FERIAS_RELATO_TOTALDIAS"
                P400_Padrao(True, True, False)
            Case "FERIAS_RELATO_ESCALONAMENTO"
                P400_Padrao(True, True, False)
                P400_Linha(406, "Pular Página a cada Centro de Custo", "NÃO")
            Case "RESCISAO_SEGURO_DESEMPREGO", "RESCISAO_SEGURO_DESEMPREGO_WEB"
                ' Lines 5 and 6 place the print on the form; 8 to 10 the salaries when typed.
                P400_Padrao(False, True, False)
                ' Rows 405 and 406 appear only for the printed-form variant, and row 412 below
                ' appears only for the web variant.
                If Opcao = "RESCISAO_SEGURO_DESEMPREGO" Then P400_Linha(405, "Linhas antes do Formulário", "0")
                If Opcao = "RESCISAO_SEGURO_DESEMPREGO" Then P400_Linha(406, "Espaços antes do Formulário", "0")
                P400_Linha(407, "Recebeu Salário nos Últimos 6 Meses", "SIM")
                ' The three salary rows start as "Deixar Calcular", so the salaries are calculated
                ' unless typed.
                P400_Linha(408, "Salário 3 Meses Antes", "Deixar Calcular")
                P400_Linha(409, "Salário 2 Meses Antes", "Deixar Calcular")
                P400_Linha(410, "Último Salário", "Deixar Calcular")
                If Opcao = "RESCISAO_SEGURO_DESEMPREGO_WEB" Then P400_Linha(412, "Local do Arquivo para o Empregador Web", "C:\001\")
            Case "RESCISAO_INFO"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Informação Especial sobre o Funcionário", "")
            Case "RESCISAO_HOMOLOGNET"
                P400_Padrao(False, True, False)
                P400_Linha(410, "Local do Arquivo para o HomologNet", "C:\001\")
            Case "RESCISAO_AVISOPREVIO_EMISSAO"
                P400_Padrao(False, True, False)
                P400_Linha(405, "Data e Hora da Homologação", "")
                P400_Linha(406, "Local da Homologação", "")
                ' The notice length starts as the value derived from time worked, between 30 and
                ' 90 days.
                P400_Linha(408, "Qtd Dias do Aviso Prévio", "De Acordo com o Tempo de Trabalho variando de 30 a 90 dias.")
            Case "RESCISAO_SIMULACAO"
                ' Line 5 the date (FrmTexto), line 6 the motive (table 508), line 7 the notice.
                P400_Padrao(True, True, False)
                P400_Linha(405, "Data da Rescisão Simulada", "")
                P400_Linha(406, "Motivo da Rescisão", "")
                P400_Linha(407, "Com Aviso Prévio Indenizado", "NÃO")
            Case "RESCISAO_IMPRIMIR"
                P400_Padrao(False, True, False)
                ' By default the termination is printed without the release term.
                P400_Linha(405, "Imprimir também o Termo de Quitação/Homologação", "NÃO")

            '----- Eventuais part 2: agentes nocivos (2-L) and rotinas anuais (2-Z)
            Case "EVENTUAIS_LT_AG_NOC_FECHAR"
                P400_Padrao(False, True, False)
                ' The closing date starts as today's date.
                P400_Linha(410, "Data do Fechamento", Hoje_com_Barras)
            Case "ROTINA_ANUAL_DIRF"
                ' Line 5 is the base year (the DIRF is the next year's), line 14 the folder of the file.
                P400_Padrao(False, False, False)
                ' The first four characters of the payroll start date are used as the base year.
                P400_Linha(405, "Ano Base", Mid(FolhaUSU_DataI, 1, 4))
                ' Row 414 holds the output folder for the file, starting at a fixed default
                ' folder.
                P400_Linha(414, "Pasta do Arquivo", "C:\Lannelor\DIRF\")
            Case "GRAVA_BEM"
                ' BEM: the type (line 5), the agreement's date, percent and days (lines 6 to 8)
                ' that Gravacao_BEM_Covid19 writes.
                P400_Padrao(False, True, False)
                ' The agreement type starts on 1, reduced working hours.
                P400_Linha(405, "Tipo do Acordo", "1 = Redução da Carga Horária")
                P400_Linha(406, "Data do Acordo", "")
                P400_Linha(407, "Percentual de Redução (25/50/70)", "")
                P400_Linha(408, "Dias de Duração", "")
            Case "BEM_LISTAGEM"
                ' BEM listings: line 5 the movements listed (its click cycles TUDO, Suspenção,
                ' Redução), line 6 only those from 2021 on.
                P400_Padrao(True, True, True)
                ' "TUDO" starts as the value covering every movement kind.
                P400_Linha(405, "Movimentos", "TUDO")
                P400_Linha(406, "Apenas 2021", "")
            Case "COVID_PERDA_FERIAS"
                ' BEM Perda de Férias: line 5 records the periods lost (SIM) or only lists them.
                P400_Padrao(True, True, False)
                ' By default the lost periods are only reported, not recorded.
                P400_Linha(405, "Gravar as Perdas de Férias", "NAO - Apenas Mostrar o Relatório")
            Case "CAD_TEXTOS_IMP"
                ' Line 5: the text, chosen in the list its click opens.
                P400_Padrao(False, True, False)
                ' The text starts empty until one is picked.
                P400_Linha(405, "Texto/Contrato", "")
            Case "RAIS_MULTARESCISORIA"
                ' Line 5: the year of the dismissals (a list of years when ticked).
                P400_Padrao(False, True, False)
                P400_Linha(405, "Ano", Mid(FolhaUSU_DataI, 1, 4))
            Case "ROTINA_ANUAL_RAIS"
                ' Lines 5 to 7 as the first commit's boxes set them; 14 the base year, 15 the folder.
                P400_Padrao(False, False, False)
                ' The declaration starts as original, with 0 owners and normal company size.
                P400_Linha(405, "Declaração", "ORIGINAL")
                P400_Linha(406, "Qtd de Proprietários", "0")
                P400_Linha(407, "Porte da Empresa", "3 - Empresa de Porte Normal")
                ' The base year and folder use rows 414 and 415, leaving 408 to 413 unused for
                ' this operation.
                P400_Linha(414, "Ano Base", Mid(FolhaUSU_DataI, 1, 4))
                P400_Linha(415, "Pasta do Arquivo", "C:\Lannelor\RAIS\")
            Case "RELATO_FF_IRRF"
                ' Line 5: the year whose payrolls the ficha reads (a list of years when ticked).
                P400_Padrao(False, True, False)
                ' The year starts as the first four characters of the payroll start date.
                P400_Linha(405, "Ano", Mid(FolhaUSU_DataI, 1, 4))

            ' Any operation code not listed above, including an unknown or misspelt one, gets all
            ' four standard rows enabled and no extra rows.
            Case Else
                P400_Padrao(True, True, True)

        End Select

        ' The counter is clamped at zero, so an unbalanced trace elsewhere cannot drive the index
        ' negative.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Trava (Enabled = False) as caixas de opção da tela de preferências que estão à vista, para
    ''' que a escolha já feita não seja mudada; as escondidas ficam como estão.
    ''' </summary>
    Public Sub Preenche_Frm400_chk_Desable_Visible()
        ' This uses the same push and pop on the LocalPro trace as Preenche_Frm400.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Frm400_chk_Desable_Visible"

        ' The walk starts at the form itself, so boxes inside panels or group boxes at any depth
        ' are reached.
        P400_Trava(Frm400x)

        ' This uses the same clamped pop as Preenche_Frm400.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Recursive depth-first walk over a control tree. It only switches boxes off and never
    ''' re-enables or hides anything.
    ''' </summary>
    Private Sub P400_Trava(ByVal wContainer As System.Windows.Forms.Control)
        For Each wCtrl As System.Windows.Forms.Control In wContainer.Controls
            ' A box is locked only if it is a CheckBox, its name starts with "chk4" (so
            ' chkTodasEmpresas and chkPDF are left alone), and it is visible. In Windows Forms,
            ' Visible reads False while any parent is hidden, so only rows actually on screen are
            ' locked when the form is shown.
            If TypeOf wCtrl Is CheckBox AndAlso Mid(wCtrl.Name, 1, 4) = "chk4" AndAlso wCtrl.Visible Then wCtrl.Enabled = False
            ' The routine recurses into any control with children, so rows inside containers are
            ' handled too.
            If wCtrl.HasChildren Then P400_Trava(wCtrl)
        Next
    End Sub

End Module
