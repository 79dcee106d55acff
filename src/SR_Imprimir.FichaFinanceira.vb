' Builds the text lines of yearly financial-ledger reports for the year shown in Frm400x.lbl405b.
' Each routine appends lines to the shared mLinhas buffer through Nova_Linha and reads formatted
' numbers back from wwsNew(1) after each PONTUA call. Imprimir_Relato_FF walks each selected
' employee's movements sorted by verba. It fills the shared ww1 and ww2 month slots and calls
' Imprimir_Relato_FF_LinhaVerba at every change of verba; that routine prints the slots and zeroes
' ww1 for the next group. Every routine pushes its name onto LocalPro on entry and pops it before
' returning.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System

Partial Module SR_Imprimir

    ''' <summary>
    ''' Prints one block per employee of the year's IRRF-related movements, spread over twelve
    ''' months plus slot 13 for folhatipo "1" and slot 14 for folhatipo "A". It ends with
    ''' grand-total lines built from arrays that accumulate across every employee.
    ''' </summary>
    Sub Imprimir_Relato_FF_IRRF()

        Dim wwANO As String = ""
        Dim wwFOLHADe As String = ""
        Dim wwFOLHAAte As String = ""
        Dim wwVerba As Short = 0
        Dim wwtipo As Short = 0
        Dim ws As String = ""
        Dim wsw As String = ""

        Dim Total_Mes As Integer = 0
        Dim WUMes As Integer = 0
        Dim zz2 As Integer = 0
        ' Indexes 1 to 14 follow the month slots. These arrays and SuBrto_Ano are never reset
        ' inside the employee loop, so they hold company-wide sums.
        Dim TotalBrutoIRRF(14) As Integer
        Dim ValorIRRF(14) As Integer

        Dim TotalLinha As Integer
        Dim SuBrto_Ano As Integer
        Dim SuBIRRF_Ano As Integer
        Dim wcodigo As Object
        Dim zw As Short
        Dim SELECAO_VERBA(99) As Short
        Dim zSelVerba As Short = 0

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_FF_IRRF"

        db_Flag = 1 : EvitaDUP_Aviso_em_Processamento(1, "Preparando para a Ficha Financeira do IRRF")

        Memo = 0

        ' ELselVerbas of zero means the verba table has not been loaded into mVerbas yet.
        If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()

        For zz2 = 1 To ELselVerbas
            ' Only verbas flagged "S" at column 106 of their mVerbas entry are kept; columns 1 to
            ' 4 hold the verba code.
            If Mid(mVerbas(zz2), 106, 1) = "S" Then
                zSelVerba = zSelVerba + 1
                SELECAO_VERBA(zSelVerba) = Val(Mid(mVerbas(zz2), 1, 4))
            End If
        Next

        ' The range covers January to December, for example "202401" to "202412", and is compared
        ' numerically against folha.
        wwFOLHADe = Mid(Frm400x.lbl405b.Text, 1, 4) & "01"
        wwFOLHAAte = Mid(Frm400x.lbl405b.Text, 1, 4) & "12"

        SQLTexto_Frm400_TabCAD()

        Pbar1_Prepara(xTabCAD.Rows.Count)

        For zz2 = 0 To xTabCAD.Rows.Count - 1
            Pbar1_Rotina()

            xRow_CAD = xTabCAD.Rows(zz2)

            ' Only column 0 of MMOVV and MMOVq is used here, and it is cleared per employee so
            ' each block starts from zero.
            For aa = 1 To 14 : MMOVV(aa, 0) = 0 : MMOVq(aa, 0) = 0 : Next aa

            TotalLinha = 0
            OK = 1

            wwVerba = 0

            If OK = 1 Then

                SQLTEXTO = "SELECT * FROM tabmov WHERE situacao = 'A' AND registro = " & Str(xRow_CAD!registro)
                SQLTEXTO = SQLTEXTO & " AND folha >= " & wwFOLHADe
                SQLTEXTO = SQLTEXTO & " AND folha <= " & wwFOLHAAte
                ' With two selected verbas 10 and 20 this appends " AND ( verba =  10 OR verba =
                ' 20)". With none selected, no verba filter is added.
                For zw = 1 To zSelVerba
                    If zw = 1 Then SQLTEXTO = SQLTEXTO & " AND ("
                    SQLTEXTO = SQLTEXTO & " verba = " & Str(SELECAO_VERBA(zw))
                    If zw < zSelVerba Then SQLTEXTO = SQLTEXTO & " OR"
                    If zw = zSelVerba Then SQLTEXTO = SQLTEXTO & ")"
                Next zw
                SQLTEXTO = SQLTEXTO & " ORDER BY registro, folha"

                ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")

                For aa = 0 To xTabMOV.Rows.Count - 1

                    xRow_MOV = xTabMOV.Rows(aa)

                    ' Rows are ordered by registro, so reaching a larger registro means this
                    ' employee has no further rows.
                    If xRow_MOV!registro = xRow_CAD!registro Then

                        ' Str puts a leading space before a positive number, so for folha 202403
                        ' the text is " 202403": year at positions 2 to 5 (2024) and month at 6 to
                        ' 7 (3).
                        Mes = Val(Mid(Str(xRow_MOV!folha), 6, 2))
                        Ano = Val(Mid(Str(xRow_MOV!folha), 2, 4))

                        If Ano = Val(Mid(Frm400x.lbl405b.Text, 1, 4)) Then

                            ' Regular payroll types go to their month slot, type "1" to slot 13
                            ' and type "A" to slot 14.
                            If xRow_MOV!folhatipo <> "1" And xRow_MOV!folhatipo <> "A" Then

                                MMOVV(Mes, 0) = MMOVV(Mes, 0) + xRow_MOV!valor
                                MMOVq(Mes, 0) = MMOVq(Mes, 0) + xRow_MOV!qtd

                                TotalBrutoIRRF(Mes) = TotalBrutoIRRF(Mes) + xRow_MOV!valor
                                ValorIRRF(Mes) = ValorIRRF(Mes) + xRow_MOV!valor
                                wwVerba = 1
                            ElseIf xRow_MOV!folhatipo = "1" Then

                                MMOVV(13, 0) = MMOVV(13, 0) + xRow_MOV!valor
                                MMOVq(13, 0) = MMOVq(13, 0) + xRow_MOV!qtd

                                TotalBrutoIRRF(13) = TotalBrutoIRRF(13) + xRow_MOV!valor
                                ValorIRRF(13) = ValorIRRF(13) + xRow_MOV!valor
                                wwVerba = 1
                            ElseIf xRow_MOV!folhatipo = "A" Then

                                MMOVV(14, 0) = MMOVV(14, 0) + xRow_MOV!valor
                                MMOVq(14, 0) = MMOVq(14, 0) + xRow_MOV!qtd

                                TotalBrutoIRRF(14) = TotalBrutoIRRF(14) + xRow_MOV!valor
                                ValorIRRF(14) = ValorIRRF(14) + xRow_MOV!valor
                                wwVerba = 1
                            End If

                        End If

                    ElseIf xRow_MOV!registro > xRow_CAD!registro Then

                        Exit For

                    End If

                Next aa

            End If

            If wwVerba = 1 Then

                For aa = 1 To 14

                    wws(aa) = ""
                    If MMOVV(aa, 0) > 0 Then
                        PONTUA(MMOVV(aa, 0), 2)
                        wws(aa) = wwsNew(1)
                        ' These checks run in sequence and each shortens the string by one
                        ' character, so a string is changed at most once. Length 8 drops character
                        ' 2, 9 drops 3, 10 drops 4, and 12 drops characters 2 and 6.
                        If Len(RTrim(wws(aa))) = 8 Then wws(aa) = Mid(wws(aa), 1, 1) & Mid(wws(aa), 3, 6)
                        If Len(RTrim(wws(aa))) = 9 Then wws(aa) = Mid(wws(aa), 1, 2) & Mid(wws(aa), 4, 6)
                        If Len(RTrim(wws(aa))) = 10 Then wws(aa) = Mid(wws(aa), 1, 3) & Mid(wws(aa), 5, 6)
                        If Len(RTrim(wws(aa))) = 12 Then wws(aa) = Mid(wws(aa), 1, 1) & Mid(wws(aa), 3, 3) & Mid(wws(aa), 7, 6)
                    End If

                Next aa


                Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                ZeroAntes(xRow_CAD!registro, 6)
                EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                Nova_Linha()
                ' The text left in wwsNew(1) by the preceding calls is padded to 60 columns so the
                ' CPF always starts at the same column.
                mLinhas(ELmLinhas) = Trim(wwsNew(1)) & Space(60 - Len(Trim(wwsNew(1))))

                Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD!cpf, "CPF")
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "CPF = " & wwsNew(1)

                Nova_Linha() : mLinhas(ELmLinhas) = ""

                Nova_Linha()
                For aa = 1 To 12

                    ' Each month is right-aligned in a 10-column field. Empty months stay blank
                    ' because wws was set to "" when the value was not positive.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(10 - Len(wws(aa))) + wws(aa)

                    TotalLinha = TotalLinha + MMOVV(aa, 0)
                    Total_Mes = Total_Mes + MMOVV(aa, 0)
                    SuBrto_Ano = SuBrto_Ano + MMOVV(aa, 0)

                Next aa

                PONTUA(TotalLinha, 2)
                ' The row total takes a 13-column field, followed by slot 13 in 10 columns. Slot
                ' 14 is formatted but not placed on this line.
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(13 - Len(wwsNew(1))) + wwsNew(1)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(10 - Len(wws(13))) + wws(13)

            End If

        Next zz2

        OK = 0
        ' The summary block is printed only if at least one slot of the company-wide IRRF sums is
        ' positive.
        For aa = 1 To 14
            If ValorIRRF(aa) > 0 Then OK = 1 : Exit For
        Next aa

        If OK = 1 Then

            Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
            Nova_Linha() : mLinhas(ELmLinhas) = ""

            Dim xww As Short = 0
            ' Together with the extra increment inside the body, this loop visits 1, 3, 5, 7, 9,
            ' 11 and 13. At 13 it prints the yearly gross sum of months 1 to 12 instead of slot
            ' 13.
            For aa = 1 To 14
                If aa = 13 Then
                    PONTUA(SuBrto_Ano, 2)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2)
                Else
                    PONTUA(ValorIRRF(aa), 2)
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(12 - Len(wwsNew(1))) + wwsNew(1) + Space(7)
                aa = aa + 1
            Next aa

            Nova_Linha()
            mLinhas(ELmLinhas) = Space(9)
            ' This visits 2, 4, 6, 8, 10, 12 and 14. At 14 the second PONTUA overwrites wwsNew(1),
            ' so slot 13's value is printed in place of slot 14's.
            For aa = 2 To 15
                PONTUA(ValorIRRF(aa), 2)
                If aa = 14 Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2)
                    PONTUA(ValorIRRF(13), 2)
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(11 - Len(wwsNew(1))) + wwsNew(1) + Space(7)
                aa = aa + 1
            Next aa

        End If

        ' Clears the processing flag set at the start, then closes the database connections the
        ' queries opened.
        db_Flag = 0
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub


    ''' <summary>
    ''' Imprime Ficha Financeira
    ''' </summary>
    Sub Imprimir_Relato_FF()

        ' Prints, for each selected employee, one two-row group per verba with monthly values, the
        ' year total and the 13th salary, separated by dashed lines.
        Dim wwANO As String = ""
        Dim wws1 As String = ""

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_FF"

        Frm200_Mensagem1("Aguarde:  Preparando para a Ficha Financeira")

        Memo = 0

        Cabec0 = 0
        Cabec1 = "FICHA FINANCEIRA - ANO: " & Frm400x.lbl405b.Text
        wwANO = Cabec1
        ' The two header rows split the year so January to June sit above July to December, with
        ' TOTAL and 13Salario only on the first row.
        Cabec2 = "VERBA--------------------       JANEIRO    FEVEREIRO        MARCO        ABRIL         MAIO        JUNHO        TOTAL    13Salario"
        Cabec3 = "                                  JULHO       AGOSTO     SETEMBRO      OUTUBRO     NOVEMBRO     DEZEMBRO"

        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()

        ELmLinhas = 0

        If ELselREG = 0 Then
            Nova_Linha() : mLinhas(ELmLinhas) = ""
            Nova_Linha() : mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO SELECIONADO"
        End If

        Dim WuVerba As Integer = 0

        ' Year as a number, compared with positions 2 to 5 of Str(folha) below.
        Ano = Val(Frm400x.lbl405b.Text)

        If ELselREG > 1 Then Pbar1_Prepara(ELselREG)
        For zSelReg = 1 To ELselREG
            If ELselREG > 1 Then Pbar1_Rotina()

            Leitura_TABCAD_1REG(mselREG(zSelReg))

            ZeroAntes(mselREG(zSelReg), 8)

            Cabec0 = -1
            Cabec1 = LTrim(wwANO) + "   " + CampoZero + " - " + xRow_CAD!nome
            Cabecalho_1Reg(0, "NSS", "S", "S", Cabec1, "NNNSNNN", "S", 1, "S", 128)
            Nova_Linha() : mLinhas(ELmLinhas) = Cabec2
            Nova_Linha() : mLinhas(ELmLinhas) = Cabec3
            ' Pads the second header row to 200 columns before appending the RET marker.
            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "          RET=010"

            Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
            Nova_Linha() : mLinhas(ELmLinhas) = ""

            PONTUA(xRow_CAD!salariow, 2)

            ' Movements come back sorted by verba, which the control break below depends on.
            Leitura_TABMOV(0, 0, mselREG(zSelReg), 0, 0, 0, "", 0, "", -1, "verba")

            If xTabMOV.Rows.Count > 0 Then

                ' Slot 13 collects folhatipo "1" rows; it is cleared here along with the twelve
                ' months.
                For z2 = 1 To 13
                    ww1(z2) = 0 : ww2(z2) = 0
                Next z2

                WuVerba = 0

                For z2 = 0 To xTabMOV.Rows.Count - 1

                    xRow_MOV = xTabMOV.Rows(z2)

                    OK = 1

                    If OK = 1 And Ano = Val(Mid(Str(xRow_MOV!folha), 2, 4)) Then

                        ' When the verba changes, the previous verba's accumulated slots are
                        ' printed and cleared before this row is added.
                        If WuVerba <> 0 And xRow_MOV!verba <> WuVerba Then
                            Imprimir_Relato_FF_LinhaVerba(WuVerba)
                            Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                        End If
                        Mes = Val(Mid(Str(xRow_MOV!folha), 6, 2))
                        If xRow_MOV!folhatipo = "1" Then Mes = 13
                        ww1(Mes) = ww1(Mes) + xRow_MOV!valor
                        ' Quantities are summed only for verbas whose unit at column 65 of mVerbas
                        ' is "H" or "D"; other verbas leave ww2 untouched.
                        If Mid(mVerbas(xRow_MOV!verba), 65, 1) = "H" Or Mid(mVerbas(xRow_MOV!verba), 65, 1) = "D" Then ww2(Mes) = ww2(Mes) + xRow_MOV!qtd

                        WuVerba = xRow_MOV!verba


                    End If

                Next z2
                ' Prints the last verba, which no later row can trigger.
                If WuVerba <> 0 Then Imprimir_Relato_FF_LinhaVerba(WuVerba)

                Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos

                Imprimir_Relato_FF_LinhaTotal()

                If zSelReg < ELselREG Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(120) & ". ."
                End If

            Else
                ' Runs when the employee has no movements at all.
                MSGBOX_ROTINA("1602", "")
            End If
        Next zSelReg

        ' Hands the finished mLinhas buffer to the print form.
        Timer3x = 1 : wwTimer3x = "4-3"
        Frm200_Mensagem2()
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem dos Salários"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prints one verba from the month slots in ww1 and ww2 filled by Imprimir_Relato_FF. ww1 is
    ''' zeroed as it is read, so the next verba starts from an empty set.
    ''' </summary>
    Sub Imprimir_Relato_FF_LinhaVerba(ByVal WuVerba As Integer)

        Dim wws1 As String = ""
        Dim ww6(12) As String
        Dim ww4 As Long
        Dim MMOVV(4, 20, 13) As Long

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_FF"

        For aa = 1 To 13
            wws(aa) = ""
            If ww1(aa) > 0 Then
                ' ww4 is the year total and includes slot 13 as well as the twelve months.
                ww4 = ww4 + ww1(aa)
                PONTUA(ww1(aa), 2)
                wws(aa) = wwsNew(1)
            End If
            ww1(aa) = 0
        Next aa

        Leitura_TABVERBA_1VERBA(WuVerba)
        xRow_Verba = xTabVerba.Rows(0)

        ZeroAntes(WuVerba, 4)
        Nova_Linha()
        ' The code is padded to 4 digits and the short name is cut to 20 characters in a 21-column
        ' field, giving a 26-column label.
        mLinhas(ELmLinhas) = CampoZero & "-" & Mid(RTrim(xRow_Verba!nomer), 1, 20) & Space(21 - Len(Mid(RTrim(xRow_Verba!nomer), 1, 20)))
        For aa = 1 To 6
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(wws(aa))) & wws(aa)
        Next aa
        ' The width of 26 skips the 13-column TOTAL field and right-aligns slot 13 in the
        ' 13Salario column.
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(26 - Len(wws(13))) & wws(13)

        If Frm400x.chk406.Checked = True Then
            If xRow_Verba!unidade = "H" Or xRow_Verba!unidade = "D" Then
                For aa = 1 To 12
                    ww6(aa) = ""
                    If ww2(aa) > 0 Then
                        ' Hour units are formatted by Pontua_Hora, while day units are replaced by
                        ' the plain Str count.
                        Pontua_Hora(ww2(aa))
                        ww6(aa) = wwsNew(1)
                        If xRow_Verba!unidade = "D" Then ww6(aa) = Str(ww2(aa))
                    End If
                    ww2(aa) = 0
                Next aa
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(26)
                For aa = 1 To 6
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(ww6(aa))) & ww6(aa)
                Next aa
            End If
        End If

        Nova_Linha()
        mLinhas(ELmLinhas) = Space(26)
        For aa = 7 To 12
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(wws(aa))) & wws(aa)
        Next aa
        ' The year total follows December, so it lines up under the TOTAL header column.
        PONTUA(ww4, 2)
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(wwsNew(1))) & wwsNew(1)

        If Frm400x.chk406.Checked = True Then
            If xRow_Verba!unidade = "H" Or xRow_Verba!unidade = "D" Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(26)
                For aa = 7 To 12
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(ww6(aa))) & ww6(aa)
                Next aa
            End If
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
