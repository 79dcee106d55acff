' Calculates the salary advance for each employee in the current payroll month. It writes one
' movement row for each employee who gets a positive amount, and builds a report in mLinhas with
' optional memo lines. Before the loop, it reads earlier movements into xTabMOV2, gets the advance
' verba from the duplicate check, and collects the registrations that have absences or vacations
' in the month. Inside the loop, employees are processed in ascending registration order: base
' salary, then a percentage or fixed amount, then the rules of parameters 42 (admission in the
' month), 44 (absences) and 43 (vacations), then rounding and client-specific rules. Helpers pass
' results through shared module fields such as ww1, wws, wwsNew, CampoZero and the QtdDias
' counters, so each value must be read right after the call that fills it. At the end it logs the
' run, stamps tabempresas and shows totals.
Partial Module SR_Calculo

    ''' <summary>
    ''' Entry point of the advance calculation. Every exit path pops the ELLocal trace pushed below:
    ''' the error exits, the refused confirmation and the normal end.
    ''' </summary>
    Public Sub Calculo_Adiantamento()

        ' Pushes this routine's name onto the LocalPro trace stack; the matching ELLocal -= 1 must
        ' run on every exit.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Adiantamento"

        Dim iEL As Integer

        ' Counts the tabmov rows inserted; zero at the end produces the "no advance calculated"
        ' warning.
        Dim Verba_FAdiantamento As Integer
        ' Holds the employee's peradiantaw value as a percentage; values above 99 are moved to
        ' Adiantamento as a fixed amount and this is reset to 0.
        Dim CampoNUM As Long = 0
        ' Number of registrations with absences in the month, as returned in ELselREG_AFASTA; the
        ' matching list is mselREG_AFASTA.
        Dim OK_Ferias As Short
        ' Number of registrations with vacations in the month, as returned in ELselREG_FERIAS; the
        ' matching list is mselREG_Ferias.
        Dim OK_afastado As Short
        Dim TEM_afastado As Short = 0
        Dim TEM_Ferias As Short = 0
        Dim Valor_salario_Adiantamento As Long
        Dim Adiantamento_CALC As Long
        ' Accumulates each employee's message count, so the log and company stamp still run when
        ' only zeroed advances with reasons were produced.
        Dim QTD_Adiantamento As Long
        ' Per-employee reason messages, filled from index 1 up to iEL and printed under the
        ' employee's report line.
        Dim wmsg(9) As String
        ' Advance verba chosen by the duplicate check; 0 means every advance verba of the month is
        ' already used.
        Dim Tela_EL As Integer
        Dim TEM_tabmov2 As Short = 0

        ' Value of an existing movement for this employee found in xTabMOV2; it is subtracted so
        ' only the difference is written.
        Dim Valor_salario_Mes_J As Long = 0
        Dim Adiantamento As Long = 0
        Dim it As Integer
        Dim iID As Integer
        Dim iAF As Short = 0
        ' Running total of all inserted advance amounts, shown in the final message, the log and
        ' the report total.
        Dim CalculosExtras As Long
        Dim Aviso As String

        ' With nTabMOV set to 2 the read result lands in xTabMOV2; it is set back to 0 so later
        ' TABMOV reads use their usual table.
        nTabMOV = 2
        Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 165, "N", 0, "", -1, "registro")
        nTabMOV = 0
        ' Flag avoids scanning xTabMOV2 for each employee when no earlier movements exist.
        If xTabMOV2.Rows.Count > 0 Then TEM_tabmov2 = 1

        If Memo > 0 Then
            ' ZeroAntes formats MemoID into CampoZero at width 6, which is then used in the second
            ' memo header.
            MemoID = 520000
            ZeroAntes(MemoID, 6)
            Cabec1 = "Memória: (5-1) = CALCULO DO ADIANTAMENTO"
            Cabec2 = "Memória: " & CampoZero & " = CALCULO DO ADIANTAMENTO:  Informações Iniciais válidas para todos os Cálculos deste Adiantamento"
        End If

        If Memo > 0 Then
            Nova_Linha()
            ' Documents in the memo how parameter 20 sets the month's day base, followed by the
            ' resulting QtdDiasTrabMes for the current month.
            mLinhas(ELmLinhas) = Space(18) & "Parametro 20 = "
            If mPara1(20) = "0" Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "0 Sempre 30 dias exceto mes de Fevereiro que pode ser 28 ou 29"
            If mPara1(20) = "1" Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "1 Sempre 30 dias independente do mes:  Atenção com Fevereiro"
            If mPara1(20) = "2" Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "2 indica que devemos tomar como base a qtd real de dias do mes."
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " Assim para " & MesesNomes(Mes) & " será" & Str(QtdDiasTrabMes) & " dias."
        End If

        If Memo > 0 Then
            ' Closes the common-information part of the memo; the last literal line is written
            ' into mLinhas as text like any other line.
            Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
            Nova_Linha() : mLinhas(ELmLinhas) = ""
            Nova_Linha() : mLinhas(ELmLinhas) = ">>>>>   FINAL DAS INFOMAÇÕES E CÁLCULO PARA TODOS - VAMOS PARA O CÁLCULO INDIVIDUAL"
            Nova_Linha() : mLinhas(ELmLinhas) = "SMV = PULAR_PAGINA_CABECALHO"
        End If

        'Inicio Evitar duplicidade - se já existe movimento de ste evento nesta Folha
        'no caso de NORMAL: verifica se há este evento sem folhatipo ou com folhatipo em branco
        'no caso de Simulação - verifica se há o movimento com o Número da Simulação que está em FolhaTipo
        EvitaDUP_Adiantamento_Verifica()
        ' ww1 is shared scratch space, so the verba returned by the duplicate check must be copied
        ' here before any other helper, such as Calculo_Arredondamento, overwrites it.
        Tela_EL = ww1(1)
        'Fim evitar duplicidade

        If ERRO = "E" Then
            ' Duplicate check failed: returns to Frm200 and pops the trace before leaving.
            Load_Frm200()
            ELLocal -= 1 : Exit Sub
        End If


        ' Verbas above 161 mean earlier advances already exist this month; the advance number
        ' shown is Tela_EL minus 160, so verba 162 is advance 2. Earlier advances are kept.
        If Tela_EL > 161 Then
            Resposta = MsgBox("Máximo de Adiantamentos para esta empresa = " & mPara1(41) + Space(30) & vbLf & vbLf & "Este Adiantamento é o de Número " & Str(Tela_EL - 160) & "  - CONFIRMA?", vbYesNo + vbQuestion, "Mensagem 10065:  Cálculo de Adiantamento NÃO APAGA os ANTERIORES")
            ' 6 is the Yes answer of the vbYesNo box; any other answer cancels without
            ' calculating.
            If Resposta <> 6 Then
                Load_Frm200() : ELLocal -= 1 : Exit Sub
            End If
        End If

        ' Access filters are cleared so the absence check covers every employee of the period, not
        ' a single one.
        Acesso_TabCAD = 0 : Leitura_Unica_TABREG = 0
        ELselREG_AFASTA = 0
        Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
        ' The count is copied now because later per-employee calls to Verifica_AFASTAMENTO reuse
        ' the same shared fields.
        OK_afastado = ELselREG_AFASTA
        ' Same reset before the vacation check, so the vacation list also covers all employees for
        ' the payroll dates.
        Acesso_TabCAD = 0 : Leitura_Unica_TABREG = 0
        ELselREG_FERIAS = 0
        Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "I")
        OK_Ferias = ELselREG_FERIAS

        ' No free advance verba is left, so nothing is calculated; the form is hidden and Frm200
        ' reloaded.
        If Tela_EL = 0 Then
            MsgBox("Todos as Verbas de Adiantamento já foram usados este mes." & vbLf & vbLf & "Parâmetro 41 é quem informa a Quantidade Máxima de Adiantamentos" & vbLf & vbLf & "Para Alterar um Parâmetro vá pelo Menu  1-E-1-6", vbInformation, "Mensagem 10065:  Máximo de Adiantamentos para esta empresa = " & mPara1(41))
            Frm400x.Hide()
            Load_Frm200()
        Else

            ' Report headers; Cabec3 aligns the BASE and ADIANTA captions over the two value
            ' columns written later.
            Cabec1 = "Listagem do Calculo do Adiantamento.  Verba: " & Str(Tela_EL)
            Cabec2 = "-------- FUNCIONARIO -----------------------   Data Admissao   %Adiant   ------- VALOR -------"
            Cabec3 = Space(78) & "BASE     ADIANTA"

            'acessa funcionários por Ordem de Código ascendente
            SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro ASC"
            ' Leitura_TABCAD runs the SQLTEXTO set just above and fills xTabCAD.
            Leitura_TABCAD()

            iEL = 0

            If xTabCAD.Rows.Count > 0 Then
                Ordem_Servico()
                ' Progress bar is sized to the last row index, matching the loop bounds below.
                Pbar1_Prepara(xTabCAD.Rows.Count - 1)
                'acessa funcionários por Ordem de Código ascendente
                For it = 0 To xTabCAD.Rows.Count - 1

                    Pbar1_Rotina()
                    xRow_CAD = xTabCAD.Rows(it)
                    'verifica datas admissao e demissao e se há afastamentos ou ferias

                    'Acerto das mensagens
                    iEL = 1
                    ' Clears message slots 1 to 5 left over from the previous employee; the
                    ' Do...Loop While body always runs at least once.
                    Do
                        wmsg(iEL) = ""
                        iEL += 1
                    Loop While iEL <= 5

                    ' Per-employee reset: OK is the eligibility flag, iEL the message counter, and
                    ' the day counters are set again by the absence and vacation checks.
                    OK = 0 : iEL = 0
                    QtdDiasAfastaTotal = 0
                    QtdDiasFerias = 0

                    'Verifica se está ativo ou demitiu com Data de Demissão na Folha Corrente
                    If xRow_CAD.Item("situacao") <> "D" Or (xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) > FolhaUSU) Then OK = 1
                    ' Together with the test above: an employee counts if not dismissed, or if the
                    ' dismissal year-month (first six characters) is after FolhaUSU. Anyone
                    ' admitted after the payroll month is then excluded.
                    If Mid(xRow_CAD.Item("dataadmissao"), 1, 6) > FolhaUSU Then OK = 0
                    If OK = 1 Then
                        ' Sets Valor_Salario_Mes for this employee, which becomes the advance base
                        ' below; on error the routine leaves at once and keeps the report as it
                        ' is.
                        Calculo_SalarioBase(xRow_CAD.Item("salariow"))
                        If ERRO = "E" Then
                            ' Pops the trace and clamps it at zero so a mismatched counter never
                            ' goes negative.
                            ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
                            Exit Sub
                        End If
                        '---------- VALOR_SALARIO_mes --------------------
                        If F10CliN = 803 Or F10CliN = 1339 Then
                            ' For these two client numbers, hourly employees get a month value of
                            ' salariow times 220, replacing the base calculation; for example,
                            ' 1500 gives 330000.
                            If xRow_CAD.Item("tiposal") = "H" Then
                                'Valor do Salário do Mês fixo em 220 horas mensais
                                Valor_Salario_Mes = xRow_CAD.Item("salariow") * 220
                            End If
                            '----------------------------------------------------------
                        End If
                        '--------------------------------------------------------


                        If xRow_CAD.Item("peradiantaw") > 0 Then

                            ' Only employees with positive peradiantaw get here. For example, 40
                            ' means 40 percent of the base, and 500 (above 99) means a fixed 500
                            ' with CampoNUM cleared, so the report shows FIXO.
                            CampoNUM = xRow_CAD.Item("peradiantaw")
                            If CampoNUM > 99 Then
                                Adiantamento = CampoNUM
                                CampoNUM = 0
                            End If

                            ' Scopes the later per-employee absence and vacation checks to this
                            ' registration.
                            Acesso_TabCAD = xRow_CAD.Item("registro")

                            'nao tem demissão ou tem demissão futuro período
                            If xRow_CAD.Item("datademissao") = "0" Or Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) > FolhaUSU Then OK = 1

                            ' The base kept here is printed in the BASE column of the report.
                            Valor_salario_Adiantamento = Valor_Salario_Mes

                            If CampoNUM > 0 Then
                                ' Int truncates the percentage: base 123456 at 40 gives 49382.4,
                                ' stored as 49382.
                                Adiantamento_CALC = Int(Valor_salario_Adiantamento * CampoNUM / 100)
                            Else
                                Adiantamento_CALC = Adiantamento
                            End If

                            '--------------------------------------------------------
                            'Processar Parametros: se Adiantamento é Pago
                            '--------------------------------------------------------
                            'ADMITIDOS NO MES (ATENCAO EXECUTAR ISTO AQUI) 

                            If RTrim(mPara1(42)) <> "1" Then
                                'Para(42) = 0 ==Não descontar o Adiantamento de quem foi admitido no Mês do Adiantamento
                                'Para(42) = 1 =="Sempre: Descontar o Adiantamento de quem foi admitido no Mês do Adiantamento"
                                'Para(42) = 2, 2, 3   =="REGRAS: foi admitido neste mês:  Mas, qual a Proposta??"
                                '-- --- valor inteiro: '  (ADIANTAMENTO não é alterado)
                                '-- -- proporcional: dias trabalhados no mês (ADIANTAMENTO REDUZIDO)
                                '-- --proporcional: dias do mês menos (dias trabalhados no mês ) (ADIANTAMENTO REDUZIDO MAIS AINDA)

                                If Val(Mid(xRow_CAD("dataadmissao"), 1, 6)) = FolhaUSU Then

                                    ' Parameter 42 applies only when the admission year-month
                                    ' equals FolhaUSU; value 1 skips the whole block and the
                                    ' amount computed above stands. Value 0 zeroes the advance for
                                    ' people admitted in the month.
                                    If RTrim(mPara1(42)) = "0" Then
                                        Adiantamento_CALC = 0
                                        iEL += 1 : wmsg(iEL) = "Admitido no mes: Adiantamento zerado. (Parametro 42)"
                                    End If

                                    If RTrim(mPara1(42)) = "1" Then
                                        If CampoNUM > 0 Then
                                            Adiantamento_CALC = Int(Valor_salario_Adiantamento * CampoNUM / 100)
                                        Else
                                            Adiantamento_CALC = Adiantamento
                                        End If
                                        iEL += 1 : wmsg(iEL) = "Admitido no mes: Adiantamento integral. (Parametro 42)"
                                    End If

                                    ' Rule 2 keeps the full advance only up to a day limit read
                                    ' from characters 3-4 of the parameter. With "2 15", an
                                    ' admission on day 10 is paid in full and one on day 20 is
                                    ' zeroed.
                                    If Mid(RTrim(mPara1(42)), 1, 1) = "2" Then
                                        ' The admission day comes from characters 7-8 of
                                        ' dataadmissao.
                                        If Mid(xRow_CAD.Item("dataadmissao"), 7, 2) <= Val(Mid(RTrim(mPara1(42)), 3, 2)) Then
                                            If CampoNUM > 0 Then
                                                Adiantamento_CALC = Int(Valor_salario_Adiantamento * CampoNUM / 100)
                                            Else
                                                Adiantamento_CALC = Adiantamento
                                            End If
                                            iEL += 1 : wmsg(iEL) = "Admitido no mes ate dia " & Mid(RTrim(mPara1(42)), 3, 2) & ": Adiantamento Integral. (Parametro 42)"
                                        Else
                                            Adiantamento_CALC = 0
                                            iEL += 1 : wmsg(iEL) = "Admissao no mes depois do dia " & Mid(RTrim(mPara1(42)), 3, 2) & ": Adiantamento zerado. (Parametro 42)"
                                        End If
                                    End If

                                    If Mid(RTrim(mPara1(42)), 1, 1) = "3" Then
                                        ' Recomputes the worked days for this employee before
                                        ' prorating, so QtdDiasTrabMes reflects the admission
                                        ' date.
                                        Calculo_Qtd_Dias_Trabalhados_Mes()
                                        If CampoNUM > 0 Then
                                            Adiantamento_CALC = Int(Valor_salario_Adiantamento * CampoNUM / 100)
                                        Else
                                            Adiantamento_CALC = Adiantamento
                                        End If
                                        ' Proration with rounding half up: 1000 with 20 worked
                                        ' days of 30 gives 666.67 + 0.5, truncated to 667.
                                        Adiantamento_CALC = Int(Adiantamento_CALC * QtdDiasTrabMes / QtdDiasBaseMes + 0.5)
                                        iEL += 1 : wmsg(iEL) = "Admitido no mes: Adiantamento proporcional:" + Str(QtdDiasTrabMes) + " /" & Str(QtdDiasBaseMes)
                                    End If

                                    If Mid(RTrim(mPara1(42)), 1, 1) = "4" Then
                                        ' Rule 4 combines the day limit of rule 2 with proration
                                        ' from the admission day to the month's end.
                                        If Mid(xRow_CAD("dataadmissao"), 7, 2) <= Val(Mid(RTrim(mPara1(42)), 3, 2)) Then
                                            If CampoNUM > 0 Then
                                                Adiantamento_CALC = Int(Valor_salario_Adiantamento * CampoNUM / 100)
                                            Else
                                                Adiantamento_CALC = Adiantamento
                                            End If
                                            ' Days counted include the admission day: with a
                                            ' 30-day base and admission on day 11, 30 - 11 + 1 =
                                            ' 20, so 1000 becomes 667.
                                            Adiantamento_CALC = Int(Adiantamento_CALC * (QtdDiasBaseMes - Val(Mid(xRow_CAD("dataadmissao"), 7, 2)) + 1) / QtdDiasBaseMes + 0.5)
                                            iEL += 1 : wmsg(iEL) = "Admitido no mes ate dia " & Mid(RTrim(mPara1(42)), 3, 2) & ": Adiantamento proporcional:" + Str(QtdDiasBaseMes - Val(Mid(xRow_CAD("dataadmissao"), 7, 2)) + 1) & " /" & Str(QtdDiasBaseMes)
                                        Else
                                            Adiantamento_CALC = 0
                                            iEL += 1 : wmsg(iEL) = "Admitido no mes depois do dia " & Mid(RTrim(mPara1(42)), 3, 2) & ": Adiantamento zerado."
                                        End If
                                    End If

                                End If

                            End If

                                '------------------------------------------------------------
                                'VERIFICAR AFASTAMENTOS DENTRO DELE E A REGRA DO Parametro 44
                                '------------------------------------------------------------

                                'Tem afastamento dentro dele
                                If OK_afastado > 0 Then
                                    ' Checks whether this registration is in the absence list
                                    ' collected before the loop; only then are the parameter 44
                                    ' rules applied.
                                    TEM_afastado = 0
                                    For iAF = 1 To OK_afastado
                                        If xRow_CAD.Item("registro") = mselREG_AFASTA(iAF) Then TEM_afastado = 1
                                    Next
                                    If TEM_afastado = 1 Then
                                        'Estamos vendo que Fulano tem Afastamentos dentro desta Folha...
                                        If RTrim(mPara1(44)) = "2" Or RTrim(mPara1(44)) = "4" Then
                                            ' Parameter 44 values 2 and 4 first test whether the
                                            ' employee is absent today; the other values use the
                                            ' whole payroll period.
                                            Verifica_AFASTAMENTO(HojeInvertido, HojeInvertido, "II")
                                        Else
                                            Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
                                        End If
                                        ' Maternity and medical-certificate days are subtracted,
                                        ' so only other kinds of absence trigger the rules below.
                                        If QtdDiasAfastaTotal - QtdDiasAfastaMater - QtdDiasAfastaAtestado > 0 Then
                                            ' Uses the last absence entry: characters 1-6 are the
                                            ' start year-month and 9-16 the end date. A start
                                            ' before this payroll with an end of 0 means the
                                            ' employee has not returned, so the advance is zeroed
                                            ' whatever parameter 44 says.
                                            If Val(Mid(mAfastaDATAS(ELafasta), 1, 6)) < FolhaUSU And Val(Mid(mAfastaDATAS(ELafasta), 9, 8)) = 0 Then

                                                Adiantamento_CALC = 0
                                                iEL += 1 : wmsg(iEL) = "Adiantamento ZERADO porque teve Afastamento Anterior a essa Folha SEM retorno ainda"

                                            Else

                                                ' Parameter 44: 0 zeroes, 1 and 2 keep the amount (2
                                                ' only gets here when absent today), 3 and 4
                                                ' prorate, and 5 applies its own rule.
                                                If RTrim(mPara1(44)) = "0" Then
                                                    Adiantamento_CALC = 0
                                                    iEL += 1 : wmsg(iEL) = "Afastamento no mes: Adiantamento zerado. (Parametro 44)"
                                                ElseIf RTrim(mPara1(44)) = "1" Then
                                                    iEL += 1 : wmsg(iEL) = "Afastamento no mes mas Adiantamento fica Integral. (Parametro 44)"
                                                ElseIf RTrim(mPara1(44)) = "2" Then
                                                    iEL += 1 : wmsg(iEL) = "Afastamento no mes mas Adiantamento Normal porque nao está Afastado HOJE. (Parametro 44)"
                                                ElseIf RTrim(mPara1(44)) = "3" Then
                                                    ' Certificate days are added back: with a 30-day
                                                    ' base, 10 days absent and 4 of them certificate
                                                    ' days, 30 - 10 + 4 = 24, so 1000 becomes 800.
                                                    Adiantamento_CALC = Int(Adiantamento_CALC * (QtdDiasBaseMes - QtdDiasAfastaTotal + QtdDiasAfastaAtestado) / QtdDiasBaseMes + 0.5)
                                                    iEL += 1 : wmsg(iEL) = "Afastado no mes: Adiantamento Proporcional " + Str(QtdDiasBaseMes - QtdDiasAfastaTotal + QtdDiasAfastaAtestado) & " /" & Str(QtdDiasBaseMes)
                                                    If QtdDiasAfastaAtestado > 0 Then wmsg(iEL) = wmsg(iEL) & "         Dias de Atestado =" & Str(QtdDiasAfastaAtestado)
                                                ElseIf RTrim(mPara1(44)) = "4" Then
                                                    ' Rule 4 last queried only today's date, so the
                                                    ' whole payroll period is queried again to get the
                                                    ' month's day counts before prorating.
                                                    Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
                                                    Adiantamento_CALC = Int(Adiantamento_CALC * (QtdDiasBaseMes - QtdDiasAfastaTotal + QtdDiasAfastaAtestado) / QtdDiasBaseMes + 0.5)
                                                    iEL += 1 : wmsg(iEL) = "Afastamento no mes: Proporcional " + Str(QtdDiasBaseMes - QtdDiasAfastaTotal + QtdDiasAfastaAtestado) & " /" & Str(QtdDiasBaseMes)
                                                    If QtdDiasAfastaAtestado > 0 Then wmsg(iEL) = wmsg(iEL) & "         Dias de Atestados =" & Str(QtdDiasAfastaAtestado)
                                                ElseIf RTrim(mPara1(44)) = "5" Then
                                                    'Este é o 4 + Não reduz para quem está voltando neste mês. Acima de 20 dias afastado não recebe

                                                    Verifica_AFASTAMENTO(FolhaUSU_DataI, HojeInvertido, "II")

                                                    ' Rule 5 queries from the payroll start up to today.
                                                    ' An absence starting this month leaves the amount
                                                    ' unchanged; otherwise the amount is prorated only
                                                    ' when certificate days exist, and zeroed above 20
                                                    ' absence days.
                                                    If Val(Mid(mAfastaDATAS(ELafasta), 1, 6)) = FolhaUSU Then
                                                        iEL += 1 : wmsg(iEL) = "Houve Afastamento iniciando esse mes: Adiantamento NÃO reduzido conforme Parametro 44 = 5"
                                                    Else
                                                        If QtdDiasAfastaAtestado > 0 Then
                                                            Adiantamento_CALC = Int(Adiantamento_CALC * (QtdDiasBaseMes - QtdDiasAfastaTotal + QtdDiasAfastaAtestado) / QtdDiasBaseMes + 0.5)
                                                            iEL += 1 : wmsg(iEL) = "Afastamento no mes: Proporcional " + Str(QtdDiasBaseMes - QtdDiasAfastaTotal + QtdDiasAfastaAtestado) & " /" & Str(QtdDiasBaseMes) + "  Dias de Atestados =" & Str(QtdDiasAfastaAtestado)
                                                        End If
                                                        If QtdDiasAfastaTotal > 20 Then
                                                            Adiantamento_CALC = 0 : iEL += 1 : wmsg(iEL) = "Afastado anterior"
                                                        End If
                                                    End If

                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                '----------------------------------------------------------------------------------------------------
                                'Parametro 43 =(proporcional, Integral ou Sem Desconto??)	FERIAS - processa igual ao adiantamento??
                                '----------------------------------------------------------------------------------------------------
                                If OK_Ferias > 0 Then
                                    ' Checks whether this registration is in the vacation list
                                    ' collected before the loop; only then are the parameter 43
                                    ' rules applied.
                                    TEM_Ferias = 0
                                    For iAF = 1 To OK_Ferias
                                        If xRow_CAD.Item("registro") = mselREG_Ferias(iAF) Then TEM_Ferias = 1
                                    Next
                                    If TEM_Ferias = 1 Then

                                        If RTrim(mPara1(43)) = "2" Then
                                            ' Parameter 43 value 2 asks whether the employee is on
                                            ' vacation today; the other values count vacation days
                                            ' in the payroll period.
                                            Verifica_FERIAS(HojeInvertido, HojeInvertido, "I")
                                        Else
                                            Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "I")
                                        End If
                                        If QtdDiasFerias > 0 Then

                                            ' Client 690 ignores parameter 43 and uses its own
                                            ' date rule on the month's last vacation entry.
                                            If F10Cliente = 690 Then
                                                Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "I")
                                                If QtdDiasFerias > 0 Then
                                                    ' Characters 1-6 and 7-8 of the vacation entry are
                                                    ' the start year-month and day, and 9-14 and 15-16
                                                    ' the end year-month and day. A start in this
                                                    ' payroll up to day 15 zeroes the advance; otherwise
                                                    ' an end in this payroll after day 10 zeroes it.
                                                    If Val(Mid(mFeriasDatas(ELFerias), 1, 6)) = FolhaUSU And Val(Mid(mFeriasDatas(ELFerias), 7, 2)) <= 15 Then
                                                        Adiantamento_CALC = 0
                                                        iEL += 1 : wmsg(iEL) = "NAO recebe pq Ferias Começou depois do dia 15"
                                                    ElseIf Val(Mid(mFeriasDatas(ELFerias), 9, 6)) = FolhaUSU And Val(Mid(mFeriasDatas(ELFerias), 15, 2)) > 10 Then
                                                        Adiantamento_CALC = 0
                                                        iEL += 1 : wmsg(iEL) = "NAO recebe pq Ferias TERMINOU depois do dia 10"
                                                    End If
                                                End If
                                            Else
                                                'Parametro 43=(sem desconto, proporcional, Integral ou Sem Desconto??)	
                                                If RTrim(mPara1(43)) = "0" Then
                                                    ' Parameter 43: 0 zeroes, 1 keeps the full amount, 2
                                                    ' zeroes (only reached when on vacation today), 3
                                                    ' prorates, and 4 zeroes or prorates by return day.
                                                    Adiantamento_CALC = 0
                                                    iEL += 1 : wmsg(iEL) = "Ferias no mes: Adiantamento zerado. (Parametro 43=0)"
                                                ElseIf RTrim(mPara1(43)) = "1" Then
                                                    iEL += 1 : wmsg(iEL) = "Ferias no mes mas Adiantamento fica Integral. (Parametro 43=1)"
                                                ElseIf RTrim(mPara1(43)) = "2" Then
                                                    Adiantamento_CALC = 0
                                                    iEL += 1 : wmsg(iEL) = "Adiantamento = ZERO porque está de Ferias HOJE. (Parametro 43=2)"
                                                ElseIf RTrim(mPara1(43)) = "3" Then
                                                    ' Vacation proration: a 30-day base with 10 vacation
                                                    ' days keeps 20/30, so 1000 becomes 667.
                                                    Adiantamento_CALC = Int(Adiantamento_CALC * (QtdDiasBaseMes - QtdDiasFerias) / QtdDiasBaseMes + 0.5)
                                                    iEL += 1 : wmsg(iEL) = "Ferias no mes: Adiantamento Proporcional " + Str(QtdDiasFerias) & " /" & Str(QtdDiasBaseMes)
                                                ElseIf RTrim(mPara1(43)) = "4" Then
                                                    'Regra que usamos na Sede em 2017.
                                                    'Se o Funcionário voltou no dia 15 do mês ou depois então *** Elimino *** o pagamento do Adiantamento 
                                                    If Mid(mFeriasDatas(ELFerias), 15, 2) >= 15 Then
                                                        ' Rule 4 reads the return day from characters 15-16
                                                        ' of the last vacation entry; day 15 or later zeroes
                                                        ' the advance.
                                                        Adiantamento_CALC = 0
                                                        iEL += 1 : wmsg(iEL) = "Férias no mes: Voltando depois dia 15 ou depois.  Adiantamento = ZERO"
                                                    Else
                                                        ' An earlier return prorates the same way as rule 3.
                                                        Adiantamento_CALC = Int(Adiantamento_CALC * (QtdDiasBaseMes - QtdDiasFerias) / QtdDiasBaseMes + 0.5)
                                                        iEL += 1 : wmsg(iEL) = "Férias no mes: Proporcional " + Str(QtdDiasFerias) & " /" & Str(QtdDiasBaseMes)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            ' Every reason message counts, including those for zeroed advances,
                            ' which keeps the final log running in that case.
                            QTD_Adiantamento += iEL

                            '-----------------------------------
                            If xRow_EMP.Item("valor_arredondar_adq") > 0 And CampoNUM > 0 Then
                                ' Rounding applies only to percentage advances when the company
                                ' has a rounding value; the rounded result is returned in ww1(0).
                                Calculo_Arredondamento(Adiantamento_CALC)
                                Adiantamento_CALC = ww1(0)
                            End If

                            '+ ESPECIFICOS DE VARIOS CLIENTES (E NAO LEI) =====================
                            'Para esta Empresa: Jovem Aprendiz (categoria 103 do e-Social) recebe 40% do valor calculado na rotina especial



                            If F10Cliente = 689 Then
                                ' Client 689 apprentices (e-Social category 103) replace whatever
                                ' the rules above produced with 40% of MMOVV(1, 0), truncated; for
                                ' example, 1000 gives 400.
                                If xRow_CAD.Item("esocial_tab01_categoriaw") = 103 Then
                                    Especial_000689_TALVANEX_JovemAprendiz()
                                    Adiantamento_CALC = Int(MMOVV(1, 0) * 0.4)
                                End If
                            End If


                            ' Only positive amounts are written; zeroed employees can still appear
                            ' in the report through their messages.
                            If Adiantamento_CALC > 0 Then

                                ' Reset per employee so a value found for an earlier registration
                                ' is never subtracted here.
                                Valor_salario_Mes_J = 0
                                If TEM_tabmov2 = 1 Then
                                    For iID = 0 To xTabMOV2.Rows.Count - 1
                                        xRow_MOV2 = xTabMOV2.Rows(iID)
                                        ' Takes the first earlier movement with the same
                                        ' registration and stops scanning.
                                        If xRow_MOV2.Item("registro") = xRow_CAD.Item("registro") Then
                                            Valor_salario_Mes_J = xRow_MOV2.Item("valor")
                                            Exit For
                                        End If
                                    Next
                                End If


                                ' ZeroAntes returns in CampoZero, so each padded value is copied
                                ' to wws right after the call: company code at width 4,
                                ' registration at width 8.
                                ZeroAntes(xRow_EMP.Item("codigo"), 4)
                                wws(1) = CampoZero

                                ZeroAntes(xRow_CAD.Item("registro"), 8)
                                wws(2) = CampoZero

                                wws(3) = Str(FolhaUSU)
                                wws(4) = Str(Tela_EL)
                                wws(5) = FolhaUSU_Tipo
                                wws(6) = Str(Tela_EL)
                                'Folhatipo - eu pensava em gravar nele o número do adiantamento 
                                If RTrim(wws(6)) = "" Then wws(6) = "0"
                                ' The complemento column is written as "0" whatever the verba.
                                wws(6) = "0"
                                ' The qtd column stores the percentage, or 0 for a fixed amount.
                                wws(7) = Str(CampoNUM)

                                'Se existe o Vantagem, grava a Diferença. 
                                ZeroAntes(Adiantamento_CALC - Valor_salario_Mes_J, 10)
                                ' The value written is the calculated advance minus any earlier
                                ' movement, padded to width 10: for example, 1000 calculated and
                                ' 300 already present writes 700.
                                wws(8) = CampoZero

                                wws(9) = "0001"
                                wws(10) = "A"
                                wws(11) = Str(AcessoFixo_TabUSU)
                                wws(12) = Str(nOS)

                                ' Inserts the movement with situacao 'A' and folhaseq '1'; the
                                ' other columns come from the wws fields built above, in the same
                                ' order.
                                SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, folhaseq, verba, folhatipo, complemento, qtd, valor, lote, origem, usuario, os) VALUES ('" & wws(1) & "','" & "A" & "','" & wws(2) & "','" & wws(3) & "','" & "1" & "','" & wws(4) & "','" & wws(5) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & wws(12) & "')"

                                Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                                Verba_FAdiantamento += 1
                                ' The total adds the full calculated advance, not the difference
                                ' written to tabmov.
                                CalculosExtras += Adiantamento_CALC

                            End If

                            ' An employee is listed when paid or when any reason message exists,
                            ' so zeroed advances show why.
                            If Adiantamento_CALC > 0 Or iEL > 0 Then

                                ' BarraData is called before wd is used in the report line below.
                                BarraData(xRow_CAD.Item("dataadmissao"), "I")
                                If CampoNUM > 0 Then
                                    wwsNew(3) = Str(CampoNUM) & "%"
                                Else
                                    wwsNew(3) = "FIXO"
                                End If

                                Nova_Linha()
                                'MOSTRAR O SALÁRIO BASE NO RELATÓRIO
                                PONTUA(Valor_salario_Adiantamento, 2)
                                ' PONTUA writes its result into wwsNew(1), so the formatted base
                                ' is moved to wwsNew(2) before the advance is formatted into
                                ' wwsNew(1).
                                wwsNew(2) = wwsNew(1)
                                PONTUA(Adiantamento_CALC, 2)
                                ZeroAntes(xRow_CAD.Item("registro"), 6)
                                ' Fixed-width line: the registration padded to 6 digits, the name
                                ' padded to 41 characters, then the admission date, the percent or
                                ' FIXO, the base and the advance, each right-aligned with Space.
                                mLinhas(ELmLinhas) = CampoZero & "-" & (RTrim(xRow_CAD.Item("nome"))) & Space(41 - Len(RTrim(xRow_CAD.Item("nome")))) & wd & Space(12 - Len(wwsNew(3))) & wwsNew(3) & Space(14 - Len(wwsNew(2))) & wwsNew(2) & Space(12 - Len(wwsNew(1))) & wwsNew(1)
                                ' Reason messages are printed only when the chk405 box on Frm400x
                                ' is checked.
                                If Frm400x.chk405.Checked Then
                                    For iID = 1 To iEL
                                        Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(40) & ">>>>> " & wmsg(iID)
                                    Next
                                End If

                            End If

                        End If

                    End If

                Next

                ' Refreshes CampoZero with the company code for the warning text below.
                ZeroAntes(xRow_EMP.Item("codigo"), 4)

                ' No row was written, which usually means no employee had a usable percentage.
                If Verba_FAdiantamento = 0 Then
                    MsgBox("NENHUM ADIANTAMENTO CALCULADO - Verifique os Percentuais" + vbLf + vbLf + CampoZero + " - " + xRow_EMP.Item("nomefantasia"), vbQuestion, "Mensagem 10063:  Final do Cálculo do Adiantamento")
                Else
                    ' The total message box is shown only when fewer than two companies are being
                    ' processed.
                    If ELEmpresas < 2 Then
                        PONTUA(CalculosExtras, 2)
                        ZeroAntes(xRow_EMP.Item("codigo"), 4)
                        MsgBox("ADIANTAMENTO(S) CALCULADO(S): " + Str(Verba_FAdiantamento) + " Valor Total = R$ " & wwsNew(1), vbQuestion, "Mensagem 10064:  Final do Cálculo do Adiantamento Número:" & Str(Tela_EL - 160))
                    End If
                End If

                ' Logging and the tabempresas stamp run when any advance was recorded, and
                ' also when only messages were produced.
                If Verba_FAdiantamento > 0 Or QTD_Adiantamento > 0 Then

                    ' wwsNew(1) was overwritten inside the loop, so the total is formatted again
                    ' before building the log text.
                    PONTUA(CalculosExtras, 2)
                    Aviso = "Adiantamento(s) Calculado(s): " & Str(Verba_FAdiantamento) & " na verba " & Str(Tela_EL) & " no Valor Total de R$ " & wwsNew(1)
                    Gravacao_LOG(wwTimer3x, 0, Aviso)

                    ' Records which verba was calculated and when. The hour and minute are taken
                    ' from characters 12-13 and 15-16 of the current date-time text.
                    SQLTEXTO = "UPDATE tabempresas SET adianta_calculado_numero = " & Str(Tela_EL) & " ,adianta_calculado_data = '" & HojeInvertido & "' ,adianta_calculado_hora = '" & RTrim(Mid(System.DateTime.Now, 12, 2) & Mid(System.DateTime.Now, 15, 2)) & "' WHERE codigo = " & Str(Empresa_Codigo)
                    Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")

                    'TIREI TOTALIZADOR MENSAL PARA ADIANTAMENTO POIS EXISTEM VÁRIAS VERBAS DE ADIANTAMENTO.
                    PONTUA(CalculosExtras, 2)
                    ' The report total is formatted once more because the log call above may have
                    ' reused wwsNew.
                    Nova_Linha() : mLinhas(ELmLinhas) = ""
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(46) & "Total do Adiantamento Calculado: " & Space(15 - Len(wwsNew(1))) & wwsNew(1)

                    'FORÇAR MUDANÇA DE PÁGINA
                    Linha_Atual_Pagina = 999
                    ' With the current line set to 999 and the page counter cleared, the next
                    ' report output starts a new page.
                    Pagina = 0

                Else
                    ' Nothing was calculated or reported, so a single-company run goes back to
                    ' Frm200.
                    If ELEmpresas < 2 Then
                        Load_Frm200()
                    End If
                End If

            End If

        End If

        ' Runs on every path that reaches the end, including the no-verba path; the trace pop is
        ' clamped at zero.
        Frm200_Mensagem2()
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
