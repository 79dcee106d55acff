' Computes three payroll adjustments and can also write a step-by-step memória text. The first
' scales a value down for absences, suspensions, lost days and delay. The second totals other
' verbas listed as incidences on the current verba and turns that total into a per-hour amount.
' The third subtracts holiday INSS rows from the month's INSS entries. Each routine pushes its
' name into LocalPro on entry and pops ELLocal on exit, clamped at zero. When Memo is positive,
' text lines go into mLinhas(ELmLinhas) after each Nova_Linha, with numbers formatted by PONTUA
' and read back from wwsNew(1); results leave through shared module state.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module SR_Calculo
	
    ''' <summary>
    ''' wValor is ByVal, so callers do not see it change: the scaled result is published as ww1(1),
    ''' rounded with CLng, and as the formatted text in wwsNew(31).
    ''' </summary>
    Public Sub Calculo_Reducao_por_Falta_Suspensao(ByVal wValor As Double)
        '21/06/2020

        ELLocal = ELLocal + 1
        ' LocalPro(ELLocal) names the running procedure; the decrement at the end pops it, so both
        ' lines must stay paired.
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Reducao_por_Falta_Suspensao"

        If Memo > 0 Then

            MemoID = 102440
            ' ZeroAntes sets CampoZero, which labels the memória header line.
            ZeroAntes(MemoID, 6)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Reduzindo " & wwsNew(82) & "devido a FALTA ou SUSPENSÃO ou ATRASO"
            ' The unscaled value is formatted and kept in wwsNew(32) before the reduction, so the
            ' final memo line can show the value before and after.
            PONTUA(CLng(wValor), 2)
            wwsNew(32) = wwsNew(1)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Quantidade de Dias Base deste Mes =" & Space(7 - Len(Str(QtdDiasBaseMes))) & Str(QtdDiasBaseMes)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Quantidade de Dias de Faltas..... =" & Space(7 - Len(Str(QtdDiasFaltas))) & Str(QtdDiasFaltas)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Quantidade de Dias de Suspensões  =" & Space(7 - Len(Str(QtdDiasSuspensao))) & Str(QtdDiasSuspensao)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Quantidade de Dias Perda RR.....  =" & Space(7 - Len(Str(MMOVq(139, 0)))) & Str(MMOVq(139, 0))

            PONTUA(QtdDiasAtraso * 100, 4)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Quantidade de Dias de Atraso..... =" & Space(7 - Len(wwsNew(1))) & wwsNew(1)

            Nova_Linha()
            ' The proportion shown here must match the formula applied below; QtdDiasAtraso is
            ' divided by 100 in both places.
            mLinhas(ELmLinhas) = Space(36) & "A redução será feita na proporção de " & Str(QtdDiasBaseMes - QtdDiasFaltas - QtdDiasSuspensao - MMOVq(139, 0) - QtdDiasAtraso / 100) & "/" & Str(QtdDiasBaseMes)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & wwsNew(82) & " = " & wwsNew(82) & " X (QtdDiasBaseMes-DiasFaltas-DiasSuspensão-Perda RR-DiasAtraso) / QtdDiasBaseMes)"

        End If

        ' Example: base 30, faltas 2, suspensão 1, MMOVq(139,0) 0, QtdDiasAtraso 50 gives
        ' (30−2−1−0−0.5)/30 = 26.5/30, so 3000 becomes 2650.
        wValor *= (QtdDiasBaseMes - QtdDiasFaltas - QtdDiasSuspensao - MMOVq(139, 0) - QtdDiasAtraso / 100) / QtdDiasBaseMes

        PONTUA(CLng(wValor), 2)
        wwsNew(31) = wwsNew(1)

        If Memo > 0 Then
            Nova_Linha()
            ' Pads each figure to the width of wwsNew(82) so the result and the original line up
            ' under the header formula.
            mLinhas(ELmLinhas) = Space(18) & Space(Len(wwsNew(82)) - Len(wwsNew(31))) & wwsNew(31) & " = " & Space(Len(wwsNew(82)) - Len(wwsNew(32))) & wwsNew(32) & " X (" & Space(10 - Len(Str(QtdDiasBaseMes))) & Str(QtdDiasBaseMes) & "  -" & Space(9 - Len(Str(QtdDiasFaltas))) & Str(QtdDiasFaltas) & " -" & Space(10 - Len(Str(QtdDiasSuspensao))) & Str(QtdDiasSuspensao) & " -" & Space(10 - Len(Str(MMOVq(139, 0)))) & Str(MMOVq(139, 0)) & "-" & Space(7 - Len(Str(QtdDiasAtraso))) & Str(QtdDiasAtraso / 100) & "  ) / " & Space(10 - Len(Str(QtdDiasBaseMes))) & Str(QtdDiasBaseMes)

        End If
        ' ww1(1) is how the caller receives the reduced value.
        ww1(1) = CLng(wValor)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    ''' <summary>
    ''' Sums the positive movement amounts of every verba code listed in the current verba's record.
    ''' It then divides that sum by the worked hours and leaves the per-hour amount in
    ''' Valor_OutrasVerbas_Na_Base; with no incidences the amount stays zero.
    ''' </summary>
    Public Sub Calculo_Verificando_Incidencias_de_Outras_Verbas_na_Base()
        '    15/01/2018

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Verificando_Incidencias_de_Outras_Verbas_na_Base"

        'Verificando se no cadastro desta verba esta apontado alguma verba a ser calculada ao Salario Hora
        '
        'Alterei em 18/11/2015 para receber comissão
        Valor_OutrasVerbas_Na_Base = 0

        MemoID = 102440
        ZeroAntes(MemoID, 6)
        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Verificando se no Cadastro desta Verba esta apontado outras verbas na base fora o salário"
        End If

        ' Positions 401–520 of the mVerbas record hold the incidence codes; when the field parses
        ' to zero, the routine jumps straight to A_90.
        If Val(Mid(mVerbas(Acesso_TabVerba), 401, 120)) = 0 Then
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "A base de cálculo desta verba será apenas o salário base.  Não encontramos outras incidencias."
            End If
            GoTo A_90
        End If

        If Memo > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Localizando Valores do Movimento para incidencia na Base de Calculo"
        End If

        'Incidencias + Salario/ Qtd Horas Trabalhadas Mes = Salario Hora Incidente
        ' Encontrando o Total da Incidencia para calculo do Salario Hora Incidente

        ww2s = Mid(mVerbas(Acesso_TabVerba), 401, 120)
        Dim V_Incidencia As Short
        ' The field is read as consecutive 4-character codes, up to 30 of them; for example,
        ' "0005" gives V_Incidencia 5.
        For z1 = 1 To Len(ww2s) Step 4
            V_Incidencia = Val(Mid(ww2s, z1, 4))
            ' Columns 0 to 10 of MMOVV are checked for each code, and only positive amounts are
            ' added.
            For z2 = 0 To 10
                If MMOVV(V_Incidencia, z2) > 0 Then
                    If Memo > 0 Then
                        ' The running total is formatted before the addition so the memo line can
                        ' show new = old + amount.
                        PONTUA(Valor_OutrasVerbas_Na_Base, 2)
                        wwsNew(32) = wwsNew(1)
                    End If
                    Valor_OutrasVerbas_Na_Base = (Valor_OutrasVerbas_Na_Base + MMOVV(V_Incidencia, z2))
                    If Memo > 0 Then
                        PONTUA(Valor_OutrasVerbas_Na_Base, 2)
                        wwsNew(31) = wwsNew(1)
                        PONTUA(MMOVV(V_Incidencia, z2), 2)
                        wwsNew(33) = wwsNew(1)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & Mid(ww2s, z1, 4) & "-" & Mid(mVerbas(V_Incidencia), 45, 20)
                        ' Pads the line to column 72 so totals align whatever the length of the
                        ' verba description.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(72 - Len(mLinhas(ELmLinhas)) + Len(wwsNew(31))) & wwsNew(31) & " = " & Space(10 - Len(wwsNew(32))) & wwsNew(32) & "  +" & Space(10 - Len(wwsNew(33))) & wwsNew(33)
                    End If
                End If
            Next
        Next

        If Memo > 0 And Valor_OutrasVerbas_Na_Base > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Valor Total das Incidencias: "
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(72 - Len(mLinhas(ELmLinhas)) + Len(wwsNew(31))) & wwsNew(31)
        End If

        If Valor_OutrasVerbas_Na_Base > 0 Then

            'Encontrar o Valor Hora das Incidencias
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Encontrando o Valor Hora das Incidencias"
            End If

            ' Converts the monthly total to per hour; for example, 440 over 220 worked hours gives
            ' 2. From here on, Valor_OutrasVerbas_Na_Base holds the hourly figure.
            Valor_OutrasVerbas_Na_Base = Valor_OutrasVerbas_Na_Base / xRow_CAD("horastrabw")

            If Memo > 0 Then

                PONTUA(Valor_OutrasVerbas_Na_Base, 2)
                wwsNew(41) = wwsNew(1)

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Valor Incidencias p/Hora = Valor Incidencia Total  /  Qtd Horas Trab Mes"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & Space(22 - Len(wwsNew(41))) & wwsNew(41) & "   = " & Space(22 - Len(wwsNew(31))) & wwsNew(31) & "  /      " & Str(xRow_CAD("horastrabw"))

            End If

        End If

        ' These two blocks only write memo text; Valor_Salario_Hora is not changed here, and the
        ' base mensal shown is not stored.
        If Memo > 0 And Valor_OutrasVerbas_Na_Base > 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Somando as Incidencias no Salário Hora para encontrar a base de cálculo"

            PONTUA(Valor_OutrasVerbas_Na_Base * 100, 4)
            wwsNew(32) = wwsNew(1)

            PONTUA(Int(Valor_Salario_Hora * 100), 4)
            wwsNew(33) = wwsNew(1)

        End If
        If Memo > 0 And Valor_OutrasVerbas_Na_Base > 0 Then

            PONTUA((Valor_Salario_Hora + Valor_OutrasVerbas_Na_Base) * 100, 4)

            wwsNew(31) = wwsNew(1)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Valor Base Calculo = Valor Incidencias(Horas)  +   Valor Salário Hora"

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(34) & Space(18 - Len(wwsNew(31))) & wwsNew(31) & "   = " & Space(20 - Len(wwsNew(32))) & wwsNew(32) & "      +     " & wwsNew(33)

            ' Monthly base = (hourly salary + hourly incidences) × worked hours; it is only
            ' formatted for display.
            PONTUA((Valor_Salario_Hora + Valor_OutrasVerbas_Na_Base) * xRow_CAD("horastrabw"), 2)
            wwsNew(31) = wwsNew(1)

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Valor Base Mensal (Salário + Incidencias) = " & wwsNew(1)

        End If

' A_90 is the common exit, so the ELLocal pop runs on both paths.
A_90:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    ''' <summary>
    ''' When the month has holidays, every movement row with verba 103 and folha type "F" and a
    ''' positive valor is subtracted from MMOVV(101,0) or MMOVV(102,0). A negative result is then
    ''' zeroed with an alert or handed to the verbas 560/562 routine.
    ''' </summary>
    Public Sub Calculo_INSS_Reduzindo_INSS_das_Ferias()
        'PROPORCIONAL A ELE RECBER SOBRE EM F (DIAS DO MÊS) ELE PAGOU INSS SOBRE DIAS DE FÉRIAS (V1[26])
        'Preparando WW1[3]    Dias Base para Calculo  (30/   QtdDiasTrab 30 - QtdFaltas(F)-(ATR)-FER45=15)
        'Nas Férias ele pode ter pago mais de um por mês (13/07 INSS);  Vou totalizar no wAc1 e refletir no INSS

        '15/01/2018

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_INSS_Reduzindo_INSS_das_Ferias"

        If QtdDiasFerias > 0 Or Flag_Ferias1 = 1 Then

            '09/09/2015
            nTabMOV = 2
            ' With nTabMOV set to 2, the rows are read from xTabMOV2; nTabMOV is set back to 0
            ' after the loop.
            Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 103, "F", 0, "", -1, "")

            If xTabMOV2.Rows.Count > 0 Then

                For z2 = 0 To xTabMOV2.Rows.Count - 1

                    xRow_MOV2 = xTabMOV2.Rows.Item(z2)

                    ' Each row is filtered again, so only matching rows with a positive valor are
                    ' subtracted.
                    If xRow_MOV2.Item("registro") = Acesso_TabCAD And xRow_MOV2.Item("verba") = 103 And xRow_MOV2.Item("folhatipo") = "F" And xRow_MOV2.Item("valor") > 0 Then
                        If Memo > 0 Then
                            PONTUA(MMOVV(101, 0), 2)
                            wwsNew(12) = wwsNew(1)
                            PONTUA(xRow_MOV2.Item("valor"), 2)
                            wwsNew(13) = wwsNew(1)
                        End If
                        ' MMOVV(101,0) is reduced only while it is positive and MMOVV(102,0) is
                        ' zero. Once a row drives 101 to zero, later rows fall through to the 102
                        ' branch.
                        If MMOVV(101, 0) > 0 And MMOVV(102, 0) = 0 Then
                            MMOVV(101, 0) = MMOVV(101, 0) - xRow_MOV2.Item("valor")
                            If Memo > 0 Then
                                PONTUA(MMOVV(101, 0), 2)
                                wwsNew(11) = wwsNew(1)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & "Reduzindo o Valor do INSS já descontado nas Férias"
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & "      INSS =  INSS Folha -  INSS Ferias"
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & Space(10 - Len(wwsNew(11))) & wwsNew(11) & " = " & Space(11 - Len(wwsNew(12))) & wwsNew(12) & " - " & Space(10 - Len(wwsNew(13))) & wwsNew(13)
                            End If
                            If MMOVV(101, 0) < 0 Then

                                ZeroAntes(xRow_CAD("registro"), 6)

                                OK = 0

                                ' The special path needs a "N" folha at or after the FolhaUSU
                                ' threshold, characters 5–6 of FolhaUSU_DataF equal to "01", and
                                ' holiday days in the month.
                                If FolhaUSU_Tipo = "N" Then
                                    If FolhaUSU >= 202401 Then
                                        If Mid(FolhaUSU_DataF, 5, 2) = "01" Then
                                            If QtdDiasFerias > 0 Then
                                                If MMOVV(560, 0) > 0 Then
                                                    ' End terminates the whole application, not just
                                                    ' this calculation.
                                                    MsgBox("verba 0560 Precisa ser Excluida - Entre em contato com Nosso Suporte", vbCritical, "Calculo CANCELADO - Lannelor vai ser Fechado")
                                                    End
                                                End If
                                                ' Example: 101 at 300 minus a holiday row of 350
                                                ' gives −50, so w1 = 50 × 12 = 600.
                                                w1 = MMOVV(101, 0) * -1 * 12
                                                OK = 54
                                            End If
                                        End If
                                    End If
                                End If

                                'Premissa: Acerto feito no dia 10 mas calculado em dezembro
                                If OK = 0 Then
                                    ' Outside the special path, the negative amount is reported
                                    ' and zeroed.
                                    MsgBox("INSS NEGATIVO será ZERADO mas teremos Problemas no SEFIP" + vbCrLf + CampoZero + " - " + xRow_CAD("nome"), vbInformation, "ALERTA 10385:  ANOTE PARA SOLUCIONAR")
                                    MMOVV(101, 0) = 0
                                End If

                                If OK = 54 Then

                                    ' w1 is set before the call, so
                                    ' EvitaDUP_Calculo_Verbas_560_562_Evita_INSS_Negativo can use
                                    ' it; 101 is cleared only afterwards.
                                    w1 = MMOVV(101, 0) * -1 * 12
                                    EvitaDUP_Calculo_Verbas_560_562_Evita_INSS_Negativo()

                                    MMOVV(101, 0) = 0

                                End If

                            End If
                        Else
                            ' If neither entry is positive, the row changes nothing.
                            If MMOVV(102, 0) > 0 Then
                                If Memo > 0 Then
                                    PONTUA(MMOVV(102, 0), 2)
                                    wwsNew(12) = wwsNew(1)
                                End If
                                MMOVV(102, 0) = MMOVV(102, 0) - xRow_MOV2.Item("valor")
                                If Memo > 0 Then
                                    PONTUA(MMOVV(102, 0), 2)
                                    wwsNew(11) = wwsNew(1)
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(36) & "Reduzindo o Valor do INSS já descontado nas Férias"
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(36) & "      INSS =  INSS Folha -  INSS Ferias"
                                    Nova_Linha()
                                    ' wwsNew(13) still holds the holiday valor formatted earlier
                                    ' for this row.
                                    mLinhas(ELmLinhas) = Space(36) & Space(10 - Len(wwsNew(11))) & wwsNew(11) & " = " & Space(11 - Len(wwsNew(12))) & wwsNew(12) & " - " & Space(10 - Len(wwsNew(13))) & wwsNew(13)
                                End If
                                If MMOVV(102, 0) < 0 Then
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    MsgBox("INSS NEGATIVO será ZERADO mas teremos Problemas no SEFIP" + vbCrLf + CampoZero + " - " + xRow_CAD("nome"), vbInformation, "ALERTA 10385:  ANOTE PARA SOLUCIONAR")
                                    MMOVV(102, 0) = 0
                                End If
                            End If
                        End If

                    End If
                Next
            End If
            ' nTabMOV is set back to 0 so later reads do not use table 2.
            nTabMOV = 0
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
End Module
