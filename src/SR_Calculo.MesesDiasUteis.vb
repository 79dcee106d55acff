' Computes two counters that the payroll calculation reads from shared module state: the months
' worked in the year and the working days in the payroll period. Both routines push their name
' onto LocalPro through ELLocal on entry and pop it on every exit, clamping at zero. The first
' starts from a base of 12 months, or the current month for type "A". It subtracts the months
' before an admission in the same year, and one more when the admission day falls late in its
' month. The second walks each day from FolhaUSU_DataI to FolhaUSU_DataF. It adds a day only when
' that day is a scheduled working day, clears the vacation, absence and suspension checks, and is
' not a holiday. It writes the kinds of interruption found into wwsNew(1).
Partial Module SR_Calculo
    Sub Calculo_Qtd_Meses_Trabalhados_Ano()

        ' Pushes this routine's name so LocalPro(ELLocal) names the active calculation; the
        ' matching pop is at the end.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Qtd_Meses_Trabalhados_Ano"

        Dim w As Integer

        ' Dates are yyyymmdd strings, so characters 1-4 are the year, 5-6 the month and 7-8 the
        ' day.
        Mes = Val(Mid(FolhaUSU_DataF, 5, 2))

        ' Called with the payroll year before QtdDiasMes(Mes) is indexed further down, so that
        ' lookup depends on this call running first.
        Call SR_Verifica.Verifica_UltimoDia_Cada_Mes(Val(Mid(FolhaUSU_DataF, 1, 4)))

        ' Memo > 0 turns on the calculation printout; each printed line is a Nova_Linha call
        ' followed by filling mLinhas(ELmLinhas).
        If Memo > 0 Then
            MemoID = 122012
            Call SubRot.ZeroAntes(MemoID, 6)
            Call SR_Print.Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Calculo dos Dias Trabalhados e verificacao de reducao se admitido no ano"
        End If

        If mPara1(20) = "0" Then
            If Mid(FolhaUSU_DataF, 5, 2) = "02" Then
                w = Val(Mid(FolhaUSU_DataF, 7, 2))
            End If
        ElseIf mPara1(20) = "1" Then
            w = 30
        ElseIf mPara1(20) = "2" Then
            w = Val(Mid(FolhaUSU_DataF, 7, 2))
        End If

        ' FOLHA MENSAL POR DADO PADRAO
        QtdDiasTrabMes = 12
        ' FOLHA DE RESCISAO
        If FolhaUSU_Tipo = "1" Then QtdDiasTrabMes = 12
        ' FOLHA DE ADIANTAMENTO
        If FolhaUSU_Tipo = "A" Then
            ' For type "A" the base is the month of the end date, with month 11 raised to 12; for
            ' example, month 11 gives 12 and month 6 gives 6.
            QtdDiasTrabMes = Val(Mid(FolhaUSU_DataF, 5, 2))
            If Val(Mid(FolhaUSU_DataF, 5, 2)) = 11 Then
                QtdDiasTrabMes = 12
            End If
        End If

        ' An employee admitted in an earlier year keeps the base count unchanged.
        If Mid(xRow_CAD.Item("dataadmissao"), 1, 4) <> Mid(FolhaUSU_DataF, 1, 4) Then
            If Memo > 0 Then
                Call SR_Print.Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Funcionario NAO foi Admitido neste ANO. Total de Meses Base = 12"
            End If
        Else
            Dia = CShort(Val(Mid(xRow_CAD.Item("dataadmissao"), 7, 2)))
            Mes = CShort(Val(Mid(xRow_CAD.Item("dataadmissao"), 5, 2)))
            ' Keeps only the months from admission to the base month inclusive; for example, base
            ' 12 and admission month 4 give 12 - 4 + 1 = 9.
            QtdDiasTrabMes = QtdDiasTrabMes - Mes + 1

            ' For client number 689 on a type "A" payroll, one more month is removed.
            If F10CliN = 689 And FolhaUSU_Tipo = "A" Then
                QtdDiasTrabMes = QtdDiasTrabMes - 1
            End If

            If Memo > 0 Then
                Call SubRot.BarraData(xRow_CAD.Item("dataadmissao"), "I")
                Call SR_Print.Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Funcionario foi Admitido em " + wd + " portanto neste ANO. Mes =" + Str(Mes)
                Call SR_Print.Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Meses Trabalhados então:  Mes Atual - Mes Admissão + 1 = " + Str(QtdDiasTrabMes)
                If F10CliN = 689 And FolhaUSU_Tipo = "A" Then
                    Call SR_Print.Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Especial TALVANEX em 18/11/2022:  Admitido no Ano não Conta mes 12 no Adiantamento do 13 Salário"
                End If
            End If

            ' Drops the admission month when the employee joined after its midpoint. The cut-off
            ' day is 17 for 31-day months, 16 for 30, 15 for 29 and 14 for 28. For example,
            ' admission on day 20 of a 30-day month turns 9 months into 8.
            If QtdDiasMes(Mes) = 31 Then
                If Dia > 17 Then
                    QtdDiasTrabMes = QtdDiasTrabMes - 1
                    If Memo > 0 Then
                        Call SR_Print.Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Dia Admissao depois do dia 17 em mes de 31 dias.  Reduzir 1 mes.  Meses =" + Str(QtdDiasTrabMes)
                    End If
                End If
            ElseIf QtdDiasMes(Mes) = 30 Then
                If Dia > 16 Then
                    QtdDiasTrabMes = QtdDiasTrabMes - 1
                    If Memo > 0 Then
                        Call SR_Print.Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Dia Admissao depois do dia 16 em mes de 30 dias.  Reduzir 1 mes.  Meses =" + Str(QtdDiasTrabMes)
                    End If
                End If
            ElseIf QtdDiasMes(Mes) = 29 Then
                If Dia > 15 Then
                    QtdDiasTrabMes = QtdDiasTrabMes - 1
                    If Memo > 0 Then
                        Call SR_Print.Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Dia Admissao depois do dia 15 em mes de 29 dias.  Reduzir 1 mes.  Meses =" + Str(QtdDiasTrabMes)
                    End If
                End If
            ElseIf QtdDiasMes(Mes) = 28 Then
                If Dia > 14 Then
                    QtdDiasTrabMes = QtdDiasTrabMes - 1
                    If Memo > 0 Then
                        Call SR_Print.Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Dia Admissao depois do dia 14 em mes de 28 dias.  Reduzir 1 mes.  Meses =" + Str(QtdDiasTrabMes)
                    End If
                End If
            End If
            If Memo > 0 Then
                Call SR_Print.Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
            End If
        End If

        ' Pops the routine name; the clamp keeps ELLocal from going negative if pushes and pops
        ' are unbalanced.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    ''' <summary>
    ''' Counts working days one calendar day at a time and leaves the result in QtdDiasUteisTrabMes.
    ''' It also leaves a slash-separated list of interruption kinds in wwsNew(1).
    ''' </summary>
    Sub Calculo_Qtd_Dias_Uteis_Trabalhados_Mes()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Qtd_Dias_Uteis_Trabalhados_Mes"

        Dim Contador As Short
        Dim Memo10 As Short
        Dim w As Integer = 0
        Dim Dia_Inicial As String
        Dim Dia_Final As String
        Dim Memo_Inicial As String
        Dim QUAL As Short = 0
        Dim QUAL_Faltas As Short = 0
        Dim QUAL_Suspens As Short = 0
        Dim FalT As String
        Dim xxHoras As Short = 0
        Dim DX As Short = 0
        Dim CX As Short = 0
        Dim Msgs_Mensagem As String = ""

        Dia_Inicial = FolhaUSU_DataI
        Dia_Final = FolhaUSU_DataF
        Memo_Inicial = FolhaUSU_DataI

        QtdDiasUteisTrabMes = 0
        ' Memo is zeroed inside the day loop so the per-day checks print nothing, and is restored
        ' from Memo10 after the loop.
        Memo10 = CShort(Memo)

        ' The schedule table mHora is filled on demand when no rows are loaded yet.
        If ELHora = 0 Then
            Call SR_Preenche.Preenche_Matriz_Hora("")
        End If

        ' Identificar a Linha da Matriz Horario, a partir do codigo do horario que esta no Cadastro de Funcionarios
        For CX = 1 To ELHora
            ' Matches the employee's schedule code against the first six characters of each mHora
            ' row; CX keeps the matching row index.
            If xRow_CAD.Item("horariow") = Val(Mid(mHora(CX), 1, 6)) Then
                Exit For
            End If
        Next

        ' Characters 10-15 of the schedule row mark a rotating ("ESCALA") schedule, which is
        ' counted from a list of day numbers instead of the calendar.
        If UCase(Mid(mHora(CX), 10, 6)) = "ESCALA" Then
            ' For client 2039 while ww1(61) is not 6161, the count is fixed by month and the
            ' routine returns at once. Vacations and absences are not checked. The count is 16 for
            ' 31-day months, 14 for February, 25 for month 9 and 15 otherwise; schedule code 6
            ' gives 26, 24 and 25.
            If F10CliN = 2039 And ww1(61) <> 6161 Then
                ' Até passar a 2ª fase  Setembro/22
                QtdDiasUteisTrabMes = 15
                Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                    QtdDiasUteisTrabMes = 16
                End If
                If Mes = 2 Then
                    QtdDiasUteisTrabMes = 14
                End If
                If Mes = 9 Then
                    QtdDiasUteisTrabMes = 25
                End If
                ' SEXTA-FEIRA com 5 SEMANAS NO MES.
                If xRow_CAD.Item("horariow") = 6 Then
                    QtdDiasUteisTrabMes = 26
                    Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                    If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                        QtdDiasUteisTrabMes = 26
                    End If
                    If Mes = 2 Then
                        QtdDiasUteisTrabMes = 24
                    End If
                    If Mes = 9 Then
                        QtdDiasUteisTrabMes = 25
                    End If
                End If

                ' This early return must pop ELLocal itself, because it skips the pop at the end.
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then
                    ELLocal = 0
                End If
                Exit Sub
            End If
            ' nTabREG is 3 only for this read and is reset at once; rows are ordered newest first
            ' by data1i, then save date and time.
            nTabREG = 3
            Call SR_Leitura.Leitura_TabREG(0, "1", "183", 0, 0, 0, 0, 0, 0, 0, 0, "", "data1i DESC, datagravacao DESC, horagravacao DESC")
            nTabREG = 0
        End If

        ' Vacation days over the whole period decide, through QUAL, whether the per-day check
        ' looks at vacations at all.
        Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")
        If QtdDiasFerias > 0 Then
            QUAL = QtdDiasFerias
        End If
        If QtdDiasFerias > 0 Then
            Msgs_Mensagem = "FERIAS/"
        End If

        ' When p1 is 261217, absences and suspensions are looked up in the whole previous month
        ' instead of the payroll period.
        If p1 <> 261217 Then
            Call Verifica_FALTAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            If QtdDiasFaltas > 0 Then
                QUAL_Faltas = QtdDiasFaltas
            End If
            If QtdDiasFaltas > 0 Then
                Msgs_Mensagem = Msgs_Mensagem + "FALTAS/"
            End If

            Call Verifica_SUSPENSOES(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            If QtdDiasSuspensao > 0 Then
                QUAL_Suspens = QtdDiasSuspensao
            End If
            If QtdDiasSuspensao > 0 Then
                Msgs_Mensagem = Msgs_Mensagem + "SUSP/"
            End If
        Else
            '-----------------------------------------------------------------
            ' Primeiro Montar Datas para pegar o Mes da Folha Anterior
            '-----------------------------------------------------------------
            Dim Ano_P As Short
            Dim Mes_P As Short
            Mes_P = Val(Mid(FolhaUSU_DataI, 5, 2))
            Ano_P = Val(Mid(FolhaUSU_DataI, 1, 4))
            ' Rolls back across the year; for example, a January payroll looks at December of the
            ' previous year.
            Mes_P = Mes_P - 1
            If Mes_P <= 0 Then
                Mes_P = Mes_P + 12
                Ano_P = Ano_P - 1
            End If
            '-----------------------------------------------------------------
            Call ZeroAntes(Ano_P, 4)
            w1s = CampoZero
            Call ZeroAntes(Mes_P, 2)
            w1s = w1s + CampoZero + "01"
            ' The range runs from the 1st to the last day of that month, with February taken as 29
            ' days in a leap year and 28 otherwise.
            If Mes_P = 1 Or Mes_P = 3 Or Mes_P = 5 Or Mes_P = 7 Or Mes_P = 8 Or Mes_P = 10 Or Mes_P = 12 Then
                w2s = Mid(w1s, 1, 6) + "31"
            ElseIf Mes_P = 2 Then
                w2s = Mid(w1s, 1, 6) + If(Date.IsLeapYear(Ano_P), "29", "28")
            Else
                w2s = Mid(w1s, 1, 6) + "30"
            End If
            Call Verifica_FALTAS(w1s, w2s, "II")
            If QtdDiasFaltas > 0 Then
                QUAL_Faltas = QtdDiasFaltas
            End If
            If QtdDiasFaltas > 0 Then
                Msgs_Mensagem = Msgs_Mensagem + "FALTAS/"
            End If

            Call Verifica_SUSPENSOES(w1s, w2s, "II")
            If QtdDiasSuspensao > 0 Then
                QUAL_Suspens = QtdDiasSuspensao
            End If
            If QtdDiasSuspensao > 0 Then
                Msgs_Mensagem = Msgs_Mensagem + "SUSP/"
            End If
        End If

        ' ww1(77) ensures the missing-schedule question is asked at most once per call; later days
        ' reuse the earlier answer in Resposta.
        ww1(77) = 0

REPETE:

        ' Stops the program after 100 passes of the day loop, far more than any month has days, so
        ' a date that never advances cannot loop forever.
        If Contador = 100 Then
            If xTabCAD.Rows.Count > 0 Then
                Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                MsgBox("ERRO 1954-08     Registro " + CampoZero, vbCritical, "ERRO 1954-08")
                End
            Else
                MsgBox("ERRO 1954-08", vbCritical, "ERRO 1954-08")
                End
            End If
        End If
        Contador = Contador + 1

        Memo = 0
        xxHoras = 0
        ' xxHoras ends as 1 for a normal schedule, 2 for a rotating-schedule day that is on the
        ' list, and 0 for a day that is skipped.
        If UCase(Mid(mHora(CX), 10, 6)) <> "ESCALA" Then
            xxHoras = 1
        Else
            If xTabREG3.Rows.Count = 0 Then
                If ww1(77) = 0 Then
                    Resposta = MsgBox("Horário Escala:  " +
                "Funcionário: " + Str(xRow_CAD.Item("registro")) + " - " + RTrim(Mid(xRow_CAD.Item("nome"), 1, 25)) +
                vbLf + vbLf + "Falta informar os Dias Trabalhados (Menu: 1-7-5-6)",
                vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 10364:  Continua?  (Considerarei 15 dias)")
                End If
                ' Any answer other than Yes ends the program; Yes uses the default list of 15 odd
                ' days.
                If Resposta <> vbYes Then
                    End
                End If
                ww1(77) = 1
                '15 Dias
                wwsNew(1) = "010305070911131517192123252729"
                xxHoras = 2
            Else
                ' Uses the register row whose ref1 is the schedule code and whose folha is the
                ' current payroll. Its comentario holds two-digit day numbers, so "0103" means
                ' days 1 and 3. A value shorter than 3 characters falls back to the 15-day list.
                For w = 0 To xTabREG3.Rows.Count - 1
                    xRow_REG3 = xTabREG3.Rows(w)
                    If (xRow_REG3.Item("ref1") = Val(Mid(mHora(CX), 1, 6))) And
                (xRow_REG3.Item("folha") = FolhaUSU) Then
                        wwsNew(1) = xRow_REG3.Item("comentario")
                        If Len(wwsNew(1)) < 3 Then
                            wwsNew(1) = "010305070911131517192123252729"
                        End If
                        For DX = 1 To Len(RTrim(wwsNew(1))) / 2
                            If Val(Mid(Memo_Inicial, 7, 2)) = Mid(wwsNew(1), 2 * (DX - 1) + 1, 2) Then
                                xxHoras = 2
                                Exit For
                            End If
                        Next
                        If xxHoras = 2 Then Exit For
                    End If
                Next
            End If
        End If


        If xxHoras > 0 Then
            ' Builds the flags passed to the combined check. Position 3 becomes N when no vacation
            ' was found, 4 when no absences, 5 when no suspensions, and 6 under the report
            ' generator option. For example, with only suspensions found the flags become
            ' "SSNNSS".
            FalT = "SSSSSSS"
            If QUAL = 0 Then FalT = "SSNSSS"
            If QUAL_Faltas = 0 Then FalT = Mid(FalT, 1, 3) + "N" + Mid(FalT, 5, 2)
            If QUAL_Suspens = 0 Then FalT = Mid(FalT, 1, 4) + "N" + Mid(FalT, 6, 1)
            ' 11/05/2023 BolsaFamila
            If Opcao = "GERADOR_RELATORIOS" Then
                FalT = Mid(FalT, 1, 5) + "N"
            End If

            Call Verifica_DataAdmissao_DataRescisao_Ferias_Faltas_Suspensao_Folha(Memo_Inicial, Memo_Inicial, "II", FalT)

            ' The day goes on to be counted only when the combined check returns all six positions
            ' as N.
            If ERRO = "NNNNNN" Then
                wwsNew(198) = ""
                ' DETECTOR DE ESCALA OU EXPEDIENTE
                If UCase(Mid(mHora(CX), 10, 6)) = "ESCALA" Then

                    ' Ajuste para INSALUBRIDADE
                    wwsNew(198) = "ESC"
                    ' Ver a explicação que tem no SR_Verifica_DataAdmissao_DataRescisao_Ferias_Faltas_Suspensao_Folha (Insalubridade)
                    QtdDiasTrab = 1
                Else
                    wwsNew(151) = Memo_Inicial
                    ' Dia is shared module state; a value of 99 skips the workday check for this
                    ' date.
                    If Dia <> 99 Then Call Verifica_Data_DiaTrabalho(wwsNew(151), "I")
                End If
                If QtdDiasTrab = 1 Then
                    ' DETECTOR DE ESCALA OU EXPEDIENTE
                    If UCase(Mid(mHora(CX), 10, 6)) = "ESCALA" Then
                        ' Rotating-schedule days need no holiday check, since they are listed
                        ' explicitly.
                        QtdDiasUteisTrabMes = QtdDiasUteisTrabMes + 1
                        QtdDiasFeriados = 0
                    Else
                        wwsNew(99) = ""
                        wwsNew(151) = Memo_Inicial
                        QtdDiasFeriados = 0
                        ' QtdDiasFeriados was just zeroed, so only Dia decides whether holidays
                        ' for this schedule and city are looked up.
                        If Dia <> 99 And QtdDiasFeriados = 0 Then
                            Call Verifica_FERIADOS(wwsNew(151), wwsNew(151), "II",
                            Val(Mid(mHora(CX), 1, 6)), Acesso_Cidade1)
                        End If
                        If QtdDiasFeriados = 0 Then
                            QtdDiasUteisTrabMes = QtdDiasUteisTrabMes + 1
                        End If
                    End If
                End If
            End If
            k = QtdDiasFeriados
            ' For client 801 under the VR or VT_PEDIDO_RECIFE options, holidays are ignored;
            ' client 801 also counts every day as a work day through y.
            If (Opcao = "VR" Or Opcao = "VT_PEDIDO_RECIFE") And F10CliN = 801 Then
                k = 0
            End If
            y = QtdDiasTrab
            If F10Cliente = 801 Then
                ' NO PREGAO É VR/VA POR DIA
                y = 1
            End If
            ' When ww1(60) is 60 and the day counted, it is checked again for suspension and
            ' leave, and the count is reduced.
            If ww1(60) = 60 And y = 1 And k = 0 Then
                QtdDiasAfastaTotal = 0
                wwsNew(151) = Memo_Inicial
                If (Opcao = "VR" Or Opcao = "VT_PEDIDO_RECIFE") And F10CliN = 801 Then
                    Dia = CShort(Val(Mid(wwsNew(151), 7, 2))) : Mes = CShort(Val(Mid(wwsNew(151), 5, 2))) : Ano = CShort(Val(Mid(wwsNew(151), 1, 4)))
                    ' Unless the employee was admitted in the payroll month (FolhaUSU compared
                    ' with the admission yyyymm), the check moves to the same day of the previous
                    ' month.
                    If Val(Mid(xRow_CAD.Item("dataadmissao"), 1, 6)) <> FolhaUSU Then
                        Mes = Mes - 1
                        If Mes <= 0 Then
                            Ano = Ano - 1
                            Mes = Mes + 12
                        End If
                    End If
                    Call ZeroAntes(Ano, 4)
                    wwsNew(151) = CampoZero
                    Call ZeroAntes(Mes, 2)
                    ' A day that does not exist in the target month becomes 99. For example, day
                    ' 31 moved to month 4 gives a date ending in "0499", and the workday check is
                    ' skipped.
                    If (Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11) And Dia > 30 Then Dia = 99
                    If Mes = 2 And Dia > If(Date.IsLeapYear(Ano), 29, 28) Then Dia = 99
                    wwsNew(151) = wwsNew(151) + CampoZero
                    Call ZeroAntes(Dia, 2)
                    wwsNew(151) = wwsNew(151) + CampoZero
                    wwsNew(152) = wwsNew(151)
                    If Dia <> 99 Then Call Verifica_Data_DiaTrabalho(wwsNew(151), "I")
                End If
                'Particionado na geracao do movimento
                Call Verifica_SUSPENSOES(wwsNew(151), wwsNew(151), "II")

                ' Identificar por Data se existe afastamento neste dia
                ' Verificação de Afastamento é pela Variavel ELafasta
                ' Nao verifica se a remuneração estiver zerada
                Call Verifica_AFASTAMENTO(wwsNew(151), wwsNew(151), "II")

                ' A leave found for this single date removes one day from the count.
                If ELafasta > 0 Then
                    ' reduz a Qtd em um se houver afastamento.
                    ' tem mais a frente, sem neste caso, nao soma a Qtd de dias de falta, de suspensao e faltas
                    QtdDiasUteisTrabMes = QtdDiasUteisTrabMes - 1
                End If

                If ELafasta > 0 And InStr(Msgs_Mensagem, "AFAST/") = 0 Then
                    Msgs_Mensagem = Msgs_Mensagem + "AFAST" + "/"
                End If

                ' The suspension lookup covers only this date, so at most that day's suspension is
                ' subtracted.
                If QtdDiasSuspensao > 0 Then
                    QtdDiasUteisTrabMes = QtdDiasUteisTrabMes - QtdDiasSuspensao
                End If

            End If

        End If

        ' Advances Memo_Inicial one day through wd; string comparison with Dia_Final works because
        ' both are yyyymmdd, and the final day is included.
        Call Data_Xdias_Data(Memo_Inicial, 1, "I")
        Memo_Inicial = wd
        If Memo_Inicial <= Dia_Final Then
            GoTo REPETE
        End If
        Memo = Memo10

        If Trim(Msgs_Mensagem) = "" Then
            wwsNew(1) = ""
        Else
            ' Drops the trailing slash, so "FERIAS/FALTAS/" becomes "FERIAS/FALTAS".
            wwsNew(1) = Mid(Trim(Msgs_Mensagem), 1, Len(Trim(Msgs_Mensagem)) - 1)
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If


    End Sub
End Module
