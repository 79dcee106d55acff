' Computes the paid weekly rest of one employee for the current payroll period and stores it as
' computed verbas 24 to 28 in MMOVV, MMOVq and MMOVo, adding each to mCALC. It first sums bases
' from the flagged verbas in MMOVV, plus the salary for hourly employees. It then counts Sundays
' and holidays through Verifica_DOMINGOS and Verifica_FERIADOS, whose results arrive in shared
' module variables such as QtdDiasDomingo and QtdDiasFeriados and must be read before the next
' call overwrites them. From those counts, vacation records and the admission or dismissal dates
' it derives rest days and working days, with several per-F10CliN overrides, and applies base ×
' rest days / working days to each base. Amounts already entered through the movement
' (mselMovAcesso) are kept, and when Memo is set each step is written as a text memo into mLinhas.
Option Strict Off
Option Explicit On

Partial Module SR_Calculo


    ''' <summary>
    ''' Reads the current employee from xRow_CAD, this period's amounts from MMOVV, and the period
    ''' bounds from the FolhaUSU date strings, which are YYYYMMDD text. mVerbas, mHora and the
    ''' vacation arrays must already be loaded before the call.
    ''' </summary>
    Sub Calculo_RepousoRemunerado(ByVal wHorario As Long)


        '   IMPORTANTE = TESTES / 54937 / 54712 / 
        Dim i As Short
        Dim wLimite As Short
        Dim j As Short
        Dim wTipo As Short
        ' Five running bases, each fed by one category. wBaseHE leads to verba 25, wBaseAN to 26,
        ' wBaseCOM to 27, wBasePAG to 24 and wBaseFER to 28.
        Dim wBasePAG As Double
        Dim wBaseHE As Double
        Dim wBaseAN As Double
        Dim wBaseCOM As Double
        Dim wBaseFER As Double
        ' wDiasRepouso is the rest-day numerator and wDiasTrab the working-day divisor of the
        ' proportional formulas below. Both stay zero until the day counting runs.
        Dim wDiasRepouso As Short
        Dim wDiasTrab As Short


        ' Pushes this routine's name onto the LocalPro trace stack. The decrement at the end of
        ' the routine pops it again.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = RepousoRemunerado"

        '07/03/2020
        p1 = 0

        ' Set to 1 only for a rescission whose admission month equals the payroll month FolhaUSU.
        Dim ZeroPagamentoFUNC As Short = 0

        wBasePAG = 0
        wBaseHE = 0
        wBaseAN = 0
        wBaseCOM = 0
        wBaseFER = 0

        wDiasTrab = 0


        ' Acesso_TabHORA indexes mHora and the horário table. It is raised to at least 1 further
        ' down, before those lookups.
        Acesso_TabHORA = xRow_CAD.Item("horariow")
        Acesso_TABTAB = xRow_CAD.Item("localtrabalhow")

        ' For an hourly employee (tiposalw "H") the base is the hourly rate times the register's
        ' hours: 12.50 × 220 = 2750. Monthly employees keep wBasePAG at zero and only get rest on
        ' the variable verbas.
        If xRow_CAD.Item("tiposalw") = "H" Then
            wBasePAG = xRow_CAD.Item("salariow") * xRow_CAD.Item("horastrabw")

            ' For F10CliN 689 a positive MMOVV(3, 0) replaces the product. The category-111 rule
            ' below replaces it even when that amount is zero.
            If F10CliN = 689 And MMOVV(3, 0) > 0 Then wBasePAG = MMOVV(3, 0) '20/01/2020

            If xRow_CAD.Item("esocial_tab01_categoriaw") = 111 Then '15/08/2022
                wBasePAG = MMOVV(3, 0)
            End If
        End If


        ' Mid(..., 1, 6) of a YYYYMMDD string yields year and month, which is compared with
        ' FolhaUSU.
        If Opcao = "RESCISAO_CALCULAR" And Val(Mid(xRow_CAD.Item("dataadmissao"), 1, 6)) = FolhaUSU Then
            ZeroPagamentoFUNC = 1
        End If

        ' posso chamar Rotina aqui para verificar Dias Domingos E Feriados Trabalhados

        Acesso_Cidade1 = 0
        ' mLT is filled on first use only. Each entry holds the workplace code in characters 1-6
        ' and a city code in characters 7-12.
        If ELLT = 0 Then Preenche_Matriz_LT()
        ' Acesso_Cidade1 ends as 999999 when mPara1(3) is "N". Otherwise it takes the city of the
        ' matching workplace when ww1(190) is positive, and stays 0 when no workplace matches or
        ' ww1(190) is not positive.
        If mPara1(3) = "N" Then
            Acesso_Cidade1 = 999999
        Else
            If ww1(190) > 0 Then
                For i = 1 To ELLT
                    If Val(Mid(mLT(i), 1, 6)) = xRow_CAD.Item("localtrabalhow") Then
                        Acesso_Cidade1 = Val(Mid(mLT(i), 7, 6))
                        Exit For
                    End If
                Next
            End If
        End If

        ' A non-positive horário index falls back to entry 1, so the mHora lookups below never use
        ' index 0.
        If Acesso_TabHORA <= 0 Then Acesso_TabHORA = 1

        ' The holiday window ends at the dismissal date on rescission and at FolhaUSU_DataFalta2
        ' otherwise. It starts at the later of FolhaUSU_DataI and the admission date; a plain
        ' string comparison gives that because both are YYYYMMDD.
        If Opcao = "RESCISAO_CALCULAR" Then
            w2s = xRow_CAD.Item("datademissao")
        Else
            w2s = FolhaUSU_DataFalta2
        End If

        w1s = FolhaUSU_DataI

        If xRow_CAD.Item("dataadmissao") > FolhaUSU_DataI Then

            w1s = xRow_CAD.Item("dataadmissao")

        End If

        ' Counts the holidays in this window for the horário and city. The count is read later
        ' through QtdDiasFeriados, which each further Verifica_FERIADOS call overwrites.
        Verifica_FERIADOS(w1s, w2s, "II", Acesso_TabHORA, Acesso_Cidade1)

        ' Publishes the horário and city actually used in ww1(191) and ww1(192) for other routines
        ' that read ww1.
        ww1(191) = Acesso_TabHORA
        ww1(192) = Acesso_Cidade1

        '11/10/2018
        Dim DiaFinalMes As Short
        DiaFinalMes = Val(Mid(FolhaUSU_DataF, 7, 2))

        ' A negative horário index here shows a critical message with the zero-padded registration
        ' and the name. End then stops the whole application, not just this employee.
        If Acesso_TabHORA < 0 Then
            ZeroAntes(xRow_CAD.Item("registro"), 6)
            MsgBox("ERRO no HORÁRIO - Faça Alteração pelo Menu 1-2-4-H" & vbLf & vbLf & "Funcionário: " & CampoZero & " - " & RTrim(xRow_CAD.Item("nome")), MsgBoxStyle.Critical, "Mensagem 10393:  Lannelor vai ser FECHADO")
            End
        End If

        ' Characters 10-15 of the mHora entry mark an ESCALA schedule. For those, the working days
        ' come from the schedule rather than the calendar, counted from the later of period start
        ' and admission up to FolhaUSU_DataF, and are read later as QtdDiasTrabMes1Horario.
        If UCase(Mid(mHora(Acesso_TabHORA), 10, 6)) = "ESCALA" Then
            ' w4 is set before Leitura_TabHora, and the first row of xTabHora, if there is one,
            ' becomes xRow_Hora.
            w4 = 4080
            Leitura_TabHora()
            If xTabHora.Rows.Count > 0 Then
                xRow_Hora = xTabHora.Rows(0)
            End If

            w1s = FolhaUSU_DataI

            If xRow_CAD.Item("dataadmissao") > FolhaUSU_DataI Then

                w1s = xRow_CAD.Item("dataadmissao")

            End If

            Calculo_Qtd_Dias_Trabalhados_Mes_1Horario(w1s, FolhaUSU_DataF)
        End If

        ' With Memo positive a calculation memo is built in mLinhas. Each Nova_Linha call opens a
        ' new line at index ELmLinhas, which the following assignment fills.
        If Memo > 0 Then
            MemoID = 100133
            ZeroAntes(MemoID, 6)
            If xRow_CAD.Item("tiposalw") <> "H" Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Cálculo do Repouso Remunerado sobre Horas Extras/Adic Noturno/Comissões"
            Else
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Cálculo do Repouso Remunerado de Funcionário Horista"
            End If

            If wBaseHE > 0 Or wBaseCOM > 0 Or wBaseAN > 0 Or wBaseFER > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18 + 18) & "Calculando a Base para Repouso Remunerado"
            End If
            ' If the absence-adjusted dates differ from the payroll period, BarraData formats
            ' both, returning its text in wd. The memo then states which range the day count uses.
            If FolhaUSU_DataFalta1 <> FolhaUSU_DataI Or FolhaUSU_DataFalta2 <> FolhaUSU_DataF Then
                '21/12/2023
                BarraData(FolhaUSU_DataFalta1, "I")
                wwsNew(1) = wd
                BarraData(FolhaUSU_DataFalta2, "I")
                wwsNew(2) = wd
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18 + 18) & "A quantidade de dias totais será calculada pela diferença de " _
                                    & wwsNew(1) & " para " & wwsNew(2)

            End If

            ' For an hourly employee the memo shows the formatted base. Otherwise it prints the
            ' column header that the per-verba lines below align to.
            If wBasePAG > 0 Then
                PONTUA(wBasePAG, 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18 + 18) & "Valor Base RR de Horista = SalárioHora = " & wwsNew(1)
            Else
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18 + 18) & "Verba --------------------         Base HE     Base AN    Base COM"
            End If

        End If


        ' Scans every verba from 1 to MaiorVerba. mVerbas(i) is a fixed-width record: characters
        ' 1-4 hold the code, 45-64 the description, and one-letter flags sit at positions 204,
        ' 211, 212 and 219.
        For i = 1 To MaiorVerba

            wTipo = 0

            ' The flags are tested in this order and each match overwrites wTipo. A verba flagged
            ' at both 212 and 219 is therefore classed as 80, and wTipo 0 means the verba adds to
            ' no base.
            If Mid(mVerbas(i), 212, 1) = "S" Then wTipo = 12 'Codigo Fixo
            If Mid(mVerbas(i), 204, 1) = "S" Then wTipo = 4 'Hora Extras
            If Mid(mVerbas(i), 211, 1) = "S" Then wTipo = 11 'Adic.Noturno
            If Mid(mVerbas(i), 219, 1) = "S" Then wTipo = 80 'COMISSAO

            If wTipo > 0 Then
                ' The complement index j runs from 0 to MaiorComplemento, or to 11 whenever
                ' IndiceSAL is positive. Every positive MMOVV(i, j) is added, so one verba can
                ' contribute several complements.
                wLimite = MaiorComplemento
                If IndiceSAL > 0 Then wLimite = 11
                For j = 0 To wLimite

                    If MMOVV(i, j) > 0 Then
                        ' PONTUA writes the two-decimal text of the amount into wwsNew(1), which
                        ' the memo line right-aligns under its column.
                        PONTUA(MMOVV(i, j), 2)

                        ' For F10CliN 2025, verbas 1118 and 1121 of this type are left out of the
                        ' base and only noted in the memo.
                        If wTipo = 12 Then

                            '07/04/2025
                            If F10CliN = 2025 And (i = 1118 Or i = 1121) Then
                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18 + 18) & "Especial Joana: " & Mid(mVerbas(i), 1, 4) & " - " & RTrim(Mid(mVerbas(i), 45, 20)) & "VERBA NÃO SOMA NA BASE DO REPOUSO"
                                End If
                            Else
                                ' In the memo line, 26 - 4 minus the description length pads the
                                ' name field, and 16 - 4 minus the amount text length right-aligns
                                ' the value under the first amount column.
                                wBaseHE = wBaseHE + MMOVV(i, j)
                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18 + 18) & Mid(mVerbas(i), 1, 4) & " - " & RTrim(Mid(mVerbas(i), 45, 20)) _
                                                        & Space(26 - 4 - Len(RTrim(Mid(mVerbas(i), 45, 20)))) _
                                                        & Space(16 - 4 - Len(wwsNew(1))) & wwsNew(1)
                                End If
                            End If

                        End If
                        ' Night-shift amounts are kept out of wBaseAN for verbas 1008 and 1051
                        ' when F10CliN is 694, and for verbas 1118 and 1121 when F10CliN is 2025.
                        ' The AN amount column sits 12 characters right of the HE column (28
                        ' against 16).
                        If wTipo = 11 Then

                            '21/11/2025 - EXCLUIR Ad.NOTURNO NA BASE DO REPOUSO "FUNCIONÁRIOS DE DIA"
                            If F10CliN = 694 And (i = 1008 Or i = 1051) Then
                                'NÃO SOMAR PARA ESSA EMPRESA E FUNCIONARIO
                            ElseIf F10CliN = 2025 And (i = 1118 Or i = 1121) Then
                                'NÃO SOMAR PARA ESSA EMPRESA E FUNCIONARIO
                            Else
                                wBaseAN = wBaseAN + MMOVV(i, j)
                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18 + 18) & Mid(mVerbas(i), 1, 4) & " - " & RTrim(Mid(mVerbas(i), 45, 20)) _
                                                        & Space(26 - 4 - Len(RTrim(Mid(mVerbas(i), 45, 20)))) _
                                                        & Space(28 - 4 - Len(wwsNew(1))) & wwsNew(1)
                                End If
                            End If
                        End If
                        ' Go by the code, not the variable names: wTipo 12 (flag at 212) feeds
                        ' wBaseHE, wTipo 4 (flag at 204) feeds wBaseCOM, and wTipo 80 (flag at
                        ' 219) feeds wBaseFER. The report columns follow the same mapping. The
                        ' report lines for wTipo 4 and wTipo 80 are added only when Memo is set.
                        If wTipo = 4 Then
                            wBaseCOM = wBaseCOM + MMOVV(i, j)
                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) & Mid(mVerbas(i), 1, 4) & " - " & RTrim(Mid(mVerbas(i), 45, 20)) _
                                                    & Space(26 - 4 - Len(RTrim(Mid(mVerbas(i), 45, 20)))) _
                                                    & Space(40 - 4 - Len(wwsNew(1))) & wwsNew(1)
                            End If
                        End If
                        If wTipo = 80 Then
                            ' wTipo 80 amounts print in the same 40-based column as wTipo 4.
                            wBaseFER = wBaseFER + MMOVV(i, j)
                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) & Mid(mVerbas(i), 1, 4) & " - " & RTrim(Mid(mVerbas(i), 45, 20)) _
                                                    & Space(26 - 4 - Len(RTrim(Mid(mVerbas(i), 45, 20)))) _
                                                    & Space(40 - 4 - Len(wwsNew(1))) & wwsNew(1)
                            End If
                        End If
                    End If

                Next
            End If

        Next

        '20/04/2023
        If wBaseHE > 0 Or wBaseCOM > 0 Or wBaseAN > 0 Or wBasePAG > 0 Or wBaseFER > 0 Then

            ' Both vacation counts start at zero on each call, so without vacation days nothing is
            ' added back or removed below.
            ww1(30) = 0 '30 Domingos possivelmente trabalhados dentro do Mes para Somar Repouso
            ww1(40) = 0 '40 Feriados possivelmente trabalhados dentro do Mes para Somar Repouso

            ' Runs only when QtdDiasFerias is positive and F10CliN is not 322, 802 or 316. It
            ' reads the last vacation record, mFeriasDatas(ELFerias).
            If QtdDiasFerias > 0 And F10CliN <> 322 And F10CliN <> 802 And F10CliN <> 316 Then

                '23/10/2019
                wwsNew(21) = Mid(mFeriasDatas(ELFerias), 1, 8)

                ' The vacation start is clamped up to the period start. The end comes from
                ' characters 9-16 and is clamped down to FolhaUSU_DataF.
                If wwsNew(21) < FolhaUSU_DataI Then wwsNew(21) = FolhaUSU_DataI
                wwsNew(22) = Mid(mFeriasDatas(ELFerias), 9, 8)
                '05/04/2022
                If Val(Mid(mFeriasDatas(ELFerias), 45, 2)) > 0 Then
                    ' When characters 45-46 of the vacation record hold a positive count, the end
                    ' is shifted by minus that count through Data_Xdias_Data, which returns the
                    ' new date in wd.
                    Data_Xdias_Data(Mid(mFeriasDatas(ELFerias), 9, 8), Val(Mid(mFeriasDatas(ELFerias), 45, 2)) * -1, "I")
                    wwsNew(22) = wd

                End If

                If wwsNew(22) > FolhaUSU_DataF Then wwsNew(22) = FolhaUSU_DataF

                ' Counts the Sundays and holidays inside the clipped vacation span into ww1(30)
                ' and ww1(40). QtdDiasFeriados is saved in p1 around the vacation holiday count
                ' and restored afterwards, so the period's holiday count survives. wwsNew(99) is
                ' set to "FÉRIAS" before that call.
                Verifica_DOMINGOS(wwsNew(21), wwsNew(22), "II")
                ww1(30) = QtdDiasDomingo
                p1 = QtdDiasFeriados
                wwsNew(99) = "FÉRIAS"
                Verifica_FERIADOS(wwsNew(21), wwsNew(22), "II", Acesso_TabHORA, Acesso_Cidade1)
                ww1(40) = QtdDiasFeriados
                QtdDiasFeriados = p1
            End If

            If Opcao = "RESCISAO_CALCULAR" Then
                w1s = xRow_CAD.Item("datademissao")
            Else
                w1s = FolhaUSU_DataFalta2
            End If

            ' wDiasRepouso has not been assigned yet in this routine, so it is still zero and this
            ' recount runs on every call. Sundays and holidays are counted again from
            ' FolhaUSU_DataFalta1 (or from the admission date when the employee was admitted in
            ' the payroll month) to the dismissal date or FolhaUSU_DataFalta2. These counts
            ' replace the ones from the first holiday check.
            If wDiasRepouso = 0 Then
                wwsNew(150) = FolhaUSU_DataFalta1 'aqui quando tiver um DataAfasta
                If Val(Mid(xRow_CAD.Item("dataadmissao"), 1, 6)) = FolhaUSU Then wwsNew(150) = xRow_CAD.Item("dataadmissao")

                Verifica_DOMINGOS(wwsNew(150), w1s, "II")

                ' This holiday count passes the register's horario field as the schedule, not
                ' Acesso_TabHORA.
                Verifica_FERIADOS(wwsNew(150), w1s, "II", xRow_CAD.Item("horario"), Acesso_Cidade1)
            End If

            ' On rescission for F10CliN 316 the register's horário is reloaded, with w4 set first.
            ' QtdDiasDomingo is zeroed unless characters 145-149 of the row's horario field read
            ' FOLGA, and then Sundays give no rest days.
            If Opcao = "RESCISAO_CALCULAR" Then
                If F10CliN = 316 Then '02/02/2017
                    Acesso_TabHORA = xRow_CAD.Item("horariow")
                    w4 = 4183
                    Leitura_TabHora()
                    If xTabHora.Rows.Count > 0 Then
                        xRow_Hora = xTabHora.Rows(0)

                        If UCase(Mid(xRow_Hora.Item("horario"), 145, 5)) <> "FOLGA" Then
                            QtdDiasDomingo = 0  'NÃO CALCULA
                        End If
                    End If
                End If
            End If

            'NA RESCISAO VALE DIAS UTEIS DO MES E QUANDO ADMITIDO VALE A DATA DA ADMISSAO
            Mes = Val(Mid(FolhaUSU_DataFalta1, 5, 2))
            ' Mes and Ano both come from FolhaUSU_DataFalta1, so the month length below follows
            ' the start of the absence-adjusted range rather than FolhaUSU_DataI.
            Ano = Val(Mid(FolhaUSU_DataFalta1, 1, 4))

            ' Scale schedules take their days from the schedule count. Other schedules start from
            ' the calendar length of the month, or from a dismissal-based count on rescission.
            If UCase(Mid(mHora(Acesso_TabHORA), 10, 6)) = "ESCALA" Then

                '25/07/2024
                If F10CliN = 2251 Then

                    ' Example: 22 scale days, 1 holiday and 0 in QtdDiasFerias_Extra31 give
                    ' wDiasTrab 21 and Dia 21. Only F10CliN 2251 also subtracts QtdDiasFerias
                    ' here.
                    wDiasTrab = QtdDiasTrabMes1Horario - QtdDiasFeriados - QtdDiasFerias - QtdDiasFerias_Extra31

                Else
                    wDiasTrab = QtdDiasTrabMes1Horario - QtdDiasFeriados - QtdDiasFerias_Extra31 '19/10/2019 Os feriados vao ser Mais para Demitido

                End If

                Dia = (QtdDiasTrabMes1Horario - QtdDiasFeriados)
            Else

                ' Month length from Mes. February takes 29 when Date.IsLeapYear(Ano) is true.
                If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then Dia = 31
                If Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then Dia = 30
                If Mes = 2 Then Dia = 28 'Verificar se eh Ano Bissexto
                If Mes = 2 Then If Date.IsLeapYear(Ano) Then Dia = 29

                If Opcao = "RESCISAO_CALCULAR" Then

                    If Mid(FolhaUSU_DataFalta1, 1, 6) <> Mid(xRow_CAD.Item("datademissao"), 1, 6) Then
                        Mes = Val(Mid(FolhaUSU_DataFalta1, 5, 2))
                        k = 30
                        If Mes = 1 Or Mes = 3 Or Mes = 5 _
                            Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then k = 31
                        If Mes = 2 Then k = If(Date.IsLeapYear(Ano), 29, 28)

                        ' The dismissal falls in a later month than the absence start. The day
                        ' count is the dismissal day plus the days from FolhaUSU_DataFalta2
                        ' through the end of that earlier month, where k is its length (31, 30, or
                        ' 28 or 29 for February). Example: k = 31, FolhaUSU_DataFalta2 day 25 and
                        ' dismissal day 10 give 10 + (31 - 25 + 1) = 17.
                        Dia = Val(Mid(xRow_CAD.Item("datademissao"), 7, 2)) + (k - Val(Mid(FolhaUSU_DataFalta2, 7, 2)) + 1)
                    Else

                        ' When the dismissal falls in the same month as FolhaUSU_DataFalta1, the
                        ' day count is the dismissal day itself.
                        Dia = Val(Mid(xRow_CAD.Item("datademissao"), 7, 2))

                        ' If the employee was also admitted in the payroll month, both ends count:
                        ' admitted on day 5 and dismissed on day 20 gives 20 - 5 + 1 = 16.
                        If Val(Mid(xRow_CAD.Item("dataadmissao"), 1, 6)) = FolhaUSU Then
                            'CORRIGIR CÁLCULO DO REPOUSO CRIADO ANTES DE EXCLUIR
                            Dia = Dia - Val(Mid(xRow_CAD.Item("dataadmissao"), 7, 2)) + 1
                            ' A zero day count shows a critical message with the registration and
                            ' a support code. Unlike the other error paths, the routine then
                            ' continues without End.
                            If Dia = 0 Then
                                ZeroAntes(xRow_CAD.Item("registro"), 6)
                                MsgBox("Problema no Calculo do Repouso Remunerado na Matricula " _
                                       & CampoZero & vbNewLine & vbNewLine & "Informe ao nosso Suporte o Código = 156080", MsgBoxStyle.Critical, "Mensagem 14501: Lannelor vai ser FECHADO")
                                '10/09/2024 - NÃO fechar Programa - só pular para Proximo
                            End If

                        End If
                    End If
                End If

                '27/10/2020
                'ww1(30) = Quantidade de DOMINGOS
                If F10CliN <> 2251 And F10CliN <> 316 And F10CliN <> 802 Then '25/07/2024
                    ' Calendar days minus Sundays, holidays, vacation days and
                    ' QtdDiasFerias_Extra31, with the Sundays and holidays that fell inside the
                    ' vacation added back. Example: Dia 31, 5 Sundays, 1 holiday, 10 vacation days
                    ' of which 2 were Sundays, no extra days: 31 - 5 - 1 - 10 - 0 + 2 + 0 = 17.
                    wDiasTrab = Dia - QtdDiasDomingo - QtdDiasFeriados - QtdDiasFerias - QtdDiasFerias_Extra31 + ww1(30) + ww1(40) '05/04/2022 ww1(40) - feriados Férias
                Else
                    ' For F10CliN 2251, 316 and 802 the vacation days are not subtracted here.
                    ' With the same numbers, 31 - 5 - 1 - 0 + 2 + 0 = 27.
                    wDiasTrab = Dia - QtdDiasDomingo - QtdDiasFeriados - QtdDiasFerias_Extra31 + ww1(30) + ww1(40)
                End If

            End If

            If F10CliN <> 2251 Then '25/07/2024
                wwsNew(42) = Str(wDiasTrab - QtdDiasFerias - QtdDiasFerias_Extra31) 'USADO para multiplicar em baixo
            Else
                wwsNew(42) = Str(wDiasTrab - QtdDiasFerias_Extra31) 'USADO para multiplicar em baixo
            End If

            '07/04/2022
            wDiasRepouso = QtdDiasDomingo + QtdDiasFeriados

            '29/12/2023 - ESCALA
            'NUNCA TRABALHA 6 DIAS E DEZEMBRO TEM 25 DIAS UTEIS PARA REPOUSO
            If F10CliN = 2039 Then

                ' For F10CliN 2039 both counts are replaced by a fixed pair per payroll month,
                ' chosen by the YYYYMM of FolhaUSU_DataI. A month without an entry keeps the
                ' computed counts, and one listed period stops the application with End after a
                ' message.
                If Mid(FolhaUSU_DataI, 1, 6) = "202501" Then
                    MsgBox("Informe ao Suporte Lannelor os Dias Uteis de 01/2024", MsgBoxStyle.Critical, "Especial Vila Aurora")
                    End
                End If

                'Estes valores não podem ser alterado sem informar ao suporte Lannelor de manhã para gravar pontuações
                If Mid(FolhaUSU_DataI, 1, 6) = "202401" Then
                    ' Each month block sets both values together. Changing only one of them would
                    ' break the pairing used by the formulas below.
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202402" Then
                    wDiasRepouso = 4
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202403" Then
                    wDiasRepouso = 6 'mudou de 5 para 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202404" Then 'Mudou para baixo
                    wDiasRepouso = 4 'mudou de 5 para 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202405" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202406" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202407" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If


                If Mid(FolhaUSU_DataI, 1, 6) = "202408" Then 'Mudou para baixo
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202409" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202410" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202411" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202412" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If


                If Mid(FolhaUSU_DataI, 1, 6) = "202301" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202302" Then 'Mudou para baixo
                    wDiasRepouso = 4
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202303" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202304" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202305" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202306" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202307" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202308" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202309" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202310" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202311" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202312" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202201" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202202" Then
                    wDiasRepouso = 4
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202203" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202204" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202205" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202206" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202207" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202208" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202209" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202210" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202211" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202212" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202101" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202102" Then
                    wDiasRepouso = 4
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202103" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202104" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202105" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202106" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202107" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202108" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202109" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202110" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202111" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202112" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                'ESPECIAL DE 2019
                If Mid(FolhaUSU_DataI, 1, 6) = "201901" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201902" Then
                    wDiasRepouso = 4
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201903" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201904" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201905" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201906" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201907" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201908" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201909" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201910" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201911" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "201912" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                'ESPECIAL DE 2020

                If Mid(FolhaUSU_DataI, 1, 6) = "202001" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202002" Then
                    wDiasRepouso = 4
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202003" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202004" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202005" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202006" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202007" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202008" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202009" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202010" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202011" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202012" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

            End If

            '15/11/2024
            If F10CliN = 184 Or F10CliN = 99801 Then

                ' F10CliN 184 and 99801 use the same override scheme with their own pairs. Months
                ' not listed keep the computed counts.
                If Mid(FolhaUSU_DataI, 1, 6) = "202401" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202402" Then
                    wDiasRepouso = 5
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202403" Then
                    wDiasRepouso = 7
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202404" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202405" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202406" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202407" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202408" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202409" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202410" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202411" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202412" Then
                    wDiasRepouso = 6
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202301" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                '14/01/2025
                If Mid(FolhaUSU_DataI, 1, 6) = "202302" Then
                    wDiasRepouso = 5
                    wDiasTrab = 23
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202303" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202304" Then
                    wDiasRepouso = 7
                    wDiasTrab = 23
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202305" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202306" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202307" Then
                    wDiasRepouso = 5
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202308" Then
                    wDiasRepouso = 4
                    wDiasTrab = 27
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202309" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202310" Then
                    wDiasRepouso = 7
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202311" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202312" Then
                    wDiasRepouso = 7
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202201" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202202" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202203" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202204" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202205" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202206" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202207" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202208" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202209" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202210" Then
                    wDiasRepouso = 7
                    wDiasTrab = 23
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202211" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202212" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202101" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202102" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202103" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202104" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202105" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202106" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202107" Then
                    wDiasRepouso = 4
                    wDiasTrab = 26
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202108" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202109" Then
                    wDiasRepouso = 5
                    wDiasTrab = 25
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202110" Then
                    wDiasRepouso = 7
                    wDiasTrab = 23
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202111" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                If Mid(FolhaUSU_DataI, 1, 6) = "202112" Then
                    wDiasRepouso = 6
                    wDiasTrab = 24
                End If

                ' For this period code the routine shows a message and End stops the application
                ' instead of computing.
                If Mid(FolhaUSU_DataI, 1, 6) = "202501" Then
                    MsgBox("Informe ao Suporte Lannelor os Dias Uteis de 01/2025", MsgBoxStyle.Critical, "Especial BRILATOR")
                    End
                End If


            End If

            ' These strings fill the rest-day and divisor columns of the memo formula lines.
            ' wwsNew(41) is rewritten below whenever the rest days are reduced.
            wwsNew(42) = Str(wDiasTrab)
            wwsNew(41) = Str(wDiasRepouso)

            ' Sundays and holidays spent on vacation are not counted again as rest. For example, 6
            ' rest days with 2 vacation Sundays and 1 vacation holiday leave 3, and the result
            ' never drops below zero. This also applies after a fixed-table override.
            If ww1(30) > 0 Or ww1(40) > 0 Then '05/04/2022
                wDiasRepouso = wDiasRepouso - ww1(30) - ww1(40)
                If wDiasRepouso < 0 Then wDiasRepouso = 0
                wwsNew(41) = Str(wDiasRepouso)
            End If

            Resultado = "III"
            EntreDatas(xRow_CAD.Item("dataadmissao"), FolhaUSU_DataI, FolhaUSU_DataF)
            ww1(31) = 0     '31 TOTAL de dias entre Adm e Demi caso seja rescisão de alguma maneira dentro do mes anterior
            ' A positive ww1(31) is taken off the rest days, floored at zero. It is also
            ' subtracted in the hourly formulas further down.
            If ww1(31) > 0 Then '11/10/2018
                wDiasRepouso = wDiasRepouso - ww1(31)
                If wDiasRepouso < 0 Then wDiasRepouso = 0
                wwsNew(41) = Str(wDiasRepouso)
            End If

            ' This summary line of Sundays and holidays is added whether or not Memo is set. The
            ' vacation and admission reduction lines after it need Memo.
            If wBaseHE > 0 Or wBaseCOM > 0 Or wBaseAN > 0 Or wBasePAG > 0 Or wBaseFER > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18 + 18) & "Encontramos " & Str(QtdDiasDomingo) & " domingos "
                If QtdDiasFeriados > 0 Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "e " & Str(QtdDiasFeriados) & " feriado(s)"
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "e Nenhum feriado"
                End If

                If ww1(30) > 0 Then  '30 Domingos possivelmente trabalhados dentro do Mes para Somar Repouso
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Reduzimos " & Str(ww1(30)) & " Domingo(s) por estar de Férias nesse(s) Domingo(s)"
                    End If
                End If

                If ww1(40) > 0 Then '40 Feriados possivelmente trabalhados dentro do Mes para Somar Repouso
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Reduzimos " & Str(ww1(40)) & " Feriado(s) por estar de Férias nesse(s) Feriado(s)"
                    End If
                End If

                If ww1(31) > 0 Then '11/10/2018
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Reduzimos " & Str(ww1(31)) & " dias dos Domingos+Feriados devido a Data de Admissão neste Mes"
                    End If
                End If

            End If

            '25/03/2020
            'NO ES, Está SendoUsado a MMOVV(25)

            '03/09/2020 - por causa do cliente que ADICIONOU VERBA DO REPOUSO REMUNERADO DE HORISTA MANUALMENTE EXCLUIR O CALCULO
            If wBaseHE > 0 Then
                ' A nonzero mselMovAcesso(25, 0) means the rest on overtime was entered through
                ' the movement; the entered MMOVV(25, 0) is kept and only reported. Otherwise
                ' wwsNew(32) keeps the formatted base for the formula line.
                If mselMovAcesso(25, 0) = 0 Then
                    PONTUA(wBaseHE, 2)
                    wwsNew(32) = wwsNew(1)

                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Hora Ext = Valor Base X  Dias(Dom+Feriados) / Dias Uteis"
                    End If

                    ' p1 = 1010 marks a non-positive divisor and blocks the division. p1 is not
                    ' reset in this routine, so once it is set it also blocks the night-shift,
                    ' commission and holiday rest computations below. Before this point p1 holds 0
                    ' or the holiday count saved in the vacation branch.
                    If wDiasTrab <= 0 Then p1 = 1010
                    ' Rest = base × rest days / working days, rounded half up by Int(x + 0.5).
                    ' Example: 1000 × 5 / 26 = 192.31, and Int(192.81) = 192.
                    If p1 <> 1010 Then

                        '12/01/2022 PARA UM CLIENTE
                        MMOVV(25, 0) = Int(wBaseHE * wDiasRepouso / wDiasTrab + 0.5)


                        '07/06/2023
                        If F10CliN = 430 Then 'Variar 1/6 da base das horas extras
                            ' For F10CliN 430 the rest is one sixth of the base instead: 1200 / 6
                            ' = 200. The quantity becomes 6 in the special case below.
                            MMOVV(25, 0) = Int(wBaseHE / 6 + 0.5)
                        End If

                        ' MMOVq holds the quantity (here the rest days) and MMOVo "C" marks the
                        ' value as computed. The verba number is appended to mCALC, which raises
                        ' ELCalc by one.
                        MMOVq(25, 0) = wDiasRepouso
                        MMOVo(25, 0) = "C"
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 25

                        '12/01/2022
                        If F10CliN = 430 Then 'Variar 1/6 da base das horas extras

                            ' Sets the same sixth again and overwrites the quantity with 6. The
                            ' memo then gets a special-case line instead of the formula.
                            MMOVV(25, 0) = Int(wBaseHE / 6 + 0.5)   'multiplicar por 6 dias
                            MMOVq(25, 0) = 6   'multiplicar por 6 dias

                            PONTUA(MMOVV(25, 0), 2)
                            wwsNew(31) = wwsNew(1)

                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) & "Especial Cliente Delta - RR = Valor Base / 6"
                            End If

                        Else
                            ' The formula line right-aligns result, base and rest days in widths
                            ' of 17, 10 and 16 characters, followed by the divisor text.
                            PONTUA(MMOVV(25, 0), 2)
                            wwsNew(31) = wwsNew(1)

                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) _
                                                        & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                        & " = " _
                                                        & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                        & " X " _
                                                        & Space(16 - Len(wwsNew(41))) & wwsNew(41) _
                                                        & "   /   " & wwsNew(42)
                            End If

                        End If

                    Else
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou igual a Zero"
                        End If
                    End If

                Else
                    ' The entered amount is formatted only for the memo line.
                    PONTUA(MMOVV(25, 0), 2)
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso sobre Hora Extra informado via Movimento: R$ " & wwsNew(1)
                    End If
                End If
            End If

            If wBaseAN > 0 Then
                If mselMovAcesso(26, 0) = 0 Then

                    ' For F10CliN 1490, 2038 and 2039 no night-shift rest is computed even with a
                    ' positive base; only a memo note is written.
                    If F10CliN = 1490 Or F10CliN = 2038 Or F10CliN = 2039 Then

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso sobre Ad Noturno NÃO calculado para este Cliente conforme email de 19/05/2015"
                        End If
                    Else

                        PONTUA(wBaseAN, 2)
                        wwsNew(32) = wwsNew(1)

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Ad.Notur = Valor Base X  Dias(Dom+Feriados) / Dias Uteis"
                        End If

                        If wDiasTrab <= 0 Then p1 = 1010
                        If p1 <> 1010 Then
                            ' Same proportional formula as the overtime rest, without the
                            ' one-sixth variant. Example: 800 × 4 / 25 = 128.
                            MMOVV(26, 0) = Int(wBaseAN * wDiasRepouso / wDiasTrab + 0.5)
                            MMOVq(26, 0) = wDiasRepouso
                            MMOVo(26, 0) = "C"
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 26
                            PONTUA(MMOVV(26, 0), 2)
                            wwsNew(31) = wwsNew(1)

                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) _
                                                        & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                        & " = " _
                                                        & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                        & " X " _
                                                        & Space(16 - Len(wwsNew(41))) & wwsNew(41) _
                                                        & "   /   " & wwsNew(42)
                            End If
                        Else
                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou igual a Zero"
                            End If
                        End If
                    End If
                Else
                    PONTUA(MMOVV(26, 0), 2)
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso sobre Ad Noturno informado via Movimento: R$ " & wwsNew(1)
                    End If
                End If
            End If

            If wBaseCOM > 0 Then
                If mselMovAcesso(27, 0) = 0 Then
                    ' Commission rest uses the proportional formula with no per-F10CliN variant.
                    ' It is skipped while p1 is 1010.
                    PONTUA(wBaseCOM, 2)
                    wwsNew(32) = wwsNew(1)

                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Comissao = Valor Base X  Dias(Dom+Feriados) / Dias Uteis"
                    End If


                    If wDiasTrab <= 0 Then p1 = 1010
                    If p1 <> 1010 Then

                        '12/01/2022 PEDIDO PARA UM CLIENTE
                        MMOVV(27, 0) = Int(wBaseCOM * wDiasRepouso / wDiasTrab + 0.5)

                        MMOVq(27, 0) = wDiasRepouso
                        MMOVo(27, 0) = "C"
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 27
                        PONTUA(MMOVV(27, 0), 2)
                        wwsNew(31) = wwsNew(1)

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) _
                                                    & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                    & " = " _
                                                    & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                    & " X " _
                                                    & Space(16 - Len(wwsNew(41))) & wwsNew(41) _
                                                    & "   /   " & wwsNew(42)
                        End If

                    Else
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou igual a Zero"
                        End If
                    End If
                Else
                    PONTUA(MMOVV(27, 0), 2)
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso sobre Comissões foi informado via Movimento: R$ " & wwsNew(1)
                    End If
                End If
            End If


            ' With no commission rest entered via the movement, this block runs the computation
            ' again. It prints the formatted base at column 66 + 36, recomputes MMOVV(27, 0) with
            ' the same formula and appends 27 to mCALC once more.
            If wBaseCOM > 0 Then
                If mselMovAcesso(27, 0) = 0 Then

                    PONTUA(wBaseCOM, 2)
                    wwsNew(32) = wwsNew(1)

                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(66) & Space(36 - Len(wwsNew(32))) & wwsNew(32)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Comissao = Valor Base X  Dias(Dom+Feriados) / Dias Uteis"
                    End If


                    If wDiasTrab <= 0 Then p1 = 1010
                    If p1 <> 1010 Then

                        '12/01/2022 PEDIDO PARA UM CLIENTE
                        MMOVV(27, 0) = Int(wBaseCOM * wDiasRepouso / wDiasTrab + 0.5)

                        MMOVq(27, 0) = wDiasRepouso
                        MMOVo(27, 0) = "C"
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 27
                        PONTUA(MMOVV(27, 0), 2)
                        wwsNew(31) = wwsNew(1)

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) _
                                                    & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                    & " = " _
                                                    & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                    & " X " _
                                                    & Space(16 - Len(wwsNew(41))) & wwsNew(41) _
                                                    & "   /   " & wwsNew(42)
                        End If

                    Else
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou igual a Zero"
                        End If
                    End If
                Else
                    PONTUA(MMOVV(27, 0), 2)
                    If Memo > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso sobre Comissões foi informado via Movimento: R$ " & wwsNew(1)
                    End If
                End If
            End If

            ' Rest on an hourly employee's salary is computed for each F10CliN except 689 and
            ' 2520. It also needs wBasePAG positive and at least one of MMOVV(1, 0), MMOVV(2, 0)
            ' or MMOVV(3, 0) positive.
            If F10CliN <> 689 And F10CliN <> 2520 Then
                If wBasePAG > 0 And (MMOVV(1, 0) > 0 Or MMOVV(2, 0) > 0 Or MMOVV(3, 0) > 0) Then
                    '22/04/2023 para o Horista sobre Salario
                    If mselMovAcesso(24, 0) = 0 Then
                        PONTUA(wBasePAG, 2)
                        wwsNew(32) = wwsNew(1)

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Horista  = Valor Base X  Dias(Dom+Feriados) / Dias Uteis"
                        End If

                        'TEMPORÁRIO, POIS NÃO SEI PORQUE QtdDiasTrabMes == 0
                        If wDiasTrab <= 0 And QtdDiasFerias = 0 Then p1 = 1010
                        ' Here the sentinel is set only when there are also no vacation days. With
                        ' vacation days the formula runs, and a negative result is caught by the
                        ' clamp below.
                        If p1 <> 1010 Then

                            ' The divisor here is wDiasTrab, less vacation days and
                            ' QtdDiasFerias_Extra31 when wDiasTrab does not already exclude them,
                            ' while the report's divisor column shows
                            ' wDiasTrab itself. Example: base 2200.00, 5 rest days, 26 working
                            ' days and no vacation give 2200 * 5 / 26 = 423.08, rounded half up to
                            ' 423.
                            MMOVV(24, 0) = Int(wBasePAG * wDiasRepouso / (wDiasTrab - IIf(UCase(Mid(mHora(Acesso_TabHORA), 10, 6)) <> "ESCALA" And F10CliN <> 2251 And F10CliN <> 316 And F10CliN <> 802, 0, QtdDiasFerias + QtdDiasFerias_Extra31)) + 0.5) '25/07/2024

                            ' With vacation days subtracted the divisor can fall below zero. A
                            ' negative result is clamped to zero here and noted in the memo.
                            If MMOVV(24, 0) < 0 Then
                                MMOVV(24, 0) = 0
                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou <= a Zero"
                                End If
                            End If

                            ' The quantity and the computed mark are set, and 24 is appended to
                            ' mCALC, even when the value was clamped to zero.
                            MMOVq(24, 0) = wDiasRepouso
                            MMOVo(24, 0) = "C"
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 24
                        Else
                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou igual a Zero"
                            End If
                        End If

                        '16/01/2025 - Calcular Repouso com Salario Hora
                        If xRow_CAD.Item("tiposalw") = "H" And (F10CliN = 803 Or F10CliN = 1339) Then

                            ' For hourly employees of F10CliN 803 and 1339 the value is replaced
                            ' by hourly pay × net rest days × 8, after Verifica_DOMINGOS recounts
                            ' the whole period's Sundays. Example: Valor_Salario_Hora 10, 5 rest
                            ' days, none removed: 10 × 5 × 8 = 400, quantity 40.
                            Verifica_DOMINGOS(FolhaUSU_DataI, FolhaUSU_DataF, "II")

                            MMOVV(24, 0) = Valor_Salario_Hora * (wDiasRepouso - ww1(30) - ww1(31)) * 8
                            MMOVq(24, 0) = ((wDiasRepouso - ww1(30) - ww1(31)) * 8)
                            MMOVo(24, 0) = "C"

                            ' When the days worked differ from the month's base days, value and
                            ' quantity are both prorated and rounded half up: 400 × 15 / 30 = 200.
                            If QtdDiasTrabMes <> QtdDiasBaseMes Then
                                MMOVV(24, 0) = Int((MMOVV(24, 0) * QtdDiasTrabMes) / QtdDiasBaseMes + 0.5)
                                MMOVq(24, 0) = Int((MMOVq(24, 0) * QtdDiasTrabMes) / QtdDiasBaseMes + 0.5)
                            End If

                            ' When the sentinel skipped the proportional path, 24 is not yet in
                            ' mCALC, so it is appended here. Otherwise it was appended above.
                            If p1 = 1010 Then
                                ELCalc = ELCalc + 1
                                mCALC(ELCalc) = 24
                            End If
                        End If

                        ' The formula line is printed after both paths. For the 803/1339 case it
                        ' shows the replaced value beside the proportional base and divisor.
                        PONTUA(MMOVV(24, 0), 2)
                        wwsNew(31) = wwsNew(1)
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) _
                                                    & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                    & " = " _
                                                    & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                    & " X " _
                                                    & Space(16 - Len(wwsNew(41))) & wwsNew(41) _
                                                    & "   /   " & wwsNew(42)
                        End If

                    Else
                        PONTUA(MMOVV(24, 0), 2)
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso Remunerado de Horista foi informado via Movimento: R$ " & wwsNew(1)
                        End If
                    End If
                End If
            End If


            ' Runs only when wBasePAG is exactly -1 and no rest on salary was entered via the
            ' movement.
            If wBasePAG = -1 Then    'Não foi lançada verba através de MOVIMENTO vai ser usado o SALARIO

                If mselMovAcesso(24, 0) = 0 Then 'Não foi lançado Pelo Movimento

                    '16/01/2025 - Calcular Repouso com Salario Hora
                    If xRow_CAD.Item("tiposalw") = "H" And (F10CliN = 803 Or F10CliN = 1339) Then

                        ' For hourly employees of F10CliN 803 and 1339 the value is hourly pay ×
                        ' (period Sundays minus ww1(30) and ww1(31)) × 8. The quantity is
                        ' QtdDiasDomingo × 8 without those reductions, and both are then prorated
                        ' like the branch above.
                        Verifica_DOMINGOS(FolhaUSU_DataI, FolhaUSU_DataF, "II")

                        MMOVV(24, 0) = Valor_Salario_Hora * (QtdDiasDomingo - ww1(30) - ww1(31)) * 8
                        MMOVq(24, 0) = QtdDiasDomingo * 8
                        MMOVo(24, 0) = "C"

                        If QtdDiasTrabMes <> QtdDiasBaseMes Then
                            MMOVV(24, 0) = Int((MMOVV(24, 0) * QtdDiasTrabMes) / QtdDiasBaseMes + 0.5)
                            MMOVq(24, 0) = Int((MMOVq(24, 0) * QtdDiasTrabMes) / QtdDiasBaseMes + 0.5)
                        End If

                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 24
                    Else
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Horista  = Valor Base X QtdDom+Feriado X   7,33"
                        End If

                        ' Otherwise the value is wBasePAG × net rest days × 7.33, rounded half up,
                        ' and the net rest days become the quantity. The memo prints "7,33" from
                        ' wwsNew(41), replacing the rest-day text there.
                        MMOVV(24, 0) = Int(wBasePAG * (wDiasRepouso - ww1(30) - ww1(31)) * 7.33 + 0.5)
                        MMOVq(24, 0) = wDiasRepouso - ww1(30) - ww1(31)
                        wwsNew(40) = Str(wDiasRepouso - ww1(30) - ww1(31))

                        MMOVo(24, 0) = "C"
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 24

                        PONTUA(wBasePAG, 2)
                        wwsNew(32) = wwsNew(1)
                        PONTUA(MMOVV(24, 0), 2)
                        wwsNew(31) = wwsNew(1)
                        wwsNew(41) = "7,33"
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) _
                                                    & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                    & " = " _
                                                    & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                    & " X " _
                                                    & Space(10 - Len(wwsNew(40))) & wwsNew(40) _
                                                    & "     X " _
                                                    & Space(6 - Len(wwsNew(41))) & wwsNew(41)

                        End If
                    End If

                End If
            End If

            ' Holiday rest uses wBaseFER with the same proportional formula, the same p1 sentinel
            ' and the same movement override through mselMovAcesso(28, 0).
            If wBaseFER > 0 Then 'Calculo do Repouso sobre Feriado - Absorver
                '25/03/2020
                'NO ES, Está SendoUsado a MMOVV(28)

                If (wBaseFER) > 0 Then '05/04/2022
                    If mselMovAcesso(28, 0) = 0 Then
                        PONTUA(wBaseFER, 2)
                        wwsNew(32) = wwsNew(1)

                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Valor RR Feriado = Valor Base X  Dias(Dom+Feriados) / Dias Uteis"
                        End If

                        If wDiasTrab <= 0 Then p1 = 1010
                        If p1 <> 1010 Then
                            MMOVV(28, 0) = Int(wBaseFER * wDiasRepouso / wDiasTrab + 0.5)

                            '07/06/2023
                            If F10CliN = 430 Then 'Variar 1/6 da base das horas extras
                                ' For F10CliN 430 this first assigns a sixth of wBaseHE. The
                                ' special case below replaces it with a sixth of wBaseFER and
                                ' quantity 6, so wBaseFER 600 gives 100.
                                MMOVV(28, 0) = Int(wBaseHE / 6 + 0.5)
                            End If

                            MMOVq(28, 0) = wDiasRepouso
                            MMOVo(28, 0) = "C"
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 28


                            '07/06/2023
                            If F10CliN = 430 Then 'Variar 1/6 da base

                                MMOVV(28, 0) = Int(wBaseFER / 6 + 0.5)   'multiplicar por 6 dias
                                MMOVq(28, 0) = 6   'multiplicar por 6 dias

                                PONTUA(MMOVV(28, 0), 2)
                                wwsNew(31) = wwsNew(1)

                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18 + 18) & "Especial Cliente Delta - RR = Valor Base / 6"
                                End If

                            Else
                                PONTUA(MMOVV(28, 0), 2)
                                wwsNew(31) = wwsNew(1)

                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18 + 18) _
                                                            & Space(17 - Len(wwsNew(31))) & wwsNew(31) _
                                                            & " = " _
                                                            & Space(10 - Len(wwsNew(32))) & wwsNew(32) _
                                                            & " X " _
                                                            & Space(16 - Len(wwsNew(41))) & wwsNew(41) _
                                                            & "   /   " & wwsNew(42)
                                End If

                            End If

                        Else
                            If Memo > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso NÃO calculado porque com as Férias os Dias Uteis Trabalhados ficou igual a Zero"
                            End If
                        End If
                    Else
                        PONTUA(MMOVV(28, 0), 2)
                        If Memo > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18 + 18) & "Repouso sobre FERIADO informado via Movimento: R$ " & wwsNew(1)
                        End If
                    End If
                End If

            End If 'If wBaseFER > 0

        End If '-----(wBasePAG > 0 Or wBaseHE > 0 Or wBaseAN > 0 Or wBaseCOM > 0)--

        ' The no-base note is written only with Memo, and only when every base is zero or
        ' negative; that includes wBasePAG = -1.
        If Memo > 0 Then
            If wBasePAG <= 0 And wBaseHE <= 0 And wBaseAN <= 0 And wBaseCOM <= 0 And wBaseFER <= 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18 + 18) & "Nenhum Valor para Base de Repouso Remunerado foi encontrado"
            End If
        End If
        ' Closes this routine's memo section with the separator line.
        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        ' Pops the trace entry pushed at the start and never lets ELLocal go below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
