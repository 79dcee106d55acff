' Builds the per-employee DIRF entries for AnoBase from the payroll tables. Each employee's
' payroll is summed into thirteen monthly buckets, and each bucket set is handed under a tag to
' Grava_DIRF_VALORES, or for RIO written straight to file 30. A first pass over tabcad, sorted by
' CPF and admission date, marks records that share a CPF in work1n. The second pass uses those
' marks to carry the earlier record's amounts into the later one, so they are written once.
' Amounts come from tabmov by verba, from tabtotal for taxable base and dependents, and from
' tabreg vacation starts that shift vacation amounts between months.
Option Strict Off
Option Explicit On
Partial Module SR_DIRF
    ''' <summary>
    ''' Reads shared state: AnoBase, AnoDirf, F10CliN and F10Cliente, Empresa_Codigo, the mselREG
    ''' selection of ELselREG entries, and the chk415 and chk416 boxes on Frm400x. It returns early,
    ''' after popping its LocalPro entry, in two cases: a shared CPF carries two different names, or
    ''' Resposta is not vbYes. Output file 30 must already be open, since the code closes it on the
    ''' name error and prints to it for RIO.
    ''' </summary>
    Public Sub Grava_DIRF_Funcionarios()
        ' Pushes this routine's name onto the LocalPro trace. Every exit path decrements ELLocal
        ' again and clamps it at zero, so the trace depth stays balanced.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_DIRF: Grava_DIRF_Funcionarios"
        ' Threshold compared with the January to December taxable total, which carries two implied
        ' decimals. It is used only when chk416 is checked.
        Dim MinSAL As Integer = 2855970
        Dim Um_Nulo As Short = 0
        Dim VlrPrevOFICIAL As Integer = 0
        Dim VlrPensaoALIM As Integer = 0
        Dim VlrDepIRRF As Integer = 0
        Dim Data_CorteSR As String
        Dim mBaseIRRF_1312(999) As Integer
        ' Monthly buckets indexed 1 to 13. Indexes 1 to 12 are the months of the period; 13
        ' collects rows of folhatipo A or 1 and a few verbas placed there explicitly. The loops
        ' below start at 1, so index 0 is left out.
        Dim ValorRENDTRIB(13) As Long
        Dim One_Rendtrib_Separada_Mes13 As Short = 0
        Dim ValorDEPENDENTE(13) As Long
        Dim ValorPREVoficial(13) As Long
        Dim ValorIRRF(13) As Long
        Dim ValorABONO(13) As Long
        Dim ValorABONOconv(13) As Long
        Dim ValorDIARIAS(13) As Long
        Dim ValorPENSAO(13) As Long
        Dim ValorPENSAO12Reducao(13) As Long
        Dim ValorPREVoficialR(13) As Long
        Dim FlagRENDTRIB(13) As Short
        Dim One_TopaDesconto As Short
        Dim ANO_01 As String = ""
        Dim ANO_12 As String = ""
        Dim One_Teto_zerado As Short
        Dim One_Desconta_INSS_65anos As Short = 0
        Dim CPF_Anterior As String = ""
        Dim Registro_Anterior As Integer
        Dim Nome_Anterior As String = ""
        Dim Linha_Depois As String = ""
        Dim Mes_Ferias As Short = 0
        Dim Dia_Ferias As Short = 0
        Dim Ano_Ferias As Short = 0
        Dim ISISC_Y As Integer = 0
        Dim X As Integer = 0
        Dim J As Integer = 0
        Dim Aviso_Empresa As Short = 0
        Dim PV361 As Short = 1
        ' ELreg1 counts the records written and indexes mREG1. Qtd_Qtd counts the employees
        ' written. Both restart at zero on every run.
        ELreg1 = 0
        Qtd_Qtd = 0
        ' ANO_01 and ANO_12 are text. Under Option Strict Off, comparing them with the numeric
        ' folha column converts between the two, so folha 202403 falls inside "202401" to
        ' "202412".
        ANO_01 = AnoBase & "01"
        ANO_12 = AnoBase & "12"
        ' For client 1555 the window starts in December of the year before AnoBase and ends in
        ' December of AnoBase. With AnoBase 2024, ANO_01 is "202312" and the last assignment
        ' leaves ANO_12 as "202412". The one-month shift below turns that December into month 1.
        If F10CliN = 1555 Then
            ZeroAntes((Val(AnoBase) - 1), 4)
            ANO_01 = CampoZero & "12"
            ANO_12 = AnoBase & "11"
            ANO_12 = AnoBase & "12"
        End If
        ' Set to 1 as soon as any employee reaches the writing stage.
        RescFlagGravada = 0
        ' Clears all duplicate marks. After the first pass, work1n = 1 is the earlier record and 2
        ' the later record of a shared CPF, 3 a record that is both; 0 is everything else.
        SQLTEXTO = "UPDATE tabcad SET work1n = " & Str(0)
        ' The reset must come before the first pass, because the pass only adds to work1n on
        ' earlier records. Marks left over from a previous run would otherwise turn a 1 into a 2
        ' or 3.
        Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
        ' Sorting by CPF and then admission date puts all records of one CPF next to each other,
        ' oldest first. That order is needed because the duplicate test compares each row only
        ' with the last eligible row.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
        Leitura_TABCAD()
        EL = 0
        ' Data_CorteSR is a two-digit day, compared as text with the day of a vacation start date.
        ' With "00", every day from "01" to "31" is above it. With "02", days 01 and 02 are at or
        ' below it, and with "25", days up to 25 are. The client checks that follow override the
        ' checkbox.
        If Frm400x.chk415.Checked = False Then
            Data_CorteSR = "00"
        Else
            Data_CorteSR = "02"
        End If
        If F10CliN = 369 Then
            Data_CorteSR = "25"
        End If
        If F10CliN = 679 Then
            Data_CorteSR = "00"
        End If
        If F10CliN = 694 Then
            Data_CorteSR = "00"
        End If
        ' Both passes run only when tabcad has rows; with an empty table nothing is marked or
        ' written.
        If xTabCAD.Rows.Count > 0 Then
            Call Frm200_Mensagem1("Verificando se Existe Mesmo CPF no Cadastro")
            Pbar1_Prepara(xTabCAD.Rows.Count)
            For ISISC_Y = 0 To xTabCAD.Rows.Count - 1
                Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows.Item(ISISC_Y)
                ' Acesso_TabCAD carries the current registro into the table reads and into the
                ' tabtotal stop test in the second pass.
                Acesso_TabCAD = xRow_CAD("registro")
                OK = 0
                VlrPrevOFICIAL = 0
                VlrPensaoALIM = 0
                VlrDepIRRF = 0
                ' The admission year is compared as text. For example, admission 20230515 with
                ' AnoBase 2024 gives "2023" <= "2024", so the record counts.
                If Mid(xRow_CAD("dataadmissao"), 1, 4) <= AnoBase Then OK = 1
                Resposta = vbYes
                ' Warns about a zero CPF on a record that is active, or was dismissed in 2023 or
                ' later. The row still continues through the checks below.
                If Val(xRow_CAD("cpf")) = 0 And (xRow_CAD("situacao") <> "D" Or (xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 4)) >= 2023)) Then
                    ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("NUMERO DO CPF = ZERO   Matricula: " & CampoZero, MsgBoxStyle.Information, "Mensagem 10458: Gravando a arquivo para DIRF")
                End If
                ' A Resposta other than vbYes ends the routine with ERRO set to "E" before any
                ' mark is written for this row.
                If Resposta <> vbYes Then
                    ELLocal = ELLocal - 1
                    If ELLocal < 0 Then ELLocal = 0
                    ERRO = "E"
                    Exit Sub
                End If
                PV361 = 1
                ' With a selection list, OK is recomputed from membership alone. The
                ' admission-year test above then no longer applies, and a record not in mselREG is
                ' skipped.
                If ELselREG > 0 Then
                    OK = 0
                    For z1 = 1 To ELselREG
                        If xRow_CAD("registro") = mselREG(z1) Then
                            OK = 1
                            Exit For
                        End If
                    Next ' z1
                    If OK = 0 Then PV361 = 0
                End If
                If OK = 1 Then
                    ZeroAntes(Acesso_TabCAD, 6)
                    Call Frm200_Mensagem1("Gravando DIRF de " & CampoZero & " = " & xRow_CAD("nome"))
                    OK = 0
                    ' Only records that are active, or were dismissed in AnoBase or later, take
                    ' part. The years are compared as text, so a dismissal year of "2024" passes
                    ' with AnoBase "2024".
                    If xRow_CAD("situacao") <> "D" Or Mid(xRow_CAD("datademissao"), 1, 4) >= AnoBase Then OK = 1
                    If OK = 1 Then
                        ' Compares against the last eligible record. A CPF with value zero never
                        ' matches, so records without a CPF are never merged with each other.
                        If xRow_CAD("cpf") = CPF_Anterior And Val(xRow_CAD("cpf")) <> 0 Then
                            One_TopaDesconto = One_TopaDesconto + 1
                            mBaseIRRF_1312(EL) = Registro_Anterior
                            ' Two records with one CPF must carry the same trimmed name. Otherwise
                            ' the routine warns with both registros and abandons the whole run.
                            If RTrim(xRow_CAD("nome")) <> RTrim(Nome_Anterior) Then
                                Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
                                wwsNew(11) = "CPF " & wwsNew(1) & " Duplicado mas Registos tem NOMES diferentes"
                                wwsNew(12) = "Gravação da DIRF  NÃO  vai ser feita.   Corrija o problema"
                                wwsNew(13) = "Registros = " & Str(Registro_Anterior) & " e " & Str(xRow_CAD("registro"))
                                MsgBox(wwsNew(11) & vbLf & vbLf & wwsNew(12) & vbLf & vbLf & wwsNew(13), MsgBoxStyle.Information, "Mensagem 10243 - Gravação da DIRF CANCELADA")
                                ' Closes output file 30, hides Frm400x and reloads Frm200 before
                                ' leaving. Any work1n marks made so far stay until the next run
                                ' clears them.
                                FileClose(30)
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Frm400x.Hide()
                                Call Load_Frm200()
                                Exit Sub
                            End If
                            One_Teto_zerado = 1
                            ' The earlier record has one added to its mark: 0 becomes 1, and a
                            ' record already marked 2 from a previous pair becomes 3. For example,
                            ' three records A, B and C of one CPF end as 1, 3 and 2.
                            SQLTEXTO = "UPDATE tabcad SET work1n = work1n + " & Str(1) & " where registro = " & Str(Registro_Anterior)
                            Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                            SQLTEXTO = "UPDATE tabcad SET work1n = " & Str(2) & " where registro = " & Str(xRow_CAD("registro"))
                            Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                        End If
                        ' These values change only for eligible records. An ineligible record of
                        ' the same CPF lying between two eligible ones therefore does not break
                        ' the pair.
                        Registro_Anterior = xRow_CAD("registro")
                        Nome_Anterior = xRow_CAD("nome")
                        CPF_Anterior = xRow_CAD("cpf")
                    End If
                End If
            Next ' ISISC_Y
            Call Frm200_Mensagem1("Gravando a DIRF")
            ' The second pass reads tabcad again in the same order, now with work1n set. An
            ' earlier record of a shared CPF is thus processed just before its later partner, and
            ' rows that fail the checks below do not touch the monthly arrays.
            SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf, dataadmissao"
            Leitura_TABCAD()
            Pbar1_Prepara(xTabCAD.Rows.Count)
            For ISISC_Y = 0 To xTabCAD.Rows.Count - 1
                Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows.Item(ISISC_Y)
                Acesso_TabCAD = xRow_CAD("registro")
                ZeroAntes(xRow_CAD("registro"), 6)
                Call Frm200_Mensagem1("Aguarde: GRAVANDO a DIRF - " & CampoZero & " - " & RTrim(xRow_CAD("nome")))
                OK = 0
                VlrPrevOFICIAL = 0
                VlrPensaoALIM = 0
                VlrDepIRRF = 0
                If Mid(xRow_CAD("dataadmissao"), 1, 4) <= AnoBase Then OK = 1
                ' Same selection rule as in the first pass: with a list present, membership alone
                ' decides, without the admission-year test.
                If ELselREG > 0 Then
                    OK = 0
                    For z1 = 1 To ELselREG
                        If xRow_CAD("registro") = mselREG(z1) Then
                            OK = 1
                            Exit For
                        End If
                    Next ' z1
                End If

                If OK = 1 Then
                    OK = 0
                    If xRow_CAD("situacao") <> "D" Or Mid(xRow_CAD("datademissao"), 1, 4) >= AnoBase Then OK = 1
                    If OK = 1 Then
                        ZeroAntes(xRow_CAD("registro"), 6)
                        Linha_Atual_Pagina = 999
                        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
                        Cabec1 = "Memória Calculo DIRF " & AnoDirf & "  Ano base: " & AnoBase & " = " & CampoZero & " - " & wwsNew(1) & " - " & xRow_CAD("nome")
                        Cabec2 = ""
                        ' Client 184 gets no month-by-month memória header, and its memória detail
                        ' lines are skipped further down as well.
                        If F10Cliente <> 184 Then
                            Cabec2 = "BASE IRRF MES A MES (com a Redução do INSS)"
                            Cabec3 = "OBSERVAÇÃO                    JAN     FEV     MAR     ABR     MAI     JUN     JUL     AGO     SET     OUT     NOV     DEZ     13S"
                        End If
                        ' Loads xTabMOV for Acesso_TabCAD using the ANO_01 and ANO_12 values,
                        ' ordered by folha and verba. The rows are accumulated into the monthly
                        ' arrays below.
                        Call Leitura_TABMOV(0, 0, Acesso_TabCAD, Val(ANO_01), Val(ANO_12), 0, "", 0, "", -1, "folha, verba")
                        ' Totals are cleared only when work1n is not 2 or 3. A record marked 2 or 3 is the
                        ' later of two records with the same CPF and comes right after the earlier
                        ' one, so the monthly arrays keep the earlier record's amounts and both
                        ' are reported together under the later record. VlrPrevOFICIAL,
                        ' VlrPensaoALIM and VlrDepIRRF are reset for every row above and do not
                        ' carry over.
                        If xRow_CAD("work1n") <> 2 And xRow_CAD("work1n") <> 3 Then
                            For X = 1 To 13
                                ValorRENDTRIB(X) = 0
                                ValorDEPENDENTE(X) = 0
                                ValorPREVoficial(X) = 0
                                ValorIRRF(X) = 0
                                ValorABONO(X) = 0
                                ValorABONOconv(X) = 0
                                ValorDIARIAS(X) = 0
                                ValorPENSAO(X) = 0
                                ValorPENSAO12Reducao(X) = 0
                                FlagRENDTRIB(X) = 0
                                ValorPREVoficialR(X) = 0
                            Next
                            VlrPensaoALIM = 0
                            VlrDepIRRF = 0
                        End If
                        ' Each movement row starts as accepted and can be rejected by the client
                        ' and company filters. Accepted rows whose folha lies inside ANO_01 to
                        ' ANO_12 are then added to the bucket of their verba and month.
                        If xTabMOV.Rows.Count > 0 Then
                            For X = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows.Item(X)
                                OK = 1
                                ' Str of a positive yyyymm value has a leading space, so
                                ' characters 6 and 7 hold the month. For example, folha 202403
                                ' becomes " 202403", giving Mes 3, and characters 2 to 5 give the
                                ' year 2024.
                                Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                If Mes = 7 Then wRS(200) = ""
                                ' For client 1555, December of AnoBase counts only for folhatipo
                                ' 1, and a folhatipo 1 row from the previous year is dropped.
                                ' Together with the shift, the previous December supplies month 1.
                                If F10CliN = 1555 And xRow_MOV("folha") = ANO_12 And xRow_MOV("folhatipo") <> "1" Then OK = 0
                                If F10CliN = 1555 And Val(Mid(Str(xRow_MOV("folha")), 2, 4)) = Val(AnoBase) - 1 And xRow_MOV("folhatipo") = "1" Then OK = 0
                                ' Clients 690, 430 and 450 accept rows of every empresa. For other
                                ' clients a row with a set empresa other than Empresa_Codigo is
                                ' dropped. Aviso_Empresa is never reset per employee, so the
                                ' warning appears once per run.
                                If F10Cliente = 690 Or F10Cliente = 430 Or F10Cliente = 450 Then
                                Else
                                    If xRow_MOV("empresa") <> 0 And xRow_MOV("empresa") <> Empresa_Codigo Then
                                        OK = 0
                                        If Aviso_Empresa = 0 Then
                                            MsgBox("Localizei Movimento com Registro em outra empresa" & vbNewLine & "Não vai ser incluido", MsgBoxStyle.Information, "Mensagem 14666:  Atenção NÃO deixe de Verificar com nosso Suporte")
                                            Aviso_Empresa = 1
                                        End If
                                    End If
                                End If
                                ' For client 694 with AnoDirf 2022, the first folhatipo 1 sequence
                                ' is excluded. The same rule is applied again to tabtotal below.
                                If F10CliN = 694 And AnoDirf = "2022" Then
                                    If xRow_MOV("folhatipo") = "1" And xRow_MOV("folhaseq") = 1 Then OK = 0
                                End If
                                If OK = 1 And (xRow_MOV("folha") >= ANO_01 And xRow_MOV("folha") <= ANO_12) Then
                                    ' Verbas 101 to 104 go to ValorPREVoficial, which becomes the
                                    ' RTPO block and is also added into RTRT. Folhatipo A or 1,
                                    ' and verba 104 itself, land in month 13.
                                    If xRow_MOV("verba") = 101 Or xRow_MOV("verba") = 102 Or xRow_MOV("verba") = 103 Or xRow_MOV("verba") = 104 Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        ' For client 1555 the month moves one later, with 12
                                        ' wrapping to 1, so folha 202312 lands in month 1. A
                                        ' folhatipo of A or 1 is then set to 13 by the next line
                                        ' in any case.
                                        If F10CliN = 1555 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then
                                            Mes = Mes + 1
                                            If Mes = 13 Then Mes = 1
                                        End If
                                        If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Or xRow_MOV("verba") = 104 Then Mes = 13
                                        ValorPREVoficial(Mes) = ValorPREVoficial(Mes) + xRow_MOV("valor")
                                    End If

                                    ' For client 690, verba 18 with complemento 1 on a folhatipo 1
                                    ' sheet builds VlrPrevOFICIAL. That total is added only to
                                    ' month 13 of RTRT, and only when the employee was not
                                    ' dismissed in AnoBase.
                                    If F10Cliente = 690 And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 1 And xRow_MOV("folhatipo") = "1" Then
                                        VlrPrevOFICIAL = VlrPrevOFICIAL + xRow_MOV("valor")
                                    End If

                                    ' Verbas 45 and 46 fill ValorABONO, written under the RIAP tag
                                    ' when any month is positive.
                                    If xRow_MOV("verba") = 45 Or xRow_MOV("verba") = 46 Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        If F10CliN = 1555 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then
                                            Mes = Mes + 1
                                            If Mes = 13 Then Mes = 1
                                        End If
                                        If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then Mes = 13
                                        ValorABONO(Mes) = ValorABONO(Mes) + xRow_MOV("valor")
                                    End If
                                    ' For client 690, verbas 1200 to 1202 in AnoDirf 2022 and
                                    ' verbas 1210 to 1212 in 2024 fill ValorABONOconv. It is
                                    ' written, as one summed RIO line, only when AnoDirf is "2024"
                                    ' or later.
                                    If F10Cliente = 690 And AnoDirf = "2022" Then
                                        If xRow_MOV("verba") = 1200 Or xRow_MOV("verba") = 1201 Or xRow_MOV("verba") = 1202 Then
                                            Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                            If F10CliN = 690 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then If Mes = 13 Then Mes = 1
                                            If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then Mes = 13
                                            ValorABONOconv(Mes) = ValorABONOconv(Mes) + xRow_MOV("valor")
                                        End If
                                    End If
                                    If F10Cliente = 690 And AnoDirf = "2024" Then
                                        If xRow_MOV("verba") = 1210 Or xRow_MOV("verba") = 1211 Or xRow_MOV("verba") = 1212 Then
                                            Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                            If F10CliN = 690 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then If Mes = 13 Then Mes = 1
                                            If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then Mes = 13
                                            ValorABONOconv(Mes) = ValorABONOconv(Mes) + xRow_MOV("valor")
                                        End If
                                    End If

                                    ' Character 104 of the verba's mVerbas entry flags it. An "S"
                                    ' sends the amount to ValorDIARIAS, written under the RIDAC
                                    ' tag.
                                    If Mid(mVerbas(xRow_MOV("verba")), 104, 1) = "S" Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        If F10CliN = 1555 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then
                                            Mes = Mes + 1
                                            If Mes = 13 Then Mes = 1
                                        End If
                                        If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then Mes = 13
                                        ValorDIARIAS(Mes) = ValorDIARIAS(Mes) + xRow_MOV("valor")
                                    End If
                                    ' Verbas 120 to 122 fill ValorIRRF, and verba 122 always goes
                                    ' to month 13 before the client 1555 shift. The shift wraps
                                    ' anything at 13 or above back to 1.
                                    If xRow_MOV("verba") = 120 Or xRow_MOV("verba") = 121 Or xRow_MOV("verba") = 122 Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        If xRow_MOV("verba") = 122 Then Mes = 13
                                        If F10CliN = 1555 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then
                                            Mes = Mes + 1
                                            If Mes >= 13 Then Mes = 1
                                        End If
                                        If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then Mes = 13
                                        ValorIRRF(Mes) = ValorIRRF(Mes) + xRow_MOV("valor")
                                    End If
                                    ' The range covers verbas 281 to 288, but only 281 and 282 add
                                    ' to anything. 281 fills ValorPENSAO and 282 fills
                                    ' ValorPENSAO12Reducao; the others only compute a month.
                                    If xRow_MOV("verba") >= 281 And xRow_MOV("verba") < 289 Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        If F10CliN = 1555 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then
                                            Mes = Mes + 1
                                            If Mes = 13 Then Mes = 1
                                        End If
                                        If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then Mes = 13
                                        If xRow_MOV("verba") = 281 Then
                                            ValorPENSAO(Mes) = ValorPENSAO(Mes) + xRow_MOV("valor")
                                            ' Folhatipo 1 amounts are also summed into
                                            ' VlrPensaoALIM and VlrDepIRRF. Both are added on top
                                            ' of month 13 of RTRT for employees not dismissed in
                                            ' AnoBase.
                                            If xRow_MOV("folhatipo") = "1" Then VlrPensaoALIM = VlrPensaoALIM + xRow_MOV("valor")
                                        ElseIf xRow_MOV("verba") = 282 Then
                                            ValorPENSAO12Reducao(Mes) = ValorPENSAO12Reducao(Mes) + xRow_MOV("valor")
                                            If xRow_MOV("folhatipo") = "1" Then VlrDepIRRF = VlrDepIRRF + xRow_MOV("valor")
                                        End If
                                    End If
                                    ' On folhatipo R, a verba whose mVerbas character 214 is "S"
                                    ' fills ValorPREVoficialR, written under RIIRP. Verbas 61 and
                                    ' 69 below, and 1132 for client 690, add to it without the
                                    ' 1555 shift.
                                    If xRow_MOV("folhatipo") = "R" And Mid(mVerbas(xRow_MOV("verba")), 214, 1) = "S" Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        If F10CliN = 1555 And (xRow_MOV("folhatipo") <> "A" Or xRow_MOV("folhatipo") <> "1") Then
                                            Mes = Mes + 1
                                            If Mes = 13 Then Mes = 1
                                        End If
                                        ValorPREVoficialR(Mes) = ValorPREVoficialR(Mes) + xRow_MOV("valor")
                                    End If
                                    If xRow_MOV("folhatipo") = "R" And (xRow_MOV("verba") = 61 Or xRow_MOV("verba") = 69) Then
                                        Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                        ValorPREVoficialR(Mes) = ValorPREVoficialR(Mes) + xRow_MOV("valor")
                                    End If
                                    If F10Cliente = 690 Then
                                        If xRow_MOV("folhatipo") = "R" And xRow_MOV("verba") = 1132 Then
                                            Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                                            ValorPREVoficialR(Mes) = ValorPREVoficialR(Mes) + xRow_MOV("valor")
                                        End If
                                    End If
                                End If
                            Next ' X
                        End If
                        ' The loop below walks xTabTOTAL for this registro and builds the taxable
                        ' base, the memória lines and the dependents.
                        Call Leitura_TabTotal(Acesso_TabCAD, 0, 0, "", "folha, folhatipo DESC")
                        Call Leitura_TabTotal(Acesso_TabCAD, 0, 0, "", "acesso DESC")
                        ' Reset for every processed record. Unlike the monthly arrays, this flag
                        ' does not carry over to a later record with the same CPF.
                        One_Rendtrib_Separada_Mes13 = 0
                        For X = 0 To xTabTOTAL.Rows.Count - 1
                            Linha_Depois = ""
                            xRow_TOTAL = xTabTOTAL.Rows.Item(X)
                            OK = 0
                            If xRow_TOTAL("folha") >= ANO_01 And xRow_TOTAL("folha") <= ANO_12 Then
                                OK = 1
                            Else
                                ' A vacation row outside the window is read as eight digits: year
                                ' in positions 1 to 4, day in 5 and 6, month in 7 and 8. For
                                ' example, 20250103 is year 2025, day 1, month 3. Such a row is
                                ' taken only when it falls in AnoDirf on day 1 and chk415 is
                                ' checked.
                                If xRow_TOTAL("folhatipo") = "F" Then
                                    w1s = Str(xRow_TOTAL("folha"))
                                    w1s = LTrim(w1s)
                                    Mes_Ferias = Val(Mid(w1s, 7, 2))
                                    Dia_Ferias = Val(Mid(w1s, 5, 2))
                                    Ano_Ferias = Val(Mid(w1s, 1, 4))
                                    If Ano_Ferias = Val(AnoDirf) And Dia_Ferias = 1 And Frm400x.chk415.Checked = True Then
                                        Linha_Depois = "Ferias 01/" & AnoDirf
                                        OK = 1
                                    End If
                                End If
                            End If
                            ' For clients other than the five listed, a row from another empresa
                            ' is dropped. The message is shown for each such row, not once per
                            ' run.
                            If F10Cliente = 690 Or F10Cliente = 316 Or F10Cliente = 430 Or F10Cliente = 450 Or F10Cliente = 616 Then
                            Else
                                If xRow_TOTAL("empresa") <> 0 And xRow_TOTAL("empresa") <> Empresa_Codigo Then
                                    OK = 0
                                    MsgBox("SMVSMV EMPRESA DIFERENTE")
                                End If
                            End If
                            If F10CliN = 694 And AnoDirf = "2022" Then
                                If xRow_TOTAL("folhatipo") = "1" And xRow_TOTAL("folhaseq") = 1 Then OK = 0
                            End If
                            If OK = 1 Then
                                ' The loop stops at the first accepted row whose registro is above
                                ' the current one. Rows of this employee must therefore come
                                ' grouped by ascending registro to be reached.
                                If xRow_TOTAL("registro") > Acesso_TabCAD Then Exit For
                                If xRow_TOTAL("registro") = Acesso_TabCAD Then
                                    ' Folhatipo A rows are left out here; their amounts come only
                                    ' from tabmov into month 13.
                                    If xRow_TOTAL("folhatipo") <> "A" Then
                                        Mes = Val(Mid(Str(xRow_TOTAL("folha")), 6, 2))
                                        ANO = Val(Mid(Str(xRow_TOTAL("folha")), 2, 4))
                                        OK = 1
                                        ' These are the same client 1555 exclusions as in the
                                        ' movement loop, so tabtotal and tabmov use the same
                                        ' months.
                                        If F10CliN = 1555 And xRow_TOTAL("folha") = ANO_12 And xRow_TOTAL("folhatipo") <> "1" Then OK = 0
                                        If F10CliN = 1555 And Val(Mid(Str(xRow_TOTAL("folha")), 2, 4)) = Val(AnoBase) - 1 And xRow_TOTAL("folhatipo") = "1" Then OK = 0
                                        If OK = 1 Then
                                            ' Applies the client 1555 shift with the same wrap
                                            ' from 13 back to 1, here also lowering ANO by one on
                                            ' the wrap.
                                            If F10CliN = 1555 Then
                                                Mes = Mes + 1
                                                If Mes = 13 Then
                                                    Mes = 1
                                                    ANO = ANO - 1
                                                End If
                                            End If
                                            ' Rows dated in AnoDirf are passed over unless they
                                            ' are vacation rows. All other accepted rows reach the
                                            ' totals and the memória.
                                            If ANO = Val(AnoDirf) And xRow_TOTAL("folhatipo") <> "F" Then
                                            Else
                                                ' Folhatipo 1 rows go to month 13, which is the 13S
                                                ' column of the memória.
                                                If xRow_TOTAL("folhatipo") = "1" Then Mes = 13
                                                ' Values up to 99998 are formatted by PONTUA, which
                                                ' leaves its text in wwsNew(1). Larger ones are
                                                ' built by hand: 12345678 becomes " 12345678", then
                                                ' "12345678", then "123456,78".
                                                If xRow_TOTAL("valor_base_irrf") < 99999 Then
                                                    Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                Else
                                                    wwsNew(1) = Mid(Str(xRow_TOTAL("valor_base_irrf")), 2, Len(Str(xRow_TOTAL("valor_base_irrf"))) - 1)
                                                    wwsNew(1) = Mid(wwsNew(1), 1, Len(wwsNew(1)) - 2) & "," & Mid(wwsNew(1), Len(wwsNew(1)) - 1, 2)
                                                End If
                                                ' The origin label with month and year is cut to 25
                                                ' characters, the width of the OBSERVAÇÃO column in
                                                ' Cabec3.
                                                Linha_Depois = "Origem: FOLHA   "
                                                If xRow_TOTAL("folhatipo") = "1" Then Linha_Depois = "Origem: 13o.SAL "
                                                If xRow_TOTAL("folhatipo") = "F" Then Linha_Depois = "Origem: FÉRIAS  "
                                                If xRow_TOTAL("folhatipo") = "R" Then Linha_Depois = "Origem: RESCISÃO"
                                                Linha_Depois = Linha_Depois & " " & Mid(Str(xRow_TOTAL("folha")), 6, 2) & "/" & Mid(Str(xRow_TOTAL("folha")), 2, 4)
                                                Linha_Depois = RTrim(Mid(Linha_Depois, 1, 25))
                                                ' Text wider than 8 * Mes characters cannot fit
                                                ' before its column, so "?????" is shown instead.
                                                If Len(wwsNew(1)) > (8 * Mes) Then wwsNew(1) = "?????"
                                                If F10Cliente = 184 Then
                                                Else
                                                    Call Nova_Linha()
                                                    ' The label is padded to 25 characters and the value
                                                    ' is right-aligned to end at column 25 + 8 * Mes,
                                                    ' matching Cabec3. For example, JAN ends at column
                                                    ' 33, MAR at 49 and 13S at 129.
                                                    mLinhas(ELmLinhas) = Linha_Depois & Space(25 - Len(Linha_Depois)) & Space((8 * Mes) - Len(wwsNew(1))) & wwsNew(1)
                                                End If
                                                If Mes = 7 Then wRS(100) = ""
                                                ' Non-vacation rows add their IRRF base to the
                                                ' month. For client 614 from month 6 on, proventos
                                                ' minus withheld INSS is used instead.
                                                If xRow_TOTAL("folhatipo") <> "F" Then
                                                    If F10CliN = 614 And Mes >= 6 Then
                                                        ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) + xRow_TOTAL("valor_proventos") - xRow_TOTAL("valor_inss_retido")
                                                    Else
                                                        ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) + xRow_TOTAL("valor_base_irrf")
                                                    End If
                                                ElseIf AnoDirf = "2024" And xRow_TOTAL("folhatipo") = "F" And ValorRENDTRIB(Mes) = 0 Then
                                                    ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) + xRow_TOTAL("valor_base_irrf")
                                                End If
                                                ' For AnoDirf 2022, vacation rows before month 6 are
                                                ' added unconditionally, alongside the 2024 rule
                                                ' above.
                                                If AnoDirf = "2022" And Mes < 6 And xRow_TOTAL("folhatipo") = "F" Then ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) + xRow_TOTAL("valor_base_irrf")
                                                ' Any row with both proventos and IRRF base positive
                                                ' lets the employee be written even when months 1 to
                                                ' 12 sum to zero.
                                                If xRow_TOTAL("valor_proventos") > 0 And xRow_TOTAL("valor_base_irrf") > 0 Then One_Rendtrib_Separada_Mes13 = 1
                                                ' Rescission rows also add valor07 to month 13, on
                                                ' top of the base already added to their own month.
                                                If xRow_TOTAL("folhatipo") = "R" Then ValorRENDTRIB(13) = ValorRENDTRIB(13) + xRow_TOTAL("valor07")
                                                ' With chk415 checked, each vacation row is matched
                                                ' to the tabREG type "3" rows whose data1i
                                                ' (yyyymmdd) starts with the row's folha. The start
                                                ' year, and the start day against Data_CorteSR,
                                                ' decide whether the base and IRRF stay, are
                                                ' removed, or move to another month. AnoDirf - 1
                                                ' works on the text year because Option Strict is
                                                ' off.
                                                If xRow_TOTAL("folhatipo") = "F" And Frm400x.chk415.Checked = True Then
                                                    Call Leitura_TabREG(Acesso_TabCAD, "3", "", "", "", "", "", "", "", "", "", "", "data1i")
                                                    If xTabREG.Rows.Count > 0 Then
                                                        For J = 0 To xTabREG.Rows.Count - 1
                                                            xRow_REG = xTabREG.Rows.Item(J)
                                                            If Val(Mid(xRow_REG("data1i"), 1, 6)) = xRow_TOTAL("folha") Then
                                                                If Mid(xRow_REG("data1i"), 7, 2) > Data_CorteSR And Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf - 1 And Mid(xRow_REG("data1i"), 5, 2) = "01" Then
                                                                ElseIf Mid(xRow_REG("data1i"), 7, 2) <= Data_CorteSR And Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf - 1 And Mid(xRow_REG("data1i"), 5, 2) = "01" Then
                                                                    ' A start in January of the year before AnoDirf, on
                                                                    ' or before the cutoff day, has both base and IRRF
                                                                    ' removed from the month and not re-added.
                                                                    Call BarraData(xRow_REG("data1i"), "I")
                                                                    Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                                    Linha_Depois = "1) Valor das Férias Acima (" & wwsNew(1) & ") vai ser Estornada do mes" & Str(Mes) & " pois começou em " & wd & " e deve ter sido paga no ANO anterior"
                                                                    If F10Cliente <> 184 Then
                                                                        Call Nova_Linha()
                                                                        mLinhas(ELmLinhas) = "*** " & Linha_Depois
                                                                    End If
                                                                    ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) - xRow_TOTAL("valor_base_irrf")
                                                                    ValorIRRF(Mes) = ValorIRRF(Mes) - xRow_TOTAL("valor_irrf")
                                                                ElseIf Mid(xRow_REG("data1i"), 7, 2) > Data_CorteSR And Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf And Mid(xRow_REG("data1i"), 5, 2) = "01" Then
                                                                    Call BarraData(xRow_REG("data1i"), "I")
                                                                    Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                                    Linha_Depois = "1) Valor das Férias Acima (" & wwsNew(1) & ") vai ser Estornada do mes 12 pois começou em " & wd & " e NÃO foi paga no mes Anterior"
                                                                    If F10Cliente <> 184 Then
                                                                        Call Nova_Linha()
                                                                        mLinhas(ELmLinhas) = "*** " & Linha_Depois
                                                                    End If
                                                                    ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) - xRow_TOTAL("valor_base_irrf")
                                                                Else
                                                                    ' The remaining starts are any other date in the
                                                                    ' year before AnoDirf, or January of AnoDirf up to
                                                                    ' day 02. The base is removed, and the IRRF too for
                                                                    ' the year before AnoDirf; the code below may add
                                                                    ' them back elsewhere.
                                                                    If Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf - 1 Or (Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf And Mid(xRow_REG("data1i"), 5, 2) = "01" And Mid(xRow_REG("data1i"), 7, 2) <= "02") Then
                                                                        ' Pouquissimos casos as Ferias iniciam em 02 e federal interta ainda em 01
                                                                        ValorRENDTRIB(Mes) = ValorRENDTRIB(Mes) - xRow_TOTAL("valor_base_irrf")
                                                                        If Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf - 1 Then ValorIRRF(Mes) = ValorIRRF(Mes) - xRow_TOTAL("valor_irrf")
                                                                        If Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf - 1 Then
                                                                            ' For a year-before start on day 1 or 2 with the row
                                                                            ' in month 1, the amounts move from January to month
                                                                            ' 12.
                                                                            If Mes = 1 And Val(Mid(xRow_REG("data1i"), 7, 2)) <= 2 Then
                                                                                Call BarraData(xRow_REG("data1i"), "I")
                                                                                Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                                                Linha_Depois = "2) Valor das Férias Acima (" & wwsNew(1) & ") vai ser Estornada do mes" & Str(Mes) & " pois começou em " & wd & " e deve ter sido paga no ANO anterior"
                                                                                If F10Cliente <> 184 Then
                                                                                    Call Nova_Linha()
                                                                                    mLinhas(ELmLinhas) = ">>> " & Linha_Depois
                                                                                End If
                                                                                ValorRENDTRIB(12) = ValorRENDTRIB(12) + xRow_TOTAL("valor_base_irrf")
                                                                                ValorIRRF(12) = ValorIRRF(12) + xRow_TOTAL("valor_irrf")
                                                                            Else
                                                                                ' Outside month 1 they move one month back, so a row
                                                                                ' in month 4 goes to month 3. In month 1 with a day
                                                                                ' after 2 they stay removed.
                                                                                If Mes <> 1 Then
                                                                                    Call BarraData(xRow_REG("data1i"), "I")
                                                                                    Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                                                    Linha_Depois = "3) Valor Férias Acima (" & wwsNew(1) & ") TRANSFERIDAS do mes" & Str(Mes) & " para mes" & Str(Mes - 1) & " pois começou em " & wd & " e deve ter sido paga no MES" & Str((Mes - 1))
                                                                                    If F10Cliente <> 184 Then
                                                                                        Call Nova_Linha()
                                                                                        mLinhas(ELmLinhas) = ">>> " & Linha_Depois
                                                                                    End If
                                                                                    ValorRENDTRIB(Mes - 1) = ValorRENDTRIB(Mes - 1) + xRow_TOTAL("valor_base_irrf")
                                                                                    ValorIRRF(Mes - 1) = ValorIRRF(Mes - 1) + xRow_TOTAL("valor_irrf")
                                                                                End If
                                                                            End If
                                                                        End If
                                                                        ' A start in AnoDirf gets here only for January up
                                                                        ' to day 02. On or before the cutoff, base and IRRF
                                                                        ' are added to month 12. Above it the base stays
                                                                        ' removed and only a note is printed; with cutoff
                                                                        ' "00" both day 01 and day 02 take that path.
                                                                        If Val(Mid(xRow_REG("data1i"), 1, 4)) = AnoDirf Then
                                                                            If Mes = 1 Then
                                                                                If Mid(xRow_REG("data1i"), 7, 2) <= Data_CorteSR Then
                                                                                    Call BarraData(xRow_REG("data1i"), "I")
                                                                                    Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                                                    Linha_Depois = "4) Valor Férias Acima (" & wwsNew(1) & ") vai ser TRANSFERIDAS de 01/" & Mid(AnoDirf, 3, 2) & " para 12/" & Mid(AnoBase, 3, 2) & " pois começou em " & wd & " deve ter sido paga no MES 12"
                                                                                    If F10Cliente <> 184 Then
                                                                                        Call Nova_Linha()
                                                                                        mLinhas(ELmLinhas) = ">>> " & Linha_Depois
                                                                                    End If
                                                                                    ValorRENDTRIB(12) = ValorRENDTRIB(12) + xRow_TOTAL("valor_base_irrf")
                                                                                    ValorIRRF(12) = ValorIRRF(12) + xRow_TOTAL("valor_irrf")
                                                                                Else
                                                                                    Call BarraData(xRow_REG("data1i"), "I")
                                                                                    Call PONTUA(xRow_TOTAL("valor_base_irrf"), 2)
                                                                                    Linha_Depois = "2) Valor das Férias Acima (" & wwsNew(1) & ") vai ser Estornada do mes" & Str(Mes) & " pois começou em " & wd & " e deve ter sido paga no ANO " & AnoDirf
                                                                                    If F10Cliente <> 184 Then
                                                                                        Call Nova_Linha()
                                                                                        mLinhas(ELmLinhas) = ">>> " & Linha_Depois
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        Next ' J
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' This runs outside the year and client 1555 checks above,
                                        ' so a row skipped there still sets its month's
                                        ' dependents. For N, F and 1 rows the last row of the
                                        ' month wins; an R row fills the month only while it is
                                        ' zero.
                                        If xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "F" Or xRow_TOTAL("folhatipo") = "1" Then
                                            ValorDEPENDENTE(Mes) = xRow_TOTAL("valor_dep_irrf")
                                        Else
                                            If xRow_TOTAL("folhatipo") = "R" And ValorDEPENDENTE(Mes) = 0 Then ValorDEPENDENTE(Mes) = xRow_TOTAL("valor_dep_irrf")
                                        End If
                                    End If
                                End If
                            End If
                        Next ' X
                        ' Only months 1 to 12 are summed, so month 13 does not count toward the
                        ' written-or-not test or the chk416 threshold.
                        Total = 0
                        For X = 1 To 12
                            Total = Total + ValorRENDTRIB(X)
                        Next
                        OK = 1
                        Um_Nulo = 0
                        ' With chk416 checked, an employee whose total is below MinSAL is written
                        ' only if some month, 13 included, has IRRF above zero.
                        If Frm400x.chk416.Checked = True Then
                            If Total < MinSAL Then
                                For X = 1 To 13
                                    ww1(X) = ValorIRRF(X)
                                    If ValorIRRF(X) > 0 Then Um_Nulo = 1
                                Next
                                If Um_Nulo = 0 Then OK = 0
                            End If
                        End If
                        ' The earlier record of a shared CPF (work1n = 1 or 3) is never written; its
                        ' amounts reach the file through the later record. A record is also
                        ' written when only month 13 has income, through
                        ' One_Rendtrib_Separada_Mes13, even if January to December sum to zero.
                        If OK = 1 And (One_Rendtrib_Separada_Mes13 = 1 Or Total > 0) And xRow_CAD("work1n") <> 1 And xRow_CAD("work1n") <> 3 Then
                            RescFlagGravada = 1
                            Qtd_Qtd = Qtd_Qtd + 1
                            ' Grava_DIRF_BPFDEC is called first for the employee. Each block after
                            ' it puts a tag in wwsNew(1) and thirteen amounts in ww1 before
                            ' calling Grava_DIRF_VALORES; the RIO line at the end goes straight to
                            ' file 30.
                            Call Grava_DIRF_BPFDEC()
                            wwsNew(1) = "RTRT"
                            For X = 1 To 13
                                ' ww1(51) is cleared on every pass, so the deduction it carries
                                ' only ever applies to month 1.
                                ww1(51) = 0
                                ' For client 690 in AnoDirf 2022, January looks up verba 551 on
                                ' folha (AnoDirf - 1) followed by "01", which gives 202101. When
                                ' that value is positive, the verba 101 amount of the same folha
                                ' is subtracted from January's RTRT.
                                If F10Cliente = 690 And AnoDirf = "2022" And X = 1 Then
                                    ZeroAntes(X, 2)
                                    w2s = CampoZero
                                    ZeroAntes(Val(AnoDirf) - 1, 4)
                                    w1 = Val(CampoZero & w2s)
                                    ww1(51) = 0
                                    Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), w1, w1, 551, "N", 0, "", -1, "")
                                    If xTabMOV.Rows.Count > 0 Then
                                        xRow_MOV = xTabMOV.Rows.Item(0)
                                        ww1(51) = xRow_MOV("valor")
                                    End If

                                    If ww1(51) > 0 Then
                                        Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), w1, w1, 101, "N", 0, "", -1, "")
                                        ww1(51) = 0
                                        If xTabMOV.Rows.Count > 0 Then
                                            xRow_MOV = xTabMOV.Rows.Item(0)
                                            ww1(51) = xRow_MOV("valor")
                                        End If
                                    End If
                                End If
                                ' A month with a positive taxable amount gets its previous
                                ' contributions and both pension amounts added back. A month at
                                ' zero or below stays zero even when those amounts are set.
                                If X <= 12 Then
                                    If ValorRENDTRIB(X) > 0 Then
                                        ww1(X) = ValorRENDTRIB(X) + ValorPREVoficial(X) + ValorPENSAO(X) + ValorPENSAO12Reducao(X) - ww1(51)
                                    Else
                                        ww1(X) = 0
                                    End If
                                Else
                                    ' For month 13, an employee dismissed in AnoBase gets only the
                                    ' taxable amount plus contributions. Everyone else also gets
                                    ' VlrPensaoALIM and VlrDepIRRF, plus VlrPrevOFICIAL for client
                                    ' 690, even when month 13's taxable amount is zero.
                                    If xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 4) = AnoBase Then
                                        If ValorRENDTRIB(X) > 0 Then
                                            ww1(X) = ValorRENDTRIB(X) + ValorPREVoficial(X)
                                        Else
                                            ww1(X) = 0
                                        End If
                                    Else
                                        If ValorRENDTRIB(X) > 0 Then
                                            ww1(X) = ValorRENDTRIB(X) + ValorPREVoficial(X)
                                        Else
                                            ww1(X) = 0
                                        End If
                                        If F10Cliente = 690 Then
                                            ww1(X) = ww1(X) + VlrPrevOFICIAL
                                        End If
                                        ww1(X) = ww1(X) + VlrPensaoALIM + VlrDepIRRF
                                    End If
                                End If
                                ' Negative results, such as a January deduction larger than the
                                ' sum, are written as zero.
                                If ww1(X) < 0 Then ww1(X) = 0
                                ' When FlagRENDTRIB is 1, the month is written as the bare taxable
                                ' amount, replacing the sum built above, the clamp included.
                                If FlagRENDTRIB(X) = 1 Then
                                    ww1(X) = ValorRENDTRIB(X)
                                End If
                            Next
                            ' mREG1 keeps the registros in the order they were written, with
                            ' ELreg1 as the count.
                            ELreg1 = ELreg1 + 1
                            mREG1(ELreg1) = xRow_CAD("registro")
                            Call Grava_DIRF_VALORES()
                            wwsNew(1) = "RTPO"
                            ' RTPO is written for every employee that reaches this point, even
                            ' when all thirteen months are zero.
                            For X = 1 To 13
                                ww1(X) = ValorPREVoficial(X)
                            Next
                            Call Grava_DIRF_VALORES()
                            One_Desconta_INSS_65anos = 0
                            wwsNew(1) = "RTDP"
                            ' RTDP is written only when some month has dependents.
                            ' One_Desconta_INSS_65anos is reused here and below as an "any month
                            ' positive" flag.
                            For X = 1 To 13
                                ww1(X) = ValorDEPENDENTE(X)
                                If ValorDEPENDENTE(X) > 0 Then One_Desconta_INSS_65anos = 1
                            Next
                            If One_Desconta_INSS_65anos = 1 Then Call Grava_DIRF_VALORES()
                            One_Desconta_INSS_65anos = 0
                            Um_Nulo = 0
                            wwsNew(1) = "RTIRF"
                            ' RTIRF is written only when some month has IRRF above zero.
                            For X = 1 To 13
                                ww1(X) = ValorIRRF(X)
                                If ValorIRRF(X) > 0 Then
                                    One_Desconta_INSS_65anos = 1
                                    Um_Nulo = 1
                                End If
                            Next
                            If One_Desconta_INSS_65anos = 1 Then Call Grava_DIRF_VALORES()
                            wwsNew(1) = "RTPA"
                            k = 0
                            One_Desconta_INSS_65anos = 0
                            ' The RTPA check counts both pension arrays. The amounts themselves
                            ' are written per pensioner below, not from this ww1.
                            For X = 1 To 13
                                ww1(X) = ValorPENSAO(X)
                                If ValorPENSAO(X) > 0 Or ValorPENSAO12Reducao(X) > 0 Then
                                    One_Desconta_INSS_65anos = 1
                                    k = 1
                                End If
                            Next
                            If One_Desconta_INSS_65anos = 1 Then
                                ' The registro is zero-padded to six digits through ZeroAntes and
                                ' CampoZero before being placed in the query.
                                SQLTEXTO = "SELECT * FROM tabpensao"
                                ZeroAntes(xRow_CAD("registro"), 6)
                                SQLTEXTO = SQLTEXTO & " WHERE registro = " & CampoZero
                                SQLTEXTO = SQLTEXTO & " ORDER BY cpf"
                                Call ACCESS_DATASET(SQLTEXTO, "tabpensao", "FOLHAnnn")
                                For y = 0 To xTabPensao.Rows.Count - 1
                                    xRow_Pensao = xTabPensao.Rows.Item(y)
                                    If xRow_Pensao("registro") = xRow_CAD("registro") Then
                                        ' Pension rows with no end year or an end year from
                                        ' AnoBase on are written. Code 91 (characters 2-3 of Str)
                                        ' takes the verba 281 amounts, code 92 the verba 282
                                        ' amounts.
                                        If Val(Mid(xRow_Pensao("datafinal"), 1, 4)) = 0 Or Mid(xRow_Pensao("datafinal"), 1, 4) >= AnoBase Then
                                            ' Grava_DIRF_PENSIONISTA runs before each pensioner's
                                            ' amounts. wwsNew(1) is then set back to RTPA so the
                                            ' tag is in place for Grava_DIRF_VALORES.
                                            Call Grava_DIRF_PENSIONISTA()
                                            wwsNew(1) = "RTPA"
                                            If Mid(Str(xRow_Pensao("pensionista_codigo")), 2, 2) = "91" Then
                                                One_Desconta_INSS_65anos = 0
                                                For X = 1 To 13
                                                    ww1(X) = ValorPENSAO(X)
                                                    One_Desconta_INSS_65anos = 1
                                                Next
                                            End If
                                            If Mid(Str(xRow_Pensao("pensionista_codigo")), 2, 2) = "92" Then
                                                One_Desconta_INSS_65anos = 0
                                                For X = 1 To 13
                                                    ww1(X) = ValorPENSAO12Reducao(X)
                                                    One_Desconta_INSS_65anos = 1
                                                Next
                                            End If

                                            If One_Desconta_INSS_65anos = 1 Then Call Grava_DIRF_VALORES()
                                        End If
                                    End If
                                Next
                            End If
                            ' RIAP carries ValorABONO and is written only when some month is
                            ' positive.
                            wwsNew(1) = "RIAP"
                            One_Desconta_INSS_65anos = 0
                            For X = 1 To 13
                                ww1(X) = ValorABONO(X)
                                If ValorABONO(X) > 0 Then One_Desconta_INSS_65anos = 1
                            Next
                            If One_Desconta_INSS_65anos = 1 Then Call Grava_DIRF_VALORES()
                            ' RIIRP carries ValorPREVoficialR and is written only when some month
                            ' is positive.
                            wwsNew(1) = "RIIRP"
                            One_Desconta_INSS_65anos = 0
                            For X = 1 To 13
                                ww1(X) = ValorPREVoficialR(X)
                                If ValorPREVoficialR(X) > 0 Then One_Desconta_INSS_65anos = 1
                            Next
                            If One_Desconta_INSS_65anos = 1 Then Call Grava_DIRF_VALORES()

                            ' Closes the memória with a per-month table. It is added even for
                            ' client 184, whose detail lines were skipped above.
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha_Tracos
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = "MES         REND.TRIBUTAVEL   PREV.OFICIAL    DEPENDENTES   PENSAO ALIM.       I.R.R.F."
                            For X = 1 To 13
                                ' The first column shows taxable amount plus pension plus
                                ' contributions, but falls back to "0,00" when the taxable amount
                                ' alone is zero.
                                Call PONTUA(ValorRENDTRIB(X) + ValorPENSAO(X) + ValorPREVoficial(X), 2)
                                wwsNew(11) = wwsNew(1)
                                If ValorRENDTRIB(X) = 0 Then wwsNew(11) = "0,00"
                                Call PONTUA(ValorPREVoficial(X), 2)
                                wwsNew(12) = wwsNew(1)
                                Call PONTUA(ValorDEPENDENTE(X), 2)
                                wwsNew(14) = wwsNew(1)
                                Call PONTUA(ValorPENSAO(X), 2)
                                wwsNew(15) = wwsNew(1)
                                Call PONTUA(ValorIRRF(X), 2)
                                wwsNew(16) = wwsNew(1)
                                Call Nova_Linha()
                                ' The month name is padded to 12 characters and each of the five
                                ' values is right-aligned in 15 characters.
                                mLinhas(ELmLinhas) = MesesNomes(X) & Space(12 - Len(MesesNomes(X))) & Space(15 - Len(wwsNew(11))) & wwsNew(11) & Space(15 - Len(wwsNew(12))) & wwsNew(12) & Space(15 - Len(wwsNew(14))) & wwsNew(14) & Space(15 - Len(wwsNew(15))) & wwsNew(15) & Space(15 - Len(wwsNew(16))) & wwsNew(16)
                            Next

                            ' RIDAC carries ValorDIARIAS and is written only when some month is
                            ' positive.
                            wwsNew(1) = "RIDAC"
                            One_Desconta_INSS_65anos = 0
                            For X = 1 To 13
                                ww1(X) = ValorDIARIAS(X)
                                If ValorDIARIAS(X) > 0 Then One_Desconta_INSS_65anos = 1
                            Next
                            If One_Desconta_INSS_65anos = 1 Then Call Grava_DIRF_VALORES()


                            ' AnoDirf is compared as text, so "2025" >= "2024" holds. The thirteen
                            ' ValorABONOconv months are summed into ww1(1) as one total.
                            If F10Cliente = 690 And AnoDirf >= "2024" Then
                                wwsNew(1) = "RIO"
                                One_Desconta_INSS_65anos = 0
                                ww1(1) = 0
                                For X = 1 To 13
                                    ww1(1) = ww1(1) + ValorABONOconv(X)
                                    If ValorABONOconv(X) > 0 Then One_Desconta_INSS_65anos = 1
                                Next
                                If One_Desconta_INSS_65anos = 1 Then
                                    ' Drops the leading space that Str puts before a positive
                                    ' number, so 150000 becomes the line "RIO|150000|ABONO
                                    ' CONVENCAO COLETIVA DE TRABALHO|" with no decimal comma.
                                    wwsNew(2) = Mid(Str(ww1(1)), 2, Len(Str(ww1(1) - 1)))
                                    wwsNew(100) = wwsNew(1) & "|" & wwsNew(2) & "|ABONO CONVENCAO COLETIVA DE TRABALHO|"
                                    PrintLine(30, wwsNew(100))
                                End If
                            End If
                        End If
                    End If
                End If
            Next ' ISISC_Y
        End If
        ' Pops this routine's LocalPro entry on the normal exit, matching the push at entry.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
