' Builds DIRF records from payroll data held in shared module-level state. Grava_DIRF_CI walks
' contributor rows ordered by CPF and sums each person's monthly gross, social-security,
' dependant-deduction and income-tax amounts into month-indexed arrays. It writes them through
' Grava_DIRF_BPFDEC and Grava_DIRF_VALORES whenever the CPF changes and once more after the loop,
' then closes with Grava_DIRF_FIM. Grava_DIRF_PlanoSaude_MontaGravacao emits the PSE and OPSE
' header lines once each, guarded by flags, then TPSE holder or DTPSE dependant lines, each as
' pipe-joined wwsNew fields added to Frm400x.List400w.
Partial Module SR_DIRF

    Public Sub Grava_DIRF_CI()
        ' Pushes the routine name on the Declara.LocalPro trace stack; it is popped at the end of
        ' the sub.
        Declara.ELLocal += 1
        Declara.LocalPro(Declara.ELLocal) = "SR_DIRF: Grava_DIRF_CI"

        ' Per-person accumulators indexed by month 1 to 12: k holds valor, p valorinss, r the
        ' dependant deduction and s valorir; slot 13 is copied out and cleared but never filled
        ' here.
        Dim k(13) As Long
        Dim r(13) As Long
        Dim p(13) As Long
        Dim s(13) As Long
        Dim Marca(13) As Short
        Dim MesInicio As String = ""
        Dim MesFinal As String = ""
        Dim u As Integer
        Dim u9 As Integer
        Dim w72 As Integer = 0
        Dim wCpfAnterior As String = ""
        Dim Exx As Short = 0
        Dim wCategoria As Short = 0

        MesInicio = AnoBase & "01"
        MesFinal = AnoBase & "12"

        RescFlagGravada1 = 0
        Declara.Total = 0

        ' Rows come sorted by CPF so all rows of one person are adjacent; the CPF-change test
        ' below relies on this order.
        SQLTEXTO = "SELECT * FROM tabci WHERE situacao <> 'D' ORDER BY cpf "
        ACCESS_DATASET(Declara.SQLTEXTO, "tabci", "folhafix")

        EL = 0
        Declara.ww2(54) = 0
        If xtabci.Rows.Count > 0 Then
            Frm200_Mensagem1("Gravando a DIRF")
            Pbar1_Prepara(xtabci.Rows.Count)

            For u = 0 To xtabci.Rows.Count - 1
                Pbar1_Rotina()
                xRow_CI = xtabci.Rows(u)
                Acesso_tabCI = xRow_CI!acesso
                ' Loads this CI's monthly rows into xtabcim; a CI with none adds nothing and does
                ' not update wCpfAnterior.
                Leitura_tabcim(0, Acesso_tabCI, 0, "folha")

                If xtabcim.Rows.Count > 0 Then
                    w72 = Acesso_tabCI
                    OK = 0

                    '- Faz Somatória das 12 Linhas e armazena
                    If xRow_CI!cpf <> wCpfAnterior And wCpfAnterior <> "" Then
                        ' A new CPF means the previous person is complete; wwsNew(2), wwsNew(3)
                        ' and ww1(26) still hold that person's data, since they are overwritten
                        ' only at the end of this iteration. Nothing is written when the twelve
                        ' gross months sum to zero.
                        Total = 0
                        For u9 = 1 To 12
                            Total += k(u9)
                        Next

                        If Total > 0 Then
                            RescFlagGravada1 = 1
                            Grava_DIRF_BPFDEC()
                            wwsNew(1) = "RTRT"
                            ' p1 is set to 2020 only around the RTRT write and cleared right after
                            ' it.
                            p1 = 2020
                            For u9 = 1 To 13
                                ww1(u9) = k(u9)
                            Next
                            Grava_DIRF_VALORES()
                            p1 = 0

                            wwsNew(1) = "RTPO"
                            For u9 = 1 To 13
                                ww1(u9) = p(u9)
                            Next
                            Grava_DIRF_VALORES()

                            ' RTDP is written only when some month has a dependant deduction above
                            ' zero.
                            Exx = 0
                            wwsNew(1) = "RTDP"
                            For u9 = 1 To 13
                                ww1(u9) = r(u9)
                                If r(u9) > 0 Then Exx = 1
                            Next
                            If Exx = 1 Then Grava_DIRF_VALORES()

                            wwsNew(1) = "RTIRF"
                            For u9 = 1 To 13
                                ww1(u9) = s(u9)
                                ' Exx is not cleared before this loop, so RTIRF is also written
                                ' whenever RTDP was.
                                If s(u9) > 0 Then Exx = 1
                            Next
                            If Exx = 1 Then Grava_DIRF_VALORES()

                        End If

                        ' Clears the accumulators for the new CPF; several CI rows sharing one CPF
                        ' keep adding into the same arrays because this runs only on a change.
                        If xRow_CI!cpf <> wCpfAnterior Then
                            For u9 = 1 To 13
                                k(u9) = 0
                                r(u9) = 0
                                p(u9) = 0
                                s(u9) = 0
                                Marca(u9) = 0
                            Next
                        End If

                    End If

                    For u9 = 0 To xtabcim.Rows.Count - 1
                        '- Pesquisa Informações de Meses de CIs
                        xRow_CIm = xtabcim.Rows(u9)

                        ' Only rows with situacao "A" whose folha lies between January and
                        ' December of AnoBase are counted.
                        If xRow_CIm!situacao = "A" And xRow_CIm!folha >= MesInicio And xRow_CIm!folha <= MesFinal Then
                            ' Str puts a leading space before a positive number, so folha 202103
                            ' becomes " 202103" and characters 6 to 7 are "03", giving month 3.
                            Mes = Val(Mid(Str(xRow_CIm!folha), 6, 2))
                            k(Mes) += xRow_CIm!valor
                            p(Mes) += xRow_CIm!valorinss
                            s(Mes) += xRow_CIm!valorir
                            ' Declara.k becomes 1 once any counted row has income tax withheld.
                            If xRow_CIm!valorir > 0 Then Declara.k = 1
                            ' The deduction is assigned rather than added, so several rows in one
                            ' month leave a single amount of depir times the per-dependant value.
                            r(Mes) = xRow_CI!depir * ValorIR_Dependente_CI_2017
                        End If
                    Next u9
                End If

                If xtabcim.Rows.Count > 0 Then
                wCpfAnterior = CStr(xRow_CI!cpf)
                wCategoria = CShort(xRow_CI!categoria)
                ww1(26) = wCategoria
                wwsNew(26) = wCpfAnterior

                ' Pads the CPF with trailing spaces to 11 characters, e.g. a 10-character CPF gets
                ' one space; Space raises an error if the trimmed CPF is longer than 11.
                wwsNew(2) = RTrim(xRow_CI!cpf) & Space(11 - Len(RTrim(xRow_CI!cpf)))
                wwsNew(3) = RTrim(xRow_CI!nome)
                End If
            Next u

            ' Writes the last person, who has no following CPF change to trigger the write inside
            ' the loop.
            Total = 0
            For u9 = 1 To 12
                Total += k(u9)
            Next
            If Total > 0 Then
                ' Re-reads the last CI that had monthly rows (w72) to refresh CPF and name; this
                ' replaces the xtabci contents the main loop used.
                Leitura_tabci(w72)
                If xtabci.Rows.Count > 0 Then
                    xRow_CI = xtabci.Rows(0)
                    wwsNew(2) = RTrim(xRow_CI!cpf) & Space(11 - Len(RTrim(xRow_CI!cpf)))
                    wwsNew(3) = RTrim(xRow_CI!nome)
                End If

                ' Flag value 2 marks this final write, against 1 for writes inside the loop.
                RescFlagGravada1 = 2

                Grava_DIRF_BPFDEC()

                wwsNew(1) = "RTRT"
                For u9 = 1 To 13
                    ww1(u9) = k(u9)
                Next
                Grava_DIRF_VALORES()

                wwsNew(1) = "RTPO"
                For u9 = 1 To 13
                    ww1(u9) = p(u9)
                Next
                Grava_DIRF_VALORES()

                Exx = 0
                wwsNew(1) = "RTDP"
                For u9 = 1 To 13
                    ww1(u9) = r(u9)
                    If r(u9) > 0 Then Exx = 1
                Next
                If Exx = 1 Then Grava_DIRF_VALORES()

                wwsNew(1) = "RTIRF"
                For u9 = 1 To 13
                    ww1(u9) = s(u9)
                    If s(u9) > 0 Then Exx = 1
                Next

                If Exx = 1 Then Grava_DIRF_VALORES()

            End If

            ' Grava_DIRF_FIM runs whenever any CI row was read, even if no person had a nonzero
            ' total.
            Grava_DIRF_FIM()

        End If

        ' Pops the trace stack without letting the depth fall below zero.
        Declara.ELLocal -= 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0

    End Sub

    Sub www_Grava_DIRF_PlanoSaude_Ate_2021()
    End Sub

    ''' <summary>
    ''' Emits health-plan lines for the current plan row xRow_TABTAB and employee xRow_CAD;
    ''' wwsNew(199) selects a holder ("A") or dependant ("D") line.
    ''' </summary>
    Sub Grava_DIRF_PlanoSaude_MontaGravacao()

        'Registros TPSE, DTPSE, OPSE

        If Registro1_PSE = 0 Then
            ' The PSE header is emitted only while Registro1_PSE is 0, and the flag is then set to
            ' 1.
            wwsNew(1) = "00000000000100000000"
            wwsNew(2) = "PSE"
            wGRAVA = ""
            For z = 1 To 2
                wGRAVA += wwsNew(z) & "|"
            Next
            Frm400x.List400w.Items.Add(wGRAVA)

            Registro1_PSE = 1

        End If

        If Registro1_OPSE = 0 Then
            wGRAVA = ""
            ' The line key is the plan access plus the employee CPF plus "2" for operator and
            ' holder lines; dependant lines use "3".
            wwsNew(1) = Acesso_PLANO + xRow_CAD!cpf + "2"
            wwsNew(2) = "OPSE"
            wwsNew(3) = Mid(xRow_TABTAB!textomemo, 1, 14)
            'Nome do Plano
            wwsNew(4) = Trim(Mid(xRow_TABTAB!nome, 16, 15))
            wwsNew(5) = Trim(Mid(xRow_TABTAB!codigo, 1, 6))

            ' An ANS code shorter than 6 characters is reported by message box, but the OPSE line
            ' is still written.
            If Len(RTrim(wwsNew(5))) < 6 Then
                ZeroAntes(CLng(xRow_CAD!registro), 6)
                MsgBox("Código ANS do Plano " & wwsNew(5) & " ERRADO", MsgBoxStyle.Information, "Mensagem 10470: DIRF - Plano Saude - ANS ERRADO")
            End If

            wGRAVA = ""
            For z = 1 To 5
                wGRAVA += wwsNew(z) & "|"
            Next
            Frm400x.List400w.Items.Add(wGRAVA)
            ' With this HojeInvertido value each written line is also shown in a message box.
            If HojeInvertido = "11111111" Then
                MsgBox(wGRAVA, MsgBoxStyle.Critical, "Gravando OPSE")
            End If

            ' Resets per-operator state: Y, the last CPF written, and the current ANS code.
            Y = 0
            Ultima_ANS = Trim(Mid(xRow_TABTAB!codigo, 1, 6))
            Ultimo_CPF = ""
            Registro1_OPSE = 1
        End If

        If wwsNew(199) = "A" Then 'Adição

            ' For client 690 and plan access 7178 the amount is fixed per AnoDirf instead of taken
            ' from ValorAnual_Plano.
            If F10Cliente = 690 And xRow_TABTAB!acesso = 7178 Then
                If AnoDirf = "2021" Then ZeroAntes(15606, 9)
                If AnoDirf = "2022" Then ZeroAntes(0, 9)
                If AnoDirf = "2023" Then ZeroAntes(0, 9)
                If AnoDirf = "2024" Then ZeroAntes(0, 9)
            Else
                ZeroAntes(ValorAnual_Plano, 9)
            End If

            ' A holder line with zero annual value is skipped, except for client 1535, which
            ' always gets one.
            If ValorAnual_Plano > 0 Or F10Cliente = 1535 Then
                wwsNew(1) = Acesso_PLANO + xRow_CAD!cpf + "2"
                wwsNew(2) = "TPSE"
                wwsNew(3) = xRow_CAD!cpf
                wwsNew(4) = xRow_CAD!nome
                wwsNew(5) = CampoZero
                wGRAVA = ""
                For z = 1 To 5
                    wGRAVA += wwsNew(z) & "|"
                Next
                Frm400x.List400w.Items.Add(wGRAVA)

                Ultimo_CPF = xRow_CAD!cpf
                If HojeInvertido = "11111111" Then
                    MsgBox(wGRAVA, MsgBoxStyle.Critical, "Gravando FUNCIONARIO")
                End If

                Y = 1
            End If

        ElseIf CStr(wwsNew(199)) = "D" Then

            ' In this case the annual value is split evenly over the employee's active dependants;
            ' Int truncates, e.g. 1000 over 3 gives 333 each.
            If (CDbl(AnoDirf) = 2024 And F10CliN = 690) And xRow_TABTAB!acesso = 12300 Then
                Leitura_TabDEP(0, xRow_CAD!registro, "cpf")

                ' Qtd_DEPS is added to and not reset here, so its starting value comes from the
                ' caller.
                For z3 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z3)
                    If xRow_DEP!situacao <> "D" Then
                        Qtd_DEPS += 1
                    End If
                Next
                If Qtd_DEPS = 0 Then
                    MsgBox("Dependentes = zero na Matricula " & Str(xRow_CAD!registro), MsgBoxStyle.Information, "Mensagem 15482:  ERRO Plano Saude Dependente")
                End If
                If Qtd_DEPS > 0 Then
                    For z3 = 0 To xTabDEP.Rows.Count - 1
                        xRow_DEP = xTabDEP.Rows(z3)
                        If xRow_DEP!situacao <> "D" Then
                            wwsNew(3) = xRow_DEP!cpf
                            wwsNew(4) = ""
                            wwsNew(5) = xRow_DEP!nome
                            MsgBox("grau de parentesco")
                            wwsNew(6) = "10"
                            ZeroAntes(Int(ValorAnual_Plano / Qtd_DEPS), 9)
                            wwsNew(7) = CampoZero
                            wwsNew(2) = "DTPSE"
                            wwsNew(1) = Acesso_PLANO + xRow_CAD!cpf + "3"

                            wGRAVA = ""
                            For z = 1 To 7
                                wGRAVA += wwsNew(z) & "|"
                            Next
                            Frm400x.List400w.Items.Add(wGRAVA)
                        End If
                    Next
                End If

            Else

                ' Otherwise a single DTPSE line is written for the dependant already in xRow_DEP,
                ' provided xTabREG has rows.
                If xTabREG.Rows.Count > 0 Then

                    wwsNew(3) = xRow_DEP!cpf
                    wwsNew(4) = ""
                    wwsNew(5) = xRow_DEP!nome
                    wwsNew(6) = "10"
                    If Qtd_DEPS > 0 Then ZeroAntes(Int(ValorAnual_Plano / Qtd_DEPS), 9)
                    ZeroAntes(Int(ValorAnual_Plano), 9)
                    wwsNew(7) = CampoZero
                    wwsNew(2) = "DTPSE"
                    wwsNew(1) = Acesso_PLANO + xRow_CAD!cpf + "3"

                    wGRAVA = ""
                    For z = 1 To 7
                        wGRAVA += wwsNew(z) & "|"
                    Next
                    Frm400x.List400w.Items.Add(wGRAVA)

                End If
            End If

            If HojeInvertido = "11111111" Then
                MsgBox(wGRAVA, MsgBoxStyle.Critical, "Gravando DEPENDENTE")
            End If

        End If

    End Sub

End Module
