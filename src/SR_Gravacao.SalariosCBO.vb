' Applies a percentage salary raise to a set of employees and lists the outcome for each one,
' either as a verification run or as a real update. Gravacao_Salarios_CBO reads its inputs from
' the labels and checkbox of Frm400x and walks the registros in mselREG, filling it from tabcad
' when empty. Each employee is filtered by dismissal, CBO, salary range and admission date before
' a full or twelfth-based proportional raise is computed. When chk414 is checked, it closes the
' open tabreg salary record, updates tabcad, inserts a new tabreg record and records an eSocial
' 2206 event. Report lines accumulate in mLinhas and are printed at the end.
Partial Module SR_Gravacao

    Sub Gravacao_Salarios_CBO()
        '   alteração de Salário por CBO
        Dim data1 As Integer
        Dim data2 As Integer
        Dim OK As Integer
        Dim wTrabAfas As String = ""
        Dim Old_Salario_1 As String = ""
        Dim New_Salario_Print As String = ""
        Dim w1s As String = ""
        Dim Total_Alteracoes As Integer
        Dim wDataMes1 As String = ""
        Dim xCAD As String
        Dim wAUMENTO_Percentual As Integer
        Dim Salario_Minimo As Long
        Dim Salario_Maximo As Long
        Dim salario_new As Long
        Dim salario_calc As Double
        Dim desconto As Integer
        Dim wDataAdmissao As String = ""
        Dim wMesProporcional As String = ""
        Dim ind As Integer
        Dim Salario_Integral As Integer
        Dim salario_Desproporcional As Double
        '
        ELLocal = ELLocal + 1
        ' Pushes this routine's name on the LocalPro trace stack; the decrement at the end pops
        ' it.
        LocalPro(ELLocal) = "Gravacao: Gravacao_Salarios_CBO"
        '
        Call Preenche_Matriz_Funcoes("")
        '
        '------------------------------------------------------------------------------------------------------
        w1s = "SALARIO"
        ' The op1 5 / op2 4 pair is the one this routine both searches for the open tabreg record
        ' and writes in the INSERT.
        wTabReg_OP1 = 5
        wTabReg_OP2 = 4
        Call Texto_Numero(Frm400x.lbl410b.Text)
        ' The percent carries three implied decimals, since the formulas divide by 1000 and then
        ' by 100: 15000 means 15% and a factor of 1.15.
        wAUMENTO_Percentual = Val(CampoNumero)
        ' chk414 decides the whole run: checked writes to the database and the log, unchecked only
        ' builds the verification listing.
        If Frm400x.chk414.CheckState = CheckState.Checked Then
            Cabec1 = "Listagem da GRAVACAO de Salarios por CBO"
        Else
            Cabec1 = "Listagem apenas para VERIFICACAO do aumento de Salarios por CBO: " + Frm400x.lbl413b.Text
        End If
        Cabec2 = "Registro  NOME                                            ---------SALARIO---------    PERCENTUAL"
        Cabec3 = "                                                            ANTERIOR          NOVO"
        '
        ' The CBO runs company by company over all employees; the group change (2-4-2) keeps the
        ' employees chosen in lines 2 and 3.
        If Opcao = "EVENTOS_SALARIOS_CBO" Then ELselREG = 0
        ' An empty selection means every employee from tabcad; for the CBO option it is always
        ' emptied above, so any previously chosen list is discarded.
        If ELselREG = 0 Then
            wTrabAfas = "D"
            ' Takes rows whose situacao differs from Declara.w1s, in registro order; on a read
            ' error (ERRO = "E") nothing is added and the main loop runs zero times.
            SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> '" + Declara.w1s + "'"
            '
            '
            SQLTEXTO = SQLTEXTO + " ORDER BY registro "
            Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
            If ERRO <> "E" Then
                '
                For z1 = 0 To xTabCAD.Rows.Count - 1
                    xRow_CAD = xTabCAD.Rows(z1)
                    '---------------------------------------------------------------------------------------------
                    ELselREG = ELselREG + 1
                    ' ELselREG is incremented before storing, so mselREG is filled from index 1,
                    ' matching the 1 To ELselREG loop.
                    mselREG(ELselREG) = xRow_CAD("registro")
                Next
            End If
        End If
        '
        Call Pbar1_Prepara(ELselREG)
        '
        For z1 = 1 To ELselREG
            '
            Call Pbar1_Rotina()
            '
            Call Leitura_TABCAD_1REG(mselREG(z1))
            ' Str puts a leading space before a positive number; xCAD goes as-is into the tabcad
            ' WHERE clause and the log.
            xCAD = Str(mselREG(z1))
            Acesso_TabCAD = mselREG(z1)
            '
            '-------------------------------------------------------
            wDataAdmissao = xRow_CAD("dataadmissao")
            '------------------------------------------------------------ pegando o mês selecionado ----------------------------------------------------------------------
            Call Texto_Numero(Frm400x.lbl407b.Text)
            ' The label holds DDMMYYYY; reordering it to YYYYMMDD lets it be compared with
            ' dataadmissao as plain strings.
            wDataMes1 = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            '
            wTrabAfas = Mid(wDataMes1, 1, 4)
            w1 = Val(wTrabAfas) - 1
            Call ZeroAntes(w1, 4)
            ' wMesProporcional is the raise date moved back one year (year minus 1, zero-padded to
            ' four digits); employees admitted after it fall under the proportional rules below.
            wMesProporcional = CampoZero + Mid(wDataMes1, 5, 4)
            '
            OK = 1
            Call Verifica_DEMISSAO(FolhaUSU)
            ' Any dismissal skips the raise; only a dismissal in the current payroll is logged and
            ' listed, while an earlier one is dropped silently.
            If wwsNew(1) = "DEMITIDO_ANTES" Or wwsNew(1) = "DEMITIDO_ATUAL" Then
                OK = 0
                If wwsNew(1) = "DEMITIDO_ATUAL" Then
                    Call BarraData(wDataAdmissao, "I")
                    '
                    wwsNew(1) = wd
                    Call BarraData(wDataMes1, "I")
                    '
                    wwsNew(2) = wd
                    Call Gravacao_LOG(wwTimer3x, xCAD, "Alteracao de " + w1s + ": NÃO REGISTRADO porque houve RESCISÂO nesta Folha")
                    '
                    Call ZeroAntes(mselREG(z1), 6)
                    '
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = CampoZero + " - " + RTrim(xRow_CAD("nome")) + Space(40 - Len(RTrim(xRow_CAD("nome")))) + Space(11) + "AUMENTO NÃO REGISTRADO: Data da Rescisão foi nesta Folha"
                End If
            End If
            '
            ' Only the CBO (2-4-4) picks the employees by the CBO of their function.
            If OK = 1 And Opcao = "EVENTOS_SALARIOS_CBO" Then
                OK = 0
                For ind = 1 To ELFuncao
                    ' mFUNCAO entries carry the function code in columns 1-6 and the CBO in
                    ' columns 35-40; the scan goes on past a function match with another CBO and
                    ' stops at the first full match.
                    If xRow_CAD("funcaow") = Val(Mid(mFUNCAO(ind), 1, 6)) Then
                        If Val(Mid(mFUNCAO(ind), 35, 6)) = Val(Frm400x.lbl413b.Text) Then
                            OK = 1
                            Exit For
                        End If
                    End If
                Next
            End If
            '
            If OK = 1 Then
                Call Texto_Numero(Frm400x.lbl405b.Text)
                Salario_Minimo = Val(CampoNumero)
                '
                Call Texto_Numero(Frm400x.lbl406b.Text)
                Salario_Maximo = Val(CampoNumero)
                ' Both limits are inclusive: a salary equal to the minimum or the maximum still
                ' gets the raise.
                If xRow_CAD("salario") < Salario_Minimo Then
                    OK = 0
                Else
                    If xRow_CAD("salario") > Salario_Maximo Then
                        OK = 0
                    End If
                End If
            End If
            '
            '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
            If OK = 1 AndAlso wDataAdmissao > wDataMes1 Then
                OK = 0
                Call BarraData(wDataAdmissao, "I")
                '
                wwsNew(1) = wd
                Call BarraData(wDataMes1, "I")
                '
                wwsNew(2) = wd
                Call Gravacao_LOG(wwTimer3x, xCAD, "Alteracao de " + w1s + ": NÃO REGISTRADO porque a Data da Admissao " + wwsNew(1) + _
                "  POSTERIOR a Data do Aumento " + wwsNew(2))
                '
                Call Nova_Linha()
                Call ZeroAntes(mselREG(z1), 6)
                mLinhas(ELmLinhas) = CampoZero + " - " + RTrim(xRow_CAD("nome")) + Space(40 - Len(RTrim(xRow_CAD("nome")))) + Space(11) + "AUMENTO NÃO REGISTRADO: Data Admissao " + wwsNew(1) + " POSTERIOR Data Aumento " + wwsNew(2)
            End If
            '
            desconto = 12
            If OK = 1 Then
                If wDataAdmissao > wMesProporcional Then
                    ' The first character of lbl409b sets the rule for recent hires: 0 excludes
                    ' them, 1 gives the full raise (the local OK is already 1), and any other
                    ' value counts months worked, then adjusts by option 2, 4 or 3.
                    If Mid(Frm400x.lbl409b.Text, 1, 1) = "0" Then
                        '   salario integral
                        OK = 0
                    ElseIf Mid(Frm400x.lbl409b.Text, 1, 1) = "1" Then
                        '   salario integral
                        Declara.OK = 1
                    Else
                        If Mid(wDataAdmissao, 1, 4) = Mid(wDataMes1, 1, 4) Then
                            ' Same year: admission month 2 and raise month 5 give 5 - 2 + 1 = 4
                            ' months.
                            desconto = Val(Mid(wDataMes1, 5, 2)) - Val(Mid(wDataAdmissao, 5, 2)) + 1
                        Else
                            ' Across the year boundary: admission month 9 and raise month 3 give
                            ' 12 + 3 - 9 + 1 = 7; equal months give 13, which the cap brings to
                            ' 12.
                            desconto = 12 + Val(Mid(wDataMes1, 5, 2)) - Val(Mid(wDataAdmissao, 5, 2)) + 1
                            If desconto > 12 Then
                                desconto = 12
                            End If
                            '
                        End If
                        ' Option 2 keeps the count, 4 always drops one month, 3 drops one only for
                        ' a late admission day, and any other character keeps the count.
                        If Mid(Frm400x.lbl409b.Text, 1, 1) = "2" Then
                            '   fracao 1/3
                        ElseIf Mid(Frm400x.lbl409b.Text, 1, 1) = "4" Then
                            '   fracao 1/3
                            desconto = desconto - 1
                        ElseIf Mid(Frm400x.lbl409b.Text, 1, 1) = "3" Then
                            data1 = Val(Mid(wDataAdmissao, 7, 2))
                            ' Adding 30 to the raise day treats the admission day as lying in the
                            ' month before: raise day 10 and admission day 28 give 40 - 28 = 12,
                            ' under 15, so one month is dropped.
                            data2 = Val(Mid(wDataMes1, 7, 2)) + 30
                            '
                            If (data2 - data1) < 15 Then
                                desconto = desconto - 1
                                ' This zero floor applies only to option 3.
                                If desconto < 0 Then
                                    desconto = 0
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '
            '===================================================================================
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
            If OK = 1 Then
                ' Old_Salario_1 is the base shown and recorded as the previous salary, and
                ' Salario_Integral keeps the contractual salary from tabcad.
                Old_Salario_1 = xRow_CAD("salario")
                '
                Salario_Integral = CInt(xRow_CAD("salario"))
                salario_Desproporcional = 0
                '
                Call Verifica_Reducao_Salario_Ativo()
                ' A positive ww1(0) replaces only the base of salario_new; salario_Desproporcional
                ' is still computed from the full tabcad salary.
                If ww1(0) > 0 Then
                    Old_Salario_1 = CStr(ww1(0))
                End If
                '
                If desconto = 12 Then
                    '
                    'PARA ALTERACAO DE SALARIO DO TABCAD
                    salario_calc = CDbl(Old_Salario_1) * (1 + ((wAUMENTO_Percentual / 1000) / 100))
                    ' The rounding choice from lbl408b below applies to both amounts.
                    salario_Desproporcional = Salario_Integral * (1 + ((wAUMENTO_Percentual / 1000) / 100))
                Else
                    '
                    'PARA ALTERACAO DE SALARIO DO TABCAD
                    salario_calc = CDbl(Old_Salario_1) * (1 + (((wAUMENTO_Percentual * (desconto / 12)) / 1000) / 100))
                    ' The percent is scaled by desconto/12: 15000 with 4 months gives 5000, i.e.
                    ' 5%, so 200000 becomes 210000.
                    salario_Desproporcional = Salario_Integral * (1 + (((wAUMENTO_Percentual * (desconto / 12)) / 1000) / 100))
                End If
                '
                If Mid(Frm400x.lbl408b.Text, 1, 1) = "S" Then
                    ' "S" rounds half up; anything else truncates (after dropping the binary noise
                    ' of the product, so 200000 * 1.15 gives 230000, not 229999).
                    salario_new = Int(salario_calc + 0.5)
                    salario_Desproporcional = Int(salario_Desproporcional + 0.5)
                Else
                    salario_new = Int(Math.Round(salario_calc, 6))
                    salario_Desproporcional = Int(Math.Round(salario_Desproporcional, 6))
                End If
                '
                If Frm400x.chk414.CheckState = CheckState.Checked Then
                    ' Only this branch touches the database, and Covid_Aumento_Salario receives
                    ' salario_new before anything is written.
                    Call Covid_Aumento_Salario(salario_new)
                    '
                    Acesso_TabREG = 0
                    wwsNew(91) = "5" '    op1
                    wwsNew(92) = "4" '    op2
                    ' Reads this employee's op 5/4 records newest data1i first; the loop takes the
                    ' first one whose data1f is zero, the still open period.
                    Call Leitura_TabREG(Acesso_TabCAD, wwsNew(91), wwsNew(92), "", "", "", "", "", "", "", "", "", "data1i DESC")
                    '
                    If xTabREG.Rows.Count > 0 Then
                        For ind = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(ind)
                            If Val(xRow_REG("data1f")) = 0 Then
                                Acesso_TabREG = xRow_REG("acesso")
                                Exit For
                            End If
                        Next
                    End If
                    '
                    If Acesso_TabREG > 0 Then
                        '
                        'ALTERACAO TAMBEM NA DATA FINAL DA ULTIMA DATA ABERTA
                        Call Texto_Numero(Frm400x.lbl407b.Text)
                        ' The open record is closed at the raise date before the new one is
                        ' inserted, so only the new record remains open.
                        SQLTEXTO = "UPDATE tabreg SET data1f = '" + Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2) + "' , os = " + Str(nOS) + " WHERE acesso = " + Str(Acesso_TabREG)
                        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    End If
                    '
                    'alterar o salário do cad
                    SQLTEXTO = "UPDATE tabcad SET salario = " + Str(salario_Desproporcional) + " , salariow = " + Str(salario_Desproporcional) + " WHERE registro = " + xCAD
                    ' tabcad receives the raise computed on the full salary, while ref2 in tabreg
                    ' records salario_new; the two differ when a reduction is active.
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                    '
                    '=======================================================================================
                    'INSERIR ALTERACAO DE SALARIO NO TABREG
                    '=======================================================================================
                    Call Ordem_Servico()
                    wTabReg_Ref1 = 0
                    wTabReg_Ref2 = 0
                    wTabReg_Ref3 = 0
                    Dim wAgora As String = CStr(Now)
                    ' With a dd/MM/yyyy HH:mm:ss rendering of Now, positions 12-13 and 15-16 hold
                    ' hours and minutes, giving HHmm; other culture formats shift these positions.
                    wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) + Mid(wAgora, 15, 2))
                    '
                    wTabReg_Registro = mselREG(z1)
                    '
                    Call Texto_Numero(Frm400x.lbl407b.Text)
                    wTabReg_data1i = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    DataEs = wTabReg_data1i
                    wTabReg_data2i = "0"
                    ' data1f "0" marks the new record as open, which is what the lookup above
                    ' searches for on the next raise.
                    wTabReg_data1f = "0"
                    wTabReg_data2f = "0"
                    wTabReg_campotxt16 = ""
                    wTabReg_campotxt24 = ""
                    wTabReg_Ref1 = Val(Old_Salario_1)
                    wTabReg_Ref2 = Val(salario_new)
                    ' Motivo is the first six characters of lbl411b read as a number.
                    wTabReg_Motivo = Val(Mid(Frm400x.lbl411b.Text, 1, 6))
                    wTabReg_OS = nOS
                    wTabReg_Comentario = ""
                    wTabReg_esocial_lote = "0"
                    wTabReg_esocial_recibo = "0"
                    '
                    SQLTEXTO = "INSERT INTO tabreg " + _
                        "(datagravacao, horagravacao, usuario, registro, folha, " + _
                        "op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, Motivo, OS, empresa, esocial_lote, esocial_recibo) " + _
                        "VALUES "
                    ' Every value, numbers included, is written inside quotes, and Str leaves a
                    ' leading space before positive numbers within them.
                    SQLTEXTO = SQLTEXTO + "(" + _
                        "'" + HojeInvertido + "'," + _
                        "'" + wTabReg_Hora + "'," + _
                        "'" + Str(AcessoFixo_TabUSU) + "'," + _
                        "'" + Str(wTabReg_Registro) + "'," + _
                        "'" + Mid(FolhaUSU_DataI, 1, 6) + "'," + _
                        "'" + Str(wTabReg_OP1) + "'," + _
                        "'" + Str(wTabReg_OP2) + "'," + _
                        "'" + wTabReg_data1i + "'," + _
                        "'" + wTabReg_data1f + "'," + _
                        "'" + wTabReg_data2i + "'," + _
                        "'" + wTabReg_data2f + "'," + _
                        "'" + Str(wTabReg_Ref1) + "'," + _
                        "'" + Str(wTabReg_Ref2) + "'," + _
                        "'" + Str(wTabReg_Ref3) + "'," + _
                        "'" + wTabReg_campotxt16 + "'," + _
                        "'" + wTabReg_campotxt24 + "'," + _
                        "'" + Str(wTabReg_Motivo) + "'," + _
                        "'" + Str(wTabReg_OS) + "'," + _
                        "'" + Empresa_Codigo + "'," + _
                        "'" + wTabReg_esocial_lote + "'," + _
                        "'" + wTabReg_esocial_recibo + "'" + _
                        ")"
                    Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    If ERRO = "E" Then
                        ' A failed insert ends the whole application after the previous tabreg
                        ' record has been closed and tabcad updated.
                        MsgBox("MENSAGEM PROVISORIA - ERRO NA GRAVACAO DO TABREG")
                        End
                    End If
                    '
                    Call Verifica_eSocial_Remessa_Existe("2206", xRow_CAD("registro"), "", "", 0, 0)
                    '
                    Call ZeroAntes(Acesso_TabCAD, 6)
                    ' wwsNew(12) holds the six-digit zero-padded Acesso_TabCAD used as the key of
                    ' the eSocial 2206 entry.
                    wwsNew(12) = CampoZero
                    wwsNew(20) = "2206=" + wwsNew(12) + "=" + CStr(Now)
                    Call Preenche_eSocial_ID_Inicial("2206", wwsNew(12))
                    ' The I=date=HHmm argument reuses the same Now snapshot as the tabreg insert.
                    Call Gravacao_TabeSocial(wwsNew(1), "0", "2206", xRow_CAD("registro"), Str(nOS), "I=" + DataEs + "=" + RTrim(Mid(wAgora, 12, 2) + Mid(wAgora, 15, 2)), "0")
                End If
                ' PONTUA leaves its formatted text in wwsNew(1), so each result is copied out
                ' before the next call.
                Call PONTUA(CLng(Val(Old_Salario_1)), 2)
                Old_Salario_1 = "R$ " + wwsNew(1)
                Call PONTUA(CLng(salario_new), 2)
                New_Salario_Print = "R$ " + wwsNew(1)
                ' The effective percent: 15000 * 4 / 12 = 5000 with three decimals; it stays in
                ' wwsNew(1) for the log and the listing line.
                Call PONTUA(CLng(wAUMENTO_Percentual * desconto / 12), 3)
                '
                '=============================================================================================
                '
                If Frm400x.chk414.CheckState = CheckState.Checked Then
                    Call Gravacao_LOG(wwTimer3x, xCAD, "Alteracao de " + w1s + ": " + Old_Salario_1 + " para " + New_Salario_Print + " em " + Frm400x.lbl407b.Text + _
                    "  Percentual de " + wwsNew(1))
                End If
                '
                Call ZeroAntes(mselREG(z1), 6)
                Call Nova_Linha()
                wTrabAfas = ""
                ' Only partial raises carry the month fraction, e.g. " - Proporcional: 4/12".
                If desconto <> 12 Then
                    wTrabAfas = " - Proporcional:" + Str(desconto) + "/12"
                End If
                ' Mid from position 3 drops the "R$" prefix so the amounts fit their right-aligned
                ' 15-character columns.
                Old_Salario_1 = Mid(Old_Salario_1, 3, 12)
                New_Salario_Print = Mid(New_Salario_Print, 3, 12)
                '
                mLinhas(ELmLinhas) = CampoZero + " - " + RTrim(xRow_CAD("nome")) + Space(44 - Len(RTrim(xRow_CAD("nome")))) + Space(15 - Len(Old_Salario_1)) + Old_Salario_1 + Space(15 - Len(New_Salario_Print)) + New_Salario_Print + Space(12 - Len(wwsNew(1))) + wwsNew(1) + wTrabAfas
                ' Only employees that got a raise are counted; rejected ones with a message are
                ' listed but not counted.
                Total_Alteracoes = Total_Alteracoes + 1
            End If
        Next
        '
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Total de Alteracoes de Salário: " + Str(Total_Alteracoes)
        '
        Call Imprimir_Frm400_Menu_Preferencias()
        '
        ELLocal = ELLocal - 1
        ' Pops the trace entry pushed at the start, never going below zero.
        If ELLocal < 0 Then
            ELLocal = 0
        End If
        '
    End Sub

End Module
