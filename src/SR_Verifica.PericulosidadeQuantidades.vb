' Payroll checks that read tables through shared globals and leave their results in shared arrays
' and counters (ww1, wwsNew, MMOVq/MMOVV, sQtd, UltimoDiaMes, mQtdRegU, MaiorVerba). Every routine
' pushes its name onto LocalPro at ELLocal on entry and pops it on exit, clamped at zero, so the
' stack names the routine in progress. Hazard pay is looked up in registration records first and
' falls back to the employee master row in xRow_CAD, which the caller must have positioned. The
' leave routine likewise expects xTabREG, wwsNew(171) and FolhaUSU_DataI to be set beforehand. The
' other routines count options, interns and disabled employees, month lengths and highest codes.
Partial Module SR_Verifica

    ''' <summary>
    ''' Finds hazard pay for the employee in Acesso_TabCAD between the two dates, leaving the day
    ''' count in QtdDiasPericulosidade and the percentage in ww1(31), and the value in
    ''' MMOVq/MMOVV(31, 0) when the master row is used.
    ''' </summary>
    Public Sub Verifica_PERICULOSIDADE(wdEntrada1 As String, wdEntrada2 As String, Sentido As String)
        'Não será somente NO CADASTRO, pois pode ter vários ddo afastamentos/Licenças de peiculosidades
        'procura no TabREG para ver se foi afastamento por perigculosidade

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Periculosidade"

        '    Sentido = "D" Data1 da variável
        '    Sentido = "D2" Data2 da variável
        Dim wData1 As String = ""
        Dim wData2 As String = ""
        Dim wEntrada1 As String = ""
        Dim wEntrada2 As String = ""
        Dim wEntre1 As String = ""
        Dim wEntre2 As String = ""
        Dim wEntre3 As String = ""

        ' A simulation forces Memo to 0, so no memory lines are written.
        If Simulacao = 1 Then Memo = 0
        If Memo > 0 Then

            MemoID = 101072
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Verificando Periculosidade"

        End If

        ' Loads this employee's records; the loop still rechecks registro, op1 1 and op2 41 on
        ' each row.
        Leitura_TabREG(Acesso_TabCAD, 1, 41, "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i, acesso")

        ' Reset before the scan so nothing from a previous employee carries over; wwsNew(83) and
        ' (84) end up holding the period of the last matching record.
        QtdDiasPericulosidade = 0
        wwsNew(83) = "" : wwsNew(84) = ""
        ww1(31) = 0

        If xTabREG.Rows.Count = 0 Then
        Else
            xRow_REG = xTabREG.Rows(0)

            wwsNew(1) = ""

            For z1 = 0 To xTabREG.Rows.Count - 1

                xRow_REG = xTabREG.Rows(z1)

                If xRow_REG("registro") = Acesso_TabCAD And xRow_REG("op1") = 1 And xRow_REG("op2") = 41 Then

                    wData1 = xRow_REG("data1i")
                    wData2 = xRow_REG("data1f")
                    ' A "0" end date marks an open period, so a far date lets EntreDatas treat it
                    ' as still running.
                    If RTrim(wData2) = "0" Then wData2 = "20540402"
                    wwsNew(83) = wData1 : wwsNew(84) = wData2

                    ' EntreDatas reports through the shared Resultado, primed with "III" and
                    ' copied out right away because the next call overwrites it.
                    Resultado = "III" : EntreDatas(wdEntrada1, wData1, wData2) : wEntrada1 = Resultado
                    Resultado = "III" : EntreDatas(wdEntrada2, wData1, wData2) : wEntrada2 = Resultado
                    ' And binds tighter than Or, so the period matches when either date falls
                    ' inside it, or when the first date reports FORA-ANTES and the second
                    ' FORA-DEPOIS, meaning the dates straddle the whole period.
                    If wEntrada1 = "DENTRO" Or wEntrada2 = "DENTRO" Or wEntrada1 = "FORA-ANTES" And wEntrada2 = "FORA-DEPOIS" Then
                        ' ref2 is the percentage; a positive one gives the full QtdDiasBaseMes. A
                        ' later matching row overwrites these, so the last match wins.
                        If xRow_REG("ref2") > 0 Then
                            QtdDiasPericulosidade = QtdDiasBaseMes
                            ww1(31) = xRow_REG("ref2")

                            If Memo > 0 Then

                                MemoID = 101092
                                ZeroAntes(MemoID, 6)
                                ' The start date "11110101" is shown as the initial registration
                                ' instead of a formatted date.
                                If xRow_REG("data1i") = "11110101" Then
                                    wwsNew(11) = "o cadastro inicial"
                                Else
                                    BarraData(xRow_REG("data1i"), "I") : wwsNew(11) = wd
                                End If
                                ' PONTUA leaves its text in wwsNew(1), copied to wwsNew(31) before
                                ' slot 1 is reused.
                                PONTUA(ww1(31), 2) : wwsNew(31) = wwsNew(1)
                                If Val(xRow_REG("data1f")) > 0 Then
                                    BarraData(xRow_REG("data1f"), "I") : wwsNew(12) = wd
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = PERICULOSIDADE localizada de " & wwsNew(11) & " até " & wwsNew(12) & " = " & wwsNew(31) & "%"
                                Else
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = PERICULOSIDADE localizada desde " & wwsNew(11) & " = " & wwsNew(31) & "%"
                                End If
                            End If
                        Else
                            ' A zero percentage from the initial registration resets to 0 and lets
                            ' the master fallback run; any other zero sets the flag -1, which
                            ' blocks the fallback.
                            If xRow_REG("data1i") = "11110101" And xRow_REG("ref2") = 0 Then
                                ww1(31) = 0
                            Else
                                ww1(31) = -1 : BarraData(xRow_REG("data1i"), "I")
                                If Memo > 0 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = PERICULOSIDADE localizada desde " & wd & " mas o % = ZERO"
                                End If
                            End If
                        End If
                    End If

                End If

            Next
        End If

        If QtdDiasPericulosidade = 0 And ww1(31) <> -1 Then
            If xRow_CAD("periculosidadew") > 0 Then
                MMOVq(31, 0) = xRow_CAD("periculosidadew")
                ' Value = salary × percentage / 10000, rounded half up by Int(x + 0.5); salariow
                ' 150000 with periculosidadew 3000 gives 45000.
                MMOVV(31, 0) = Int(((xRow_CAD("salariow") * xRow_CAD("periculosidadew")) / 10000) + 0.5)
                If Memo > 0 Then PONTUA(MMOVV(31, 0), 2) : wwsNew(31) = wwsNew(1) : Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = PERICULOSIDADE   = " & wwsNew(31)
                ' The fallback counts a fixed 30 days, not QtdDiasBaseMes.
                QtdDiasPericulosidade = 30
                ww1(31) = -1
                ww1(31) = xRow_CAD("periculosidadew")
            End If
        End If
        ' Appends to the last memory line written, which here is the opening one.
        If Memo > 0 And QtdDiasPericulosidade = 0 And ww1(31) <> -1 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & ": NAO ENCONTREI."

        ' -1 is only an internal flag; callers see 0.
        If ww1(31) = -1 Then ww1(31) = 0

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Counts the rows of each option table; when a table has exactly one row its "code - name"
    ''' label goes into mQtdRegU(2) to (5), with hours from mPara1 in slots 6 and 7.
    ''' </summary>
    Public Sub Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Qtd_Filial_CC_LT_Sindicato_Horario"

        Acesso_TabFilial = 0 : Acesso_TABTAB = 0 : QtdReg1_Filial = 0
        BANCODADOS_CONEXAO_NNN_2022()
        Leitura_TabFilial("")
        If xTabFilial.Rows.Count > 0 Then
            ' Unlike the other tables, the branch label is taken from the first row whatever the
            ' count.
            xRow_Filial = xTabFilial.Rows(0)
            QtdReg1_Filial = xTabFilial.Rows.Count
            ZeroAntes(xRow_Filial("acesso"), 6)
            mQtdRegU(1) = CampoZero & " - " & xRow_Filial("nome")
        End If

        Acesso_TabCC = 0
        Leitura_TabCC("A", "", "")
        If xTabCC.Rows.Count > 0 Then
            QtdReg1_CC = xTabCC.Rows.Count
            If QtdReg1_CC = 1 Then
                xRow_CC = xTabCC.Rows(0)
                wwsNew(1) = RTrim(xRow_CC("codigo"))
                ' Pads the code to 16 characters so the labels line up.
                wwsNew(1) = wwsNew(1) & Space(16 - Len(wwsNew(1)))
                mQtdRegU(2) = wwsNew(1) & " - " & xRow_CC("nome")
            End If
        End If

        TabTab = 9 : Acesso_TABTAB = 0
        Leitura_TABTAB("A", "")
        If xTabTab.Rows.Count > 0 Then
            QtdReg1_LT = xTabTab.Rows.Count
            If QtdReg1_LT = 1 Then
                xRow_TABTAB = xTabTab.Rows(0)
                ZeroAntes(xRow_TABTAB("acesso"), 6)
                mQtdRegU(3) = CampoZero & " - " & xRow_TABTAB("nome")
            End If
        End If

        Acesso_TabHORA = 0 : w4 = 2993
        Leitura_TabHora()
        If xTabHora.Rows.Count > 0 Then
            QtdReg1_Horario = xTabHora.Rows.Count
            If QtdReg1_Horario = 1 Then
                xRow_Hora = xTabHora.Rows(0)
                ZeroAntes(xRow_Hora("acesso"), 6)
                mQtdRegU(4) = CampoZero & " - " & xRow_Hora("nome")
            End If
        End If

        Acesso_TabSIND = 0
        Leitura_TABSIND(0, "")
        If xTabSIND.Rows.Count > 0 Then
            QtdReg1_SIND = xTabSIND.Rows.Count
            If QtdReg1_SIND = 1 Then
                xRow_SIND = xTabSIND.Rows(0)
                ZeroAntes(xRow_SIND("acesso"), 6)
                mQtdRegU(5) = CampoZero & " - " & xRow_SIND("nome")
            End If
        End If

        ELselSIND = 0 : ELSind = 0
        Preenche_1Cidade_1Bairro()

        ' mPara1(21) holds 3-character entries; a trimmed length of 3 means one entry, copied to
        ' slot 6, otherwise the count is (Len - 1) / 3, e.g. 7 characters give 2.
        If Len(RTrim(mPara1(21))) = 3 Then
            QtdReg1_HorasMes = 1 : mQtdRegU(6) = Mid(mPara1(21), 1, 3)
        Else
            QtdReg1_HorasMes = (Len(mPara1(21)) - 1) / 3
        End If

        ' Same with 2-character entries: 5 characters give 2.
        If Len(RTrim(mPara1(22))) = 2 Then
            QtdReg1_HorasSem = 1 : mQtdRegU(7) = Mid(mPara1(22), 1, 2)
        Else
            QtdReg1_HorasSem = (Len(mPara1(22)) - 1) / 2
        End If

        TabTab = 21
        Acesso_TABTAB = 0
        Leitura_TABTAB("A", "")
        ' The count is stored even when zero; Acesso_VT1 changes only when exactly one entry
        ' exists.
        QtdReg1_VT = xTabTab.Rows.Count
        If xTabTab.Rows.Count = 1 Then
            xRow_TABTAB = xTabTab.Rows(0)
            Acesso_VT1 = xRow_TABTAB("acesso")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ' The counts Verifica_Relato_QTD_Estagio_Deficiente leaves for its caller: from row 1 a row
    ' for each branch (in the order of mFilial), column 1 interns and column 2 disabled employees.
    Public sQtd(,) As Short

    ''' <summary>
    ''' Counts interns (vinculo 102) and disabled employees per branch into sQtd.
    ''' </summary>
    Public Sub Verifica_Relato_QTD_Estagio_Deficiente()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Relato_QTD_Estagio_Deficiente"

        ' "S" counts per branch; otherwise a single pseudo-branch "000000" is placed in
        ' mFilial(1).
        If mPara1(1) = "S" Then
            Acesso_TabFilial = 0 : Acesso_TABTAB = 0
            Leitura_TabFilial("")
            If xTabFilial.Rows.Count > 0 Then QtdReg1_Filial = xTabFilial.Rows.Count
        Else
            ELselFilial = 1 : mFilial(ELselFilial) = "000000" : QtdReg1_Filial = 0
        End If

        ' y takes xTabFilial's count even on the "000000" path, where the table is whatever was
        ' loaded before; 0 becomes 1 so row 1 exists.
        y = xTabFilial.Rows.Count
        If y = 0 Then y = 1

        Dim El, El1 As Integer
        ' ReDim clears every count, so each call starts from zero.
        ReDim sQtd(y, 2)

        SQLTEXTO = "SELECT registro, selecao, vinculo, deficiente, filialw FROM tabcad"
        SQLTEXTO = SQLTEXTO & " ORDER BY filial, centrocusto, nome"
        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        If xTabCAD.Rows.Count > 0 Then
            For El = 0 To xTabCAD.Rows.Count - 1
                xRow_CAD = xTabCAD.Rows(El)
                ' p1 is a bit set: 1 intern, 2 disabled, 3 both; each set bit raises its column.
                p1 = 0
                If xRow_CAD("vinculo") = 102 Then p1 = p1 + 1 'Estágio
                If xRow_CAD("deficiente") > 0 Then p1 = p1 + 2
                If p1 > 0 Then
                    ' With one branch every flagged employee goes to row 1 without comparing
                    ' filialw.
                    If QtdReg1_Filial = 1 Then
                        ELselFilial = 1
                        If p1 = 1 Then sQtd(1, 1) = sQtd(1, 1) + 1
                        If p1 = 2 Then sQtd(1, 2) = sQtd(1, 2) + 1
                        If p1 = 3 Then sQtd(1, 1) = sQtd(1, 1) + 1 : sQtd(1, 2) = sQtd(1, 2) + 1
                    Else
                        ' Otherwise an employee is counted under each selected entry whose first
                        ' six characters equal filialw; unselected branches are counted nowhere,
                        ' and on the "000000" path only employees with that filialw count.
                        For El1 = 1 To ELselFilial
                            If xRow_CAD("filialw") = Mid(mFilial(El1), 1, 6) Then
                                If p1 = 1 Then sQtd(El1, 1) = sQtd(El1, 1) + 1
                                If p1 = 2 Then sQtd(El1, 2) = sQtd(El1, 2) + 1
                                If p1 = 3 Then sQtd(El1, 1) = sQtd(El1, 1) + 1 : sQtd(El1, 2) = sQtd(El1, 2) + 1
                            End If
                        Next
                    End If
                End If
            Next
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Fills UltimoDiaMes(1 to 12) for wAno.
    ''' </summary>
    Public Sub Verifica_UltimoDia_Cada_Mes(wAno As Short)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_UltimoDia_Cada_Mes"

        'basta variar "ano
        UltimoDiaMes(1) = 31
        UltimoDiaMes(3) = 31
        UltimoDiaMes(5) = 31
        UltimoDiaMes(7) = 31 : UltimoDiaMes(8) = 31
        UltimoDiaMes(10) = 31 : UltimoDiaMes(12) = 31
        UltimoDiaMes(4) = 30 : UltimoDiaMes(6) = 30 : UltimoDiaMes(9) = 30 : UltimoDiaMes(11) = 30
        ' The leap test is divisibility by 4 alone: 2024 gives 29, 2023 gives 28, 2100 gives 29.
        If wAno Mod 4 = 0 Then
            UltimoDiaMes(2) = 29
        Else
            UltimoDiaMes(2) = 28
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Sets MaiorVerba and MaiorComplemento from the highest codes in use.
    ''' </summary>
    Public Sub Verifica_MaiorVerba()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_MaiorVerba"

        'vê maior verba do cadastro
        SQLTEXTO = "SELECT * FROM tabverba where codigo < 9990"
        ' Descending order makes the first row the highest code below 9990; 9900 is used when
        ' there is none.
        SQLTEXTO = SQLTEXTO & " ORDER BY codigo DESC"
        ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
        If xTabVerba.Rows.Count > 0 Then
            xRow_Verba = xTabVerba.Rows(0)
            MaiorVerba = xRow_Verba("codigo")
        Else
            MaiorVerba = 9900
        End If

        'vê maior Complemento do cadastro
        Acesso_TABTAB = 0 : TabTab = 8
        Leitura_TABTAB("", "codigo ASC")
        If xTabTab.Rows.Count = 0 Then
            MaiorComplemento = 0
        Else
            Dim El As Short
            For El = 0 To xTabTab.Rows.Count - 1
                xRow_TABTAB = xTabTab.Rows(El)

                ' In ascending order the last non-RESERVADO row wins, giving the highest such
                ' code; if every row is RESERVADO the previous MaiorComplemento stays, and only an
                ' empty table sets 0.
                If RTrim(xRow_TABTAB("nome")) <> "RESERVADO" Then MaiorComplemento = Val(xRow_TABTAB("codigo"))

            Next
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Sums leave days into ww1(12) from the already loaded xTabREG, clipped to the window
    ''' wwsNew(171) to FolhaUSU_DataI and capped at 15.
    ''' </summary>
    Public Sub Verifica_AFASTAMENTO_Entre2Datas()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_AFASTAMENTO_Entre2Datas"

        Dim wsData1 As String = ""
        Dim wsData2 As String = ""

        ww1(12) = 0
        For z2 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z2)
            ' Null codes are skipped before Mid reads them.
            If xRow_REG.IsNull("campotxt16") Then Continue For
            If xRow_REG("op1") = 6 And xRow_REG("op2") < 100 Then

                If RTrim(Mid(xRow_REG("campotxt16"), 1, 2)) = "P1" Or RTrim(Mid(xRow_REG("campotxt16"), 1, 2)) = "P2" Or RTrim(Mid(xRow_REG("campotxt16"), 1, 2)) = "P3" Then

                    Resultado = "III" : EntreDatas(xRow_REG("data1i"), wwsNew(171), FolhaUSU_DataI) : wsData1 = Resultado
                    ' A zero end date is an open leave and counts as running past the window.
                    If Val(xRow_REG("data1f")) > 0 Then
                        Resultado = "III" : EntreDatas(xRow_REG("data1f"), wwsNew(171), FolhaUSU_DataI) : wsData2 = Resultado
                    Else
                        wsData2 = "FORA-DEPOIS"
                    End If

                    If wsData1 = "DENTRO" And wsData2 = "DENTRO" Then
                        ' Data_Juliana returns a day number in ww1(0), copied out at once. The
                        ' difference leaves out one endpoint: days 10 to 14 give 4.
                        Data_Juliana(xRow_REG("data1i"), "I") : ww1(1) = ww1(0)
                        Data_Juliana(xRow_REG("data1f"), "I") : ww1(2) = ww1(0)
                        ww1(12) = ww1(12) + ww1(2) - ww1(1)
                    ElseIf wsData1 = "DENTRO" And wsData2 <> "DENTRO" Then 'ou 1o está dentro e 2o Está fora, 
                        Data_Juliana(xRow_REG("data1i"), "I") : ww1(1) = ww1(0)
                        Data_Juliana(FolhaUSU_DataI, "I") : ww1(2) = ww1(0)
                        ww1(12) = ww1(12) + ww1(2) - ww1(1)
                    ElseIf wsData1 <> "DENTRO" And wsData2 = "DENTRO" Then 'ou 2o está dento e 1o está fora
                        Data_Juliana(wwsNew(171), "I") : ww1(1) = ww1(0)
                        Data_Juliana(xRow_REG("data1f"), "I") : ww1(2) = ww1(0)
                        ww1(12) = ww1(12) + ww1(2) - ww1(1)
                    ElseIf wsData1 = "FORA-ANTES" And wsData2 = "FORA-DEPOIS" Then
                        Data_Juliana(wwsNew(171), "I") : ww1(1) = ww1(0)
                        Data_Juliana(FolhaUSU_DataI, "I") : ww1(2) = ww1(0)
                        ww1(12) = ww1(12) + ww1(2) - ww1(1)
                    End If
                End If
            End If
        Next

        ' E.g. 12 + 9 = 21 days becomes 15.
        If ww1(12) > 15 Then ww1(12) = 15

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Walks every column of every tabcad row looking for nulls, advancing the progress bar once
    ''' per employee.
    ''' </summary>
    Public Sub Verifica_Campos_Nulos()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Campos_Nulos"

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
        Leitura_TABCAD()

        Pbar1_Prepara(xTabCAD.Rows.Count)
        If xTabCAD.Rows.Count > 0 Then
            Dim El, El1 As Short
            For El = 0 To xTabCAD.Rows.Count - 1
                xRow_CAD = xTabCAD.Rows(El)

                Pbar1_Rotina()

                For El1 = 0 To xTabCAD.Columns.Count - 1
                    ' A null column makes ZeroAntes format the registration number to 8 positions
                    ' into CampoZero.
                    If xRow_CAD.IsNull(El1) Then
                        ZeroAntes(xRow_CAD("registro"), 8)
                    End If
                Next
            Next
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub
End Module
