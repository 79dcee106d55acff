' Builds the health-plan records of the DIRF for the employees in the register, one plan group at
' a time, and then copies the collected list lines to output file 30. It first groups the active
' TabTab 22 rows by their six-character code prefix into ttMARCA. Each entry holds the type
' letter, the code, part of textomemo and one or more ten-character slots, each a six-digit access
' code plus a four-character verba. For each group it walks the tabcad rows, filters them by
' admission year, dismissal year and the optional mselREG selection, and sums the year's TABMOV
' values per verba. Holder totals are recorded with wwsNew(199) set to "A" and dependent shares
' with "D", through Grava_DIRF_PlanoSaude_MontaGravacao, called right after ValorAnual_Plano and
' Acesso_PLANO are set; branches keyed on F10CliN and AnoDirf use fixed verbas and access codes
' instead of the slot logic.
Partial Module SR_DIRF

    Public Sub Grava_DIRF_PlanoSaude()

        ' Pushes this routine's label onto the LocalPro stack; the matching pop at the end keeps
        ' ELLocal balanced.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_PlanoSaude_2023"

        'Veterano 1 - Dependente - Despesas Pagas
        'Veterano 33 - Reembolso de Dependente - Despesas não pagas

        Dim Achei As Short


        Dim x_data1 As String
        Dim x_data2 As String

        Dim jj As Short


        Dim Ww_VALOR As Integer


        Dim pPLANO As Short

        Dim Veterano1 As Short
        Dim VeteranoCodigo As Integer


        Dim wCALCULO1 As Short

        Dim ifz1 As Short
        Dim i03 As Short
        Dim wQueIndigente As Short

        ' Keeping List400w unsorted keeps items in insertion order, which the final copy loop
        ' writes out unchanged.
        Frm400x.List400w.Sorted = False

        ' ww1(80) is cleared here and set to 80 only in the 999690/2023 path after a dependent
        ' record.
        ww1(80) = 0
        'Loop Funcionários - Pega CODIGO de ANS

        Cabec1 = "Memória Calculo DIRF " & AnoDirf & "  Ano base: " & AnoBase & " = " & CampoZero & " - PLANO DE SAUDE"
        wwsNew(100) = Cabec1
        Cabec3 = "*"
        Cabec2 = "---------FUNCIONÁRIO                              --CPF---------      VALOR PLANO"

        ' Year bounds for every movement read: with AnoBase 2023 they become "202301" and
        ' "202312", passed through Val as 202301 to 202312.
        x_data1 = AnoBase & "01"
        x_data2 = AnoBase & "12"

        RescFlagGravada1 = 0

        Frm400x.List400w.Items.Clear()
        jj = 0
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()

        ' Reads the TabTab 22 rows. The grouping loop below appends a repeated code prefix to the
        ' latest entry, so rows with the same prefix must come out of this read next to each
        ' other.
        Acesso_TABTAB = 0
        TabTab = 22
        Leitura_TABTAB("", "codigo, acesso")
        'Carrega Array MARCA - Solução II ***************************************************************************

        Dim ttMARCA(99) As String
        Dim ProximaMARCA As Short
        Dim i01x As Short
        Dim p7 As Short
        ' ttMARCA(1..ProximaMARCA) holds one entry per distinct code prefix; index 0 is unused and
        ' the array holds at most 99 groups.
        ProximaMARCA = 0
        For i01x = 0 To xTabTab.Rows.Count - 1
            ' Rows with situacao "D" are skipped, and OK stays 1 only for a prefix not seen in any
            ' earlier entry.
            xRow_TABTAB = xTabTab.Rows(i01x) : If xRow_TABTAB.Item("situacao") <> "D" Then
                OK = 1
                For z1 = 1 To ProximaMARCA
                    If Mid(xRow_TABTAB.Item("codigo"), 1, 6) = Mid(ttMARCA(z1), 2, 6) Then OK = 0 : Exit For
                Next z1
                ' ZeroAntes leaves its padded result in CampoZero, so the padded code is kept in
                ' wwsNew(11) before the second call replaces CampoZero with the padded acesso.
                ZeroAntes(Val(Mid(xRow_TABTAB.Item("codigo"), 1, 6)), 6)
                wwsNew(11) = CampoZero
                ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                ' New entry layout: position 1 is the type letter from codigo position 7, and 2-7
                ' hold the padded code. Positions 8-21 hold textomemo characters 1-14, then the
                ' first slot has its access code at 22-27 and its verba at 28-31. These offsets
                ' hold only when textomemo has at least 14 characters and the padding gives six.
                If OK = 1 Then ProximaMARCA = ProximaMARCA + 1 : ttMARCA(ProximaMARCA) = Mid(xRow_TABTAB.Item("codigo"), 7, 1) & wwsNew(11) & Mid(xRow_TABTAB.Item("textomemo"), 1, 14) & CampoZero & Mid(xRow_TABTAB.Item("textomemo"), 21, 4)
                ' A repeated prefix adds another ten-character slot, so slot n starts at 22 +
                ' (n-1)*10; for n = 3 the code is at 42-47 and the verba at 48-51.
                If OK = 0 Then ttMARCA(ProximaMARCA) = ttMARCA(ProximaMARCA) & CampoZero & Mid(xRow_TABTAB.Item("textomemo"), 21, 4)
            End If
        Next i01x
        '**********************************************************************************************
        Frm200_Mensagem1("DIRF - PLANO DE SAUDE")

        ' Employees are read ordered by CPF and then admission date, so contracts of one person
        ' are visited one after another within each group.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()
        Pbar1_Prepara(ProximaMARCA)
        p7 = 0
        Registro1_PSE = 0
        ' Outer loop runs once per plan group, and every employee is revisited for each group.
        For p7 = 1 To ProximaMARCA
            Pbar1_Prepara(xTabCAD.Rows.Count - 1)
            ' Exposes the current group's padded code, positions 2-7 of the entry, in wwsNew(54).
            wwsNew(54) = Mid(ttMARCA(p7), 2, 6)
            Frm200_Mensagem1("DIRF - PLANO DE SAUDE")
            Registro1_OPSE = 0
            wQueIndigente = 0
            ' wQueIndigente shifts some slot and textomemo reads one character to the right when
            ' F10CliN is 690; otherwise it is 0.
            If F10CliN = 690 Then wQueIndigente = 1
            For z2 = 0 To xTabCAD.Rows.Count - 1

                Pbar1_Rotina()

                xRow_CAD = xTabCAD.Rows(z2)
                OK = 1
                ' Admission after AnoDirf excludes the row; the test compares the first four
                ' characters of dataadmissao with AnoDirf.
                If Mid(xRow_CAD.Item("dataadmissao"), 1, 4) > AnoDirf Then OK = 0
                ' Dismissed employees stay only if dismissed in AnoDirf - 1 or later: with AnoDirf
                ' 2024 a 2023 dismissal is kept and a 2022 one is dropped.
                If xRow_CAD.Item("situacao") = "D" Then
                    OK = 0
                    If Val(Mid(xRow_CAD.Item("datademissao"), 1, 4)) >= Val(AnoDirf) - 1 Then OK = 1
                End If

                ' Accumulators indexed by verba (0-9999) are recreated for each employee, so MMOVV
                ' totals and MMOVq counts never carry over between rows; only column 0 is used
                ' below.
                ReDim MMOVV(9999, 13)
                ReDim MMOVq(9999, 13)
                ' Defaults come from the group's first slot, and a zero access code in positions
                ' 22-27 drops the employee for this group.
                Veterano1 = Val(Mid(ttMARCA(p7), 28, 4))

                VeteranoCodigo = Val(Mid(ttMARCA(p7), 22, 6))
                If VeteranoCodigo = 0 Then OK = 0
                ' Starts in holder mode ("A") with no holder line yet written for this employee
                ' and group (wCALCULO1 = 0).
                wwsNew(199) = "A"
                wCALCULO1 = 0

                ' A non-empty selection list overrides every earlier check: OK is reset and only
                ' registros found in mselREG(1..ELselREG) go on, even ones the year or code tests
                ' excluded.
                If ELselREG > 0 Then
                    OK = 0
                    For z1 = 1 To ELselREG
                        If xRow_CAD.Item("registro") = mselREG(z1) Then OK = 1 : Exit For
                    Next z1
                End If

                If OK = 1 Then


                    ' For F10CliN 690 in 2024, an employee with no type "32" TabREG row is flagged
                    ' with p1 = 2023. The result is checked in xTabREG6 while nTabREG is 6, and
                    ' nTabREG goes back to 0 before the normal reads that check xTabREG.
                    p1 = 0
                    If F10CliN = 690 And AnoDirf = 2024 Then
                        nTabREG = 6
                        Leitura_TabREG(xRow_CAD.Item("registro"), "32", "", "", "", "", "", "", "", "", "", "", "")
                        If xTabREG6.Rows.Count = 0 Then p1 = 2023
                        nTabREG = 0
                    End If


                    If F10CliN = 690 And AnoDirf = 2024 And p1 = 2023 Then
                        ' Done only for the first group, so the fixed verba total is recorded once
                        ' per employee rather than once per group.
                        If p7 = 1 Then
                            nTabREG = 6
                            Leitura_TabREG(xRow_CAD.Item("registro"), "32", "", "", "", "", "", "", "", "", "", "", "")
                            If xTabREG6.Rows.Count = 0 Then
                                ' Verba 1203 and a fixed access code replace the slot values for
                                ' this fallback.
                                Veterano1 = 1203
                                Acesso_PLANO = "63554067"
                                Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), Veterano1, "", 0, "", -1, "folha")
                                For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                    xRow_MOV = xTabMOV.Rows(ifz1)
                                    ValorAnual_Plano += xRow_MOV.Item("valor")
                                Next ifz1
                                If ValorAnual_Plano > 0 Then
                                    Grava_DIRF_PlanoSaude_MontaGravacao()
                                    ValorAnual_Plano = 0
                                End If
                            End If
                            nTabREG = 0
                        End If
                    Else
                        ' For F10CliN 801 in 2024 the group number picks a fixed verba and access
                        ' code: group 1 uses verba 1027 and group 2 uses verba 321. Later groups
                        ' record no holder total.
                        If F10CliN = 801 And AnoDirf = 2024 Then
                            If p7 = 1 Then
                                ValorAnual_Plano = 0
                                Veterano1 = 1027
                                Acesso_PLANO = "01867792"
                                ' Leaves xRow_TABTAB on the TabTab row with acesso 57528 before
                                ' the record is built; Rows(0) requires that row to exist.
                                TabTab = 0 : Acesso_TABTAB = 57528
                                Leitura_TABTAB("", "")
                                xRow_TABTAB = xTabTab.Rows(0)
                                Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), Veterano1, "", 0, "", -1, "folha")
                                ' Plano Unimed
                                For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                    xRow_MOV = xTabMOV.Rows(ifz1)
                                    ValorAnual_Plano += xRow_MOV.Item("valor")
                                Next ifz1
                                If ValorAnual_Plano > 0 Then
                                    Grava_DIRF_PlanoSaude_MontaGravacao()
                                End If
                                ValorAnual_Plano = 0
                            End If
                            If p7 = 2 Then
                                ValorAnual_Plano = 0
                                Veterano1 = 321
                                TabTab = 0 : Acesso_TABTAB = 57526
                                Leitura_TABTAB("", "")
                                xRow_TABTAB = xTabTab.Rows(0)
                                Acesso_PLANO = "63554067"
                                Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), Veterano1, "", 0, "", -1, "folha")
                                ' Plano Unimed
                                For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                    xRow_MOV = xTabMOV.Rows(ifz1)
                                    ValorAnual_Plano += xRow_MOV.Item("valor")
                                Next ifz1
                                If ValorAnual_Plano > 0 Then
                                    Grava_DIRF_PlanoSaude_MontaGravacao()
                                End If
                                ValorAnual_Plano = 0
                            End If

                        Else
                            If F10CliN = 999316 And AnoDirf = 2024 Then
                                ' Each group maps to verba 1230 + p7, so group 2 uses 1232. That
                                ' verba must appear in textomemo characters 21-24 of an active
                                ' TabTab 22 row, or an error box is shown and nothing is recorded.
                                Veterano1 = 1230 + p7
                                ' 1ona ja tratada na saude
                                ValorAnual_Plano = 0
                                TabTab = 22 : Acesso_TABTAB = 0
                                Leitura_TABTAB("", "")
                                OK = 0
                                Dim x2banco As Short = 0
                                For ifz1 = 0 To xTabTab.Rows.Count - 1
                                    xRow_TABTAB = xTabTab.Rows(ifz1)
                                    If xRow_TABTAB.Item("situacao") <> "D" Then
                                        x2banco = Val(Mid(xRow_TABTAB.Item("textomemo"), 21, 4))
                                        If x2banco = Veterano1 Then
                                            OK = 1
                                            Exit For
                                        End If
                                    End If
                                Next ifz1
                                If OK = 0 Then
                                    MsgBox("Plano com Verba " & Str(Veterano1) & " NAO ENCONTRADO", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "ERRO 12828:  DIRF PLANO DE SAUDE")
                                Else

                                    Acesso_PLANO = "01867792"
                                    TabTab = 0 : Acesso_TABTAB = 57528
                                    Leitura_TABTAB("", "")
                                    xRow_TABTAB = xTabTab.Rows(0)

                                    Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), Veterano1, "", 0, "", -1, "folha")
                                    For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                        xRow_MOV = xTabMOV.Rows(ifz1)
                                        ValorAnual_Plano += xRow_MOV.Item("valor")
                                    Next ifz1

                                    If ValorAnual_Plano > 0 Then
                                        Grava_DIRF_PlanoSaude_MontaGravacao()
                                        ' PARENTES , VALORES E Q.DEPENDENTE
                                    End If
                                    ValorAnual_Plano = 0
                                End If

                            Else
                                ' Generic path: sums the year's movements over up to 20 slots of
                                ' the group and records one holder total.
                                ValorAnual_Plano = 0
                                For pPLANO = 1 To 20

                                    VeteranoCodigo = Val(Mid(ttMARCA(p7), 22 + ((pPLANO - 1) * 10), 6))
                                    VeteranoCodigo = Val(Mid(ttMARCA(p7), 21 + wQueIndigente + ((pPLANO - 1) * 10), 6))
                                    If F10Cliente = 1535 Then VeteranoCodigo = Val(Mid(ttMARCA(p7), 22 + ((pPLANO - 1) * 10), 6))


                                    k = 1
                                    ' k is 1, so this assignment always runs and overrides the two
                                    ' above: the access code is always read from positions 22-27
                                    ' of the slot.
                                    If k = 1 Or F10CliN = 316 Or F10CliN = 1555 Or F10CliN = 614 Or F10CliN = 450 Then VeteranoCodigo = Val(Mid(ttMARCA(p7), 22 + ((pPLANO - 1) * 10), 6))

                                    ' A slot past the last one appended reads as empty, Val gives
                                    ' 0, and it is skipped, so groups with fewer slots just pass
                                    ' over the rest.
                                    If VeteranoCodigo > 0 Then


                                        TabTab = 0 : Acesso_TABTAB = VeteranoCodigo
                                        Leitura_TABTAB("", "nome")
                                        If xTabTab.Rows.Count = 0 Then
                                            MsgBox("Plano FUNCIONARIO " & Str(Acesso_TABTAB) & " NAO ENCONTRADO", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Erro 12623:  DIRF - PLANO DE SAUDE")
                                        Else
                                            xRow_TABTAB = xTabTab.Rows(0)

                                            ' Only TabTab rows whose codigo has "A" in position 7
                                            ' count toward the holder; "D" rows are handled in the
                                            ' dependent pass.
                                            If Mid(xRow_TABTAB.Item("codigo"), 7, 1) = "A" Then

                                                Acesso_PLANO = Mid(xRow_TABTAB.Item("nome"), 1, 8)

                                                ' The employee must have a type "32" TabREG row for
                                                ' this access code, or the slot adds nothing.
                                                Leitura_TabREG(xRow_CAD.Item("registro"), "32", CStr(VeteranoCodigo), "", "", "", "", "", "", "", "", "", "acesso")
                                                If xTabREG.Rows.Count > 0 Then

                                                    ' Reads the verba from positions 28-31 of the slot,
                                                    ' and a zero verba skips the movement read.
                                                    If Val(Mid(ttMARCA(p7), 21 + ((pPLANO - 1) * 10), 6)) > 0 Then
                                                        Veterano1 = Val(Mid(ttMARCA(p7), 28 + ((pPLANO - 1) * 10), 4))
                                                        VeteranoCodigo = Val(Mid(ttMARCA(p7), 22 + ((pPLANO - 1) * 10), 6))

                                                        If Veterano1 > 0 Then
                                                            Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), Veterano1, "", 0, "", -1, "folha")
                                                            For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                                                xRow_MOV = xTabMOV.Rows(ifz1)
                                                                OK = 1
                                                                ' Unless F10Cliente is 690, movements tied to
                                                                ' another company are ignored; empresa 0 counts for
                                                                ' any company.
                                                                If F10Cliente <> 690 Then
                                                                    If xRow_MOV.Item("empresa") <> 0 And xRow_MOV.Item("empresa") <> Empresa_Codigo Then OK = 0
                                                                End If
                                                                If OK = 1 Then
                                                                    ValorAnual_Plano += xRow_MOV.Item("valor")
                                                                End If
                                                            Next ifz1
                                                        End If
                                                    End If
                                                End If

                                            End If
                                        End If
                                    End If
                                Next pPLANO

                                ' Setting wCALCULO1 to 1 marks that the holder line exists, so the
                                ' dependent pass will not first write a zero-value holder line.
                                If ValorAnual_Plano > 0 Then
                                    Grava_DIRF_PlanoSaude_MontaGravacao()
                                    wCALCULO1 = 1
                                    ValorAnual_Plano = 0
                                End If
                            End If
                        End If
                    End If

                    ' Switches to dependent mode; for F10CliN 801 in 2023 the whole dependent pass
                    ' is skipped.
                    wwsNew(199) = "D"
                    If F10CliN = 801 And AnoDirf = 2023 Then
                    Else

                    ' First collects, per verba, the year's total and the number of type "33"
                    ' TabREG rows carrying the slot's code; together they give the per-dependent
                    ' share used below.
                    For pPLANO = 1 To 20
                        If Val(Mid(ttMARCA(p7), 21 + wQueIndigente + ((pPLANO - 1) * 10), 6)) > 0 Then
                            VeteranoCodigo = Val(Mid(ttMARCA(p7), 21 + wQueIndigente + ((pPLANO - 1) * 10), 6))

                            k = 1
                            If k = 1 Or F10CliN = 316 Or F10CliN = 1555 Or F10CliN = 614 Or F10CliN = 450 Then VeteranoCodigo = Val(Mid(ttMARCA(p7), 22 + ((pPLANO - 1) * 10), 6))

                            TabTab = 0 : Acesso_TABTAB = VeteranoCodigo
                            Leitura_TABTAB("", "")
                            If xTabTab.Rows.Count = 0 Then
                                MsgBox("Plano DEPENDENTE " & Str(Acesso_TABTAB) & " NAO ENCONTRADO", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Erro 12663:  DIRF - PLANO DE SAUDE")
                            Else
                                xRow_TABTAB = xTabTab.Rows(0)
                                If Mid(xRow_TABTAB.Item("codigo"), 7, 1) = "D" Then
                                    k = 1
                                    Veterano1 = Val(Mid(ttMARCA(p7), 28 + ((pPLANO - 1) * 10), 4))
                                    If Veterano1 > 0 Then

                                        ' Sums into MMOVV(verba, 0), so several slots with the
                                        ' same verba add into the same cell.
                                        Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), Veterano1, "", 0, "", -1, "folha")
                                        For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                            xRow_MOV = xTabMOV.Rows(ifz1)
                                            OK = 1
                                            If OK = 1 Then
                                                MMOVV(Veterano1, 0) += xRow_MOV.Item("valor")
                                            End If
                                        Next ifz1

                                        ' MMOVq(verba, 0) grows by the number of type "33" rows
                                        ' for this code and becomes the divisor for each
                                        ' dependent's share.
                                        Leitura_TabREG(xRow_CAD.Item("registro"), "33", CStr(VeteranoCodigo), "", "", "", "", "", "", "", "", "", "ref1")
                                        MMOVq(Veterano1, 0) += xTabREG.Rows.Count
                                        Qtd_DEPS = xTabREG.Rows.Count
                                        Ww_VALOR = xRow_REG.Item("ref1")
                                    End If
                                End If
                            End If
                        End If
                    Next pPLANO
                    ' Then, for each active dependent, finds its type 33 rows by ref1 = dependent
                    ' acesso and adds its share of each matching verba.
                    Leitura_TabDEP(0, xRow_CAD.Item("registro"), "cpf")
                    i03 = 0
                    Achei = 0
                    For i03 = 0 To xTabDEP.Rows.Count - 1
                        xRow_DEP = xTabDEP.Rows(i03)

                        If xRow_DEP.Item("situacao") <> "D" Then
                            ' DEPENDENTES não arquivados em REGISTEO(33)
                            SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = " & Str(33) & " AND ref1 = " & Str(xRow_DEP.Item("acesso"))
                            ' Loads the dependent's type 33 rows, which the loop below reads from
                            ' xTabREG.
                            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

                            For Achei = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(Achei)
                                TabTab = 0 : Acesso_TABTAB = xRow_REG.Item("op2")
                                Leitura_TABTAB("", "")
                                xRow_TABTAB = xTabTab.Rows(0)
                                If Mid(xRow_TABTAB.Item("codigo"), 7, 1) = "D" Then
                                    Acesso_PLANO = Mid(xRow_TABTAB.Item("nome"), 1, 8)
                                    ' The verba is taken from textomemo characters 21-24, or 22-25
                                    ' when wQueIndigente is 1, of the TabTab row named by op2.
                                    y = Val(Mid(xRow_TABTAB.Item("textomemo"), 21 + wQueIndigente, 4))
                                    ' The share is the integer part of total over count: a total
                                    ' of 1000 with 3 registered dependents gives Int(1000 / 3) =
                                    ' 333. A zero total or count adds nothing and avoids a
                                    ' division by zero.
                                    If MMOVV(y, 0) > 0 And MMOVq(y, 0) > 0 Then ValorAnual_Plano += Int(MMOVV(y, 0) / MMOVq(y, 0))
                                    Qtd_DEPS = 1
                                End If
                            Next Achei
                        End If


                        ' For F10CliN 690 in 2023 with Veterano1 1140, on the first dependent
                        ' only, the value is replaced by the whole 1140 total and the divisor
                        ' becomes the number of dependent rows.
                        If F10CliN = 690 And AnoDirf = "2023" And Veterano1 = 1140 And i03 = 0 Then
                            MMOVq(1140, 0) = xTabDEP.Rows.Count
                            ValorAnual_Plano = MMOVV(1140, 0)
                            ' Pensionista ---------------------------------------------------
                        End If

                        If F10CliN = 690 And AnoDirf = "2023" And Veterano1 = 1140 And i03 = 0 Then
                            ' Verba 1144 is then subtracted per dependent: with a 1140 total of
                            ' 2400, 3 dependents and a 1144 total of 600, the value becomes 2400 -
                            ' 600 / 3 = 2200.
                            Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), 1144, "", 0, "", -1, "folha")
                            For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(ifz1)
                                MMOVV(1144, 0) += xRow_MOV.Item("valor")
                            Next ifz1
                            MMOVq(1144, 0) = xTabDEP.Rows.Count
                            If MMOVV(1144, 0) > 0 Then
                                ValorAnual_Plano = ValorAnual_Plano - (MMOVV(1144, 0) / MMOVq(1140, 0))
                            End If
                            ' Pensionista ---------------------------------------------------
                        End If

                        ' For F10CliN 999690 in 2023 with Veterano1 1204, verbas 1204 and 1209 are
                        ' summed together into MMOVV(1204, 0). When that sum is positive, the
                        ' current value is divided by the number of dependent rows.
                        If F10CliN = 999690 And AnoDirf = "2023" And Veterano1 = 1204 And i03 = 0 Then
                            ' Cartão
                            Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), 1204, "", 0, "", -1, "folha")
                            For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(ifz1)
                                MMOVV(1204, 0) += xRow_MOV.Item("valor")
                            Next ifz1
                            MMOVq(1204, 0) = xTabDEP.Rows.Count
                            ' DEVOLUÇÃO
                            Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), Val(x_data1), Val(x_data2), 1209, "", 0, "", -1, "folha")
                            For ifz1 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(ifz1)
                                MMOVV(1204, 0) += xRow_MOV.Item("valor")
                            Next ifz1
                            ' Total DEVOLUÇÃO - CARTÃO
                            If MMOVV(1204, 0) > 0 Then ValorAnual_Plano = (ValorAnual_Plano / MMOVq(1204, 0))
                        Else

                        End If

                        ' For the two 690/2023 cases, the access code is the first eight
                        ' characters of the name in TabTab row 12300 or 15501 instead of the one
                        ' found in the loop.
                        If ValorAnual_Plano > 0 Then
                            If F10CliN = 690 And AnoDirf = "2023" And Veterano1 = 1140 And i03 = 0 Then
                                TabTab = 0 : Acesso_TABTAB = 12300
                                Leitura_TABTAB("", "")
                                xRow_TABTAB = xTabTab.Rows(0)
                                Acesso_PLANO = Mid(xRow_TABTAB.Item("nome"), 1, 8)
                            Else
                                If F10CliN = 690 And AnoDirf = "2023" And Veterano1 = 1204 And i03 = 0 Then
                                    TabTab = 0 : Acesso_TABTAB = 15501
                                    Leitura_TABTAB("", "")
                                    xRow_TABTAB = xTabTab.Rows(0)
                                    Acesso_PLANO = Mid(xRow_TABTAB.Item("nome"), 1, 8)
                                End If
                            End If
                            ' If no holder line exists yet, writes one in mode "A" with value 0
                            ' before the dependent line. The dependent value waits in ww1(0) and
                            ' is restored afterwards.
                            If wCALCULO1 = 0 Then
                                ' Titular - Plano
                                ww1(0) = ValorAnual_Plano : ValorAnual_Plano = 0
                                wwsNew(199) = "A"
                                Grava_DIRF_PlanoSaude_MontaGravacao()
                                wwsNew(199) = "D"
                                wCALCULO1 = 1
                                ValorAnual_Plano = ww1(0)
                            End If
                            ' Records the dependent's share in mode "D" and then clears the value,
                            ' so the next dependent starts from 0.
                            Grava_DIRF_PlanoSaude_MontaGravacao()

                            ValorAnual_Plano = 0
                            If F10CliN = 999690 And AnoDirf = "2023" Then ww1(80) = 80
                        End If
                    Next i03
                End If

                End If
            Next z2
            ' Keeps characters 11-16 of the group entry, which are textomemo characters 4-9, in
            ' Ultima_ANS.
            Ultima_ANS = Mid(ttMARCA(p7), 11, 6)
        Next p7
        'leitura print no listbox

        ' Enviar os Registro p/ Arquivo TXT
        For ifz1 = 0 To Frm400x.List400w.Items.Count - 1
            ' Selecting each item makes List400w.Text return it. Characters from 22 on, up to 100,
            ' are trimmed and written with PrintLine to file number 30, which must already be
            ' open; blank results are skipped.
            Frm400x.List400w.SelectedIndex = ifz1
            wGRAVA = Trim(Mid(Frm400x.List400w.Text, 22, 100))
            If Trim(wGRAVA) <> "" Then
                PrintLine(30, wGRAVA)
            End If
        Next ifz1
        Frm400x.List400w.Sorted = False
        ' Pops the label pushed on entry and never lets ELLocal fall below 0.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
