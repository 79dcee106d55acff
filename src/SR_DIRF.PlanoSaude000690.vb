' Builds the health-plan section of a DIRF export as pipe-delimited lines, using the form's list
' box as a buffer that each sub clears first. Each sub adds two fixed header lines, then walks
' every row of tabcad (ordered by cpf and admission date) and totals each employee's yearly
' payroll movements for a few codes from AnoBase "01" to AnoBase "12". Dependent amounts come from
' splitting those totals over per-employee registration rows, stored in MMOVV13 and MMOV13q under
' each row's ref1 and read back by each dependent's acesso. At the end each buffered line loses
' its first 21 characters and is written with PrintLine to file 30, which must already be open.
' Both subs share module-level state filled by the Leitura_ readers.
Partial Module SR_DIRF


    ''' <summary>
    ''' Handles dependents only: the yearly net of code 1140 minus 1144 is split among dependents,
    ''' and no holder line is written.
    ''' </summary>
    Public Sub Grava_DIRF_PlanoSaude_Coral2023_Odontoprev_Incompleto()
        ' ODONTOPREV INCOMPLETO
        MsgBox("CORAL 2023 ODONTOPREV APENAS")
        ' Pushes a label onto the LocalPro stack at ELLocal, and the end of the sub pops it.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_PlanoSaude"
        Dim Mov(999) As Integer
        Dim Idade As Short
        Dim Comp1 As Long
        Dim Comp2 As Long
        Dim MesAno1 As String = ""
        Dim MesAno2 As String = ""
        Dim Result(20) As Short, Selec As Short
        Dim REFERENCIA As Short
        Dim CodVerba As String = ""
        Dim RESULTADO As Short
        Dim CONTAR As Integer
        Dim w2 As Short
        Dim Saiu As Short
        Dim Auxr As Short
        Dim PdeP As Short
        Dim DepMma As Short
        Dim Nps As Integer
        Dim NDep As Short
        Dim NDEP2 As Short
        Dim Max As Short
        Dim QCalc As Short
        Dim QMoeda As Short
        Dim ValVerba As Short
        Dim Ocorre As Short

        ' With sorting off, lines stay in insertion order, so each dependent line follows its own
        ' headers and employee.
        Frm400x.List400w.Sorted = False

        ww1(80) = 0
        MesAno1 = AnoBase + "01"
        MesAno2 = AnoBase + "12"

        RescFlagGravada1 = 0

        Frm400x.List400w.Items.Clear()

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()

        Acesso_TABTAB = 0

        TabTab = 22
        Leitura_TABTAB("", "codigo, acesso")

        Dim Grava(99) As String
        Dim Lin As Short
        Dim Col As Short

        Registro1_PSE = 0
        Registro1_OPSE = 0

        If Registro1_PSE = 0 Then
            ' Fixed keys here are 20 characters, and the separator makes 21, which is exactly what
            ' the output loop cuts off with Mid(..., 22, ...).
            wwsNew(1) = "00000000000100000000"
            wwsNew(2) = "PSE"
            wGRAVA = ""
            For z = 1 To 2
                wGRAVA = wGRAVA & wwsNew(z) & "|"
            Next z
            Frm400x.List400w.Items.Add(wGRAVA)
            Registro1_PSE = 1
        End If
        If Registro1_OPSE = 0 Then
            wGRAVA = ""
            wwsNew(1) = "58119199000000000002"
            wwsNew(2) = "OPSE"
            wwsNew(3) = "58119199000151"
            wwsNew(4) = "ODONTOPREV DEP"
            wwsNew(5) = "301949"
            wGRAVA = ""
            For z = 1 To 5
                wGRAVA = wGRAVA & wwsNew(z) & "|"
            Next z
            Frm400x.List400w.Items.Add(wGRAVA)
        End If

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()
        ' DepMma is not reset inside this loop, so its count keeps growing from one employee to
        ' the next.
        For z1 = 0 To xTabCAD.Rows.Count - 1
            Pbar2_Rotina()
            xRow_CAD = xTabCAD.Rows(z1)
            Leitura_TabDEP(0, xRow_CAD("registro"), "cpf")
            If xTabDEP.Rows.Count > 0 Then
                For z3 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z3)
                    ' Dependents with situacao "D" are left out of the count and also get no
                    ' output line below.
                    If xRow_DEP("situacao") <> "D" Then
                        DepMma = DepMma + 1
                    End If
                Next z3
            End If
            For z2 = 1 To 2
                ' Each code's bucket is zeroed before its rows are added, so totals never carry
                ' over from the previous employee.
                If z2 = 1 Then REFERENCIA = 1140 : MMOVV(1140, 0) = 0
                If z2 = 2 Then REFERENCIA = 1144 : MMOVV(1144, 0) = 0
                ' Reads the employee's folha movements for REFERENCIA within the year. The loop
                ' below sums their valor into MMOVV(REFERENCIA, 0).
                Leitura_TABMOV(0, 0, CLng(xRow_CAD("registro")), Val(MesAno1), Val(MesAno2), REFERENCIA, "", 0, "", -1, "folha")
                For nMov = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(nMov)
                    MMOVV(REFERENCIA, 0) = MMOVV(REFERENCIA, 0) + xRow_MOV("valor")
                Next nMov
            Next z2
            ' For example, 1200 under 1140 and 300 under 1144 give 900. A net of zero or less
            ' skips this employee's dependent lines entirely.
            ValorAnual_Plano = MMOVV(1140, 0) - MMOVV(1144, 0)

            ' ReDim without Preserve clears both share arrays, so shares from the previous
            ' employee cannot reach this employee's dependents.
            ReDim MMOVV13(9999), MMOV13q(9999)
            If ValorAnual_Plano > 0 Then
                For z2 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z2)
                    Leitura_TabREG(xRow_CAD("registro"), "33", 15501, "", "", "", "", "", "", "", "", "", "")
                    Max = xTabREG.Rows.Count
                    ' If there are no registration rows, the loop that follows does not run, so
                    ' falling back to DepMma only sets Max and never divides.
                    If Max = 0 Then Max = DepMma

                    For z3 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z3)
                        ' Each registration row gets an equal part of the 1140 total, split by the
                        ' count of rows; the 16808 rows below take an equal part of 1144 off. With
                        ' no rows, the split uses the active-dependent count.
                        MMOVV13(xRow_REG("ref1")) = MMOVV(1140, 0) / (Max)
                    Next z3
                    Leitura_TabREG(xRow_CAD("registro"), "33", 16808, "", "", "", "", "", "", "", "", "", "")
                    Max = xTabREG.Rows.Count
                    If Max = 0 Then Max = DepMma

                    For z3 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z3)
                        ' The share is stored negated. With 300 under 1144 and 3 rows, each ref1
                        ' gets -100, which offsets the 400 share from 1140.
                        MMOV13q(xRow_REG("ref1")) = -MMOVV(1144, 0) / (Max)
                    Next z3
                Next z2
            End If

            If ValorAnual_Plano > 0 Then
                For z3 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z3)
                    If xRow_DEP("situacao") <> "D" Then
                        ' A dependent's net is its two shares, matched through acesso to a
                        ' registration row's ref1. A dependent with no match sums to 0 and is
                        ' skipped.
                        w1 = MMOVV13(xRow_DEP("acesso")) + MMOV13q(xRow_DEP("acesso"))
                        If w1 > 0 Then
                            ' The key is built from the holder's cpf, not the dependent's, and it
                            ' is dropped again when the lines are written out.
                            wwsNew(1) = "58119199" + xRow_CAD("cpf") + "2"
                            wwsNew(2) = "DTPSE"
                            wwsNew(3) = xRow_DEP("cpf")
                            wwsNew(4) = ""
                            wwsNew(5) = xRow_DEP("nome")
                            wwsNew(6) = "10"
                            w1 = MMOVV13(xRow_DEP("acesso")) + MMOV13q(xRow_DEP("acesso"))
                            ' ZeroAntes fills CampoZero from the whole-number part of the amount.
                            ' That value becomes the seventh field.
                            ZeroAntes(Int(w1), 9)
                            wwsNew(7) = CampoZero
                            wGRAVA = ""
                            For z = 1 To 7
                                wGRAVA = wGRAVA & wwsNew(z) & "|"
                            Next z
                            Frm400x.List400w.Items.Add(wGRAVA)
                        End If
                    End If
                Next
            End If


            OK = 1
        Next z1
        Saiu = 0
        ' Setting SelectedIndex makes List400w.Text return that item. Lines that are empty after
        ' the 21-character key are not written.
        For Saiu = 0 To Frm400x.List400w.Items.Count - 1 'Limpa Interior (registro vazio)
            Frm400x.List400w.SelectedIndex = Saiu
            wGRAVA = Trim(Mid(Frm400x.List400w.Text, 22, 100))
            If Trim(wGRAVA) <> "" Then
                PrintLine(30, wGRAVA)
            End If
        Next
        Frm400x.List400w.Sorted = False
        ' Pops the label and clamps the depth at zero, so an unbalanced pop cannot leave a
        ' negative index.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub


    ''' <summary>
    ''' Writes one holder line from code 1203 and dependent lines from codes 1204 and 1209, and it
    ''' resets DepMma for each employee.
    ''' </summary>
    Public Sub Grava_DIRF_PlanoSaude_000690()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_PlanoSaude"
        Dim Mov(999) As Integer
        Dim Idade As Short
        Dim Comp1 As Long
        Dim Comp2 As Long
        Dim MesAno1 As String = ""
        Dim MesAno2 As String = ""
        Dim Result(20) As Short, Selec As Short
        Dim REFERENCIA As Short
        Dim CodVerba As String = ""
        Dim RESULTADO As Short
        Dim CONTAR As Integer
        Dim w2 As Short
        Dim Saiu As Short
        Dim Auxr As Short
        Dim PdeP As Short
        Dim DepMma As Short
        Dim Nps As Integer
        Dim NDep As Short
        Dim NDEP2 As Short
        Dim Max As Short
        Dim QCalc As Short
        Dim QMoeda As Short
        Dim ValVerba As Short
        Dim Ocorre As Short

        Frm400x.List400w.Sorted = False

        ww1(80) = 0
        MesAno1 = AnoBase + "01"
        MesAno2 = AnoBase + "12"

        RescFlagGravada1 = 0

        Frm400x.List400w.Items.Clear()

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()

        Acesso_TABTAB = 0

        TabTab = 22
        Leitura_TABTAB("", "codigo, acesso")

        Dim Grava(99) As String
        Dim Lin As Short
        Dim Col As Short

        Registro1_PSE = 0
        Registro1_OPSE = 0

        If Registro1_PSE = 0 Then
            wwsNew(1) = "00000000000100000000"
            wwsNew(2) = "PSE"
            wGRAVA = ""
            For z = 1 To 2
                wGRAVA = wGRAVA & wwsNew(z) & "|"
            Next z
            Frm400x.List400w.Items.Add(wGRAVA)
            Registro1_PSE = 1
        End If
        If Registro1_OPSE = 0 Then
            wGRAVA = ""
            wwsNew(1) = "63554067000000000002"
            wwsNew(2) = "OPSE"
            wwsNew(3) = "63554067000198"
            wwsNew(4) = "HAPVIDA"
            wwsNew(5) = "368253"
            wGRAVA = ""
            For z = 1 To 5
                wGRAVA = wGRAVA & wwsNew(z) & "|"
            Next z
            Frm400x.List400w.Items.Add(wGRAVA)
        End If

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()
        ' Sets up the progress bar for the number of employees; Pbar2_Rotina advances it once per
        ' employee.
        Pbar2_Prepara(xTabCAD.Rows.Count - 1)
        For z1 = 0 To xTabCAD.Rows.Count - 1
            Pbar2_Rotina()
            xRow_CAD = xTabCAD.Rows(z1)
            Leitura_TabDEP(0, xRow_CAD("registro"), "cpf")
            If xRow_CAD("registro") = 28160 Then x = 0
            DepMma = 0
            If xTabDEP.Rows.Count > 0 Then
                For z3 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z3)
                    If xRow_DEP("situacao") <> "D" Then
                        DepMma = DepMma + 1
                    End If
                Next z3
            End If
            For z2 = 1 To 3
                If z2 = 1 Then REFERENCIA = 1203 : MMOVV(1203, 0) = 0
                If z2 = 2 Then REFERENCIA = 1204 : MMOVV(1204, 0) = 0
                If z2 = 3 Then REFERENCIA = 1209 : MMOVV(1209, 0) = 0
                Leitura_TABMOV(0, 0, CLng(xRow_CAD("registro")), Val(MesAno1), Val(MesAno2), REFERENCIA, "", 0, "", -1, "folha")
                For nMov = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(nMov)
                    MMOVV(REFERENCIA, 0) = MMOVV(REFERENCIA, 0) + xRow_MOV("valor")
                Next nMov
            Next z2
            ' The holder line uses only the 1203 total, yet it is written whenever any of the
            ' three codes is positive. In that case its amount can be zero or negative.
            ValorAnual_Plano = MMOVV(1203, 0)
            If ValorAnual_Plano > 0 Or MMOVV(1204, 0) > 0 Or MMOVV(1209, 0) > 0 Then
                wwsNew(1) = "63554067" + xRow_CAD("cpf") + "2"
                wwsNew(2) = "TPSE"
                wwsNew(3) = xRow_CAD("cpf")
                wwsNew(4) = xRow_CAD("nome")
                ZeroAntes(ValorAnual_Plano, 9)
                wwsNew(5) = CampoZero
                wGRAVA = ""
                For z = 1 To 5
                    wGRAVA = wGRAVA & wwsNew(z) & "|"
                Next z
                Frm400x.List400w.Items.Add(wGRAVA)
            End If
            ' ValorAnual_Plano is reused here as the dependent total. Only the sum of 1204 and
            ' 1209 decides whether shares are computed and dependent lines written.
            ValorAnual_Plano = MMOVV(1204, 0) + MMOVV(1209, 0)
            ReDim MMOVV13(9999), MMOV13q(9999)
            If ValorAnual_Plano > 0 Then
                For z2 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z2)
                    Leitura_TabREG(xRow_CAD("registro"), "33", 15501, "", "", "", "", "", "", "", "", "", "")
                    Max = 0
                    For z3 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z3)
                        ' Only registration rows whose folha is below 202401 count toward the
                        ' divisor, and only those rows receive a share below while any counts.
                        If xRow_REG("folha") < 202401 Then Max = Max + 1
                    Next z3
                    ' Ocorre keeps the filtered count before the DepMma fallback. When it is zero,
                    ' every registration row receives a share, divided by the active-dependent
                    ' count.
                    Ocorre = Max
                    If Max = 0 Then Max = DepMma

                    For z3 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z3)
                        ' For example, 1204 totalling 600 with two qualifying rows out of three
                        ' gives 300 to each of those two rows' ref1 and nothing to the third.
                        If xRow_REG("folha") < 202401 Or Ocorre = 0 Then MMOVV13(xRow_REG("ref1")) = MMOVV(1204, 0) / (Max)
                    Next z3
                    Leitura_TabREG(xRow_CAD("registro"), "33", 16808, "", "", "", "", "", "", "", "", "", "")
                    Max = 0
                    For z3 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z3)
                        If xRow_REG("folha") < 202401 Then Max = Max + 1
                    Next z3
                    Ocorre = Max
                    If Max = 0 Then Max = DepMma

                    For z3 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z3)
                        ' Max is still zero here only when no row qualifies and no dependent is
                        ' active. The message then repeats once per registration row and no share
                        ' is stored.
                        If Max = 0 Then
                            MsgBox("ERRO MATRICULA " + Str(xRow_CAD("registro")) + "  Verba 1209 sem Dependente")
                        ElseIf xRow_REG("folha") < 202401 Or Ocorre = 0 Then
                            ' Unlike the first sub, the 1209 share is stored positive, so it adds
                            ' to the 1204 share rather than offsetting it.
                            MMOV13q(xRow_REG("ref1")) = MMOVV(1209, 0) / (Max)
                        End If
                    Next z3
                Next z2
            End If

            If ValorAnual_Plano > 0 Then

                For z3 = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z3)
                    If xRow_DEP("situacao") <> "D" Then
                        ' Same matching as the other sub: a dependent is output only when its
                        ' combined 1204 and 1209 shares under its acesso are positive.
                        w1 = MMOVV13(xRow_DEP("acesso")) + MMOV13q(xRow_DEP("acesso"))
                        If w1 > 0 Then
                            wwsNew(1) = "63554067" + xRow_CAD("cpf") + "2"
                            wwsNew(2) = "DTPSE"
                            wwsNew(3) = xRow_DEP("cpf")
                            wwsNew(4) = ""
                            wwsNew(5) = xRow_DEP("nome")
                            wwsNew(6) = "10"
                            w1 = MMOVV13(xRow_DEP("acesso")) + MMOV13q(xRow_DEP("acesso"))
                            ZeroAntes(Int(w1), 9)
                            wwsNew(7) = CampoZero
                            wGRAVA = ""
                            For z = 1 To 7
                                wGRAVA = wGRAVA & wwsNew(z) & "|"
                            Next z
                            Frm400x.List400w.Items.Add(wGRAVA)
                        End If
                    End If
                Next
            End If


            OK = 1
        Next z1
        Saiu = 0
        For Saiu = 0 To Frm400x.List400w.Items.Count - 1 'Limpa Interior (registro vazio)
            Frm400x.List400w.SelectedIndex = Saiu
            ' The list was never sorted, so the file receives lines in the order they were added:
            ' the two headers first, then each employee's holder line followed by its dependents.
            wGRAVA = Trim(Mid(Frm400x.List400w.Text, 22, 100))
            If Trim(wGRAVA) <> "" Then
                PrintLine(30, wGRAVA)
            End If
        Next
        Frm400x.List400w.Sorted = False
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
