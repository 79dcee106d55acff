' Works out an employee's whole years of service and two payroll totals, one for PIS and one for
' IRRF, for the current payroll. Calculo_TempoServico reads dates from xRow_CAD, which must
' already be loaded, and stores its result in Declara.wTempoServico. The two total routines load
' the payroll's movement rows into xTabMOV, fill mVerbas if ELselVerbas is 0, and add or subtract
' each qualifying value by the verba's flags. Each total is left in ww1(0). Every routine pushes
' its name onto the LocalPro trace at entry and pops it at exit.
Imports System.Data.SqlClient

Partial Module SR_Calculo

    ''' <summary>
    ''' wQualData picks the end date: "HOJE" for today or "FOLHA" for the end of the payroll, in any
    ''' letter case.
    ''' </summary>
    Public Sub Calculo_TempoServico(wQualData As String)
        Dim MTSicms As String

        Dim wTempoServico As Short = 0

        Dim wAno1 As Short = 0
        Dim wAno2 As Short = 0
        Dim wMes1 As Short = 0
        Dim wMes2 As Short = 0
        Dim wDia1 As Short = 0
        Dim wDia2 As Short = 0

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_TempoServico"

        If Memo > 0 Then
            MemoID = 122030 : ZeroAntes(MemoID, 6)
            ww1s = ""
            If UCase(wQualData) = "HOJE" Then ww1s = "em relação a HOJE " & Hoje_com_Barras
            If UCase(wQualData) = "FOLHA" Then ww1s = "em relação ao Final desta Folha " & FolhaUSU_DataF_Barras
            Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo do Tempo de Serviço na Empresa " & ww1s
        End If

        MTSicms = xRow_CAD("dataadmissao")
        ' dataats replaces the admission date only when it is nonzero and differs from it.
        If xRow_CAD("dataadmissao") <> xRow_CAD("dataats") And Val(xRow_CAD("dataats")) > 0 Then MTSicms = xRow_CAD("dataats")

        ' Dates are yyyymmdd strings, so year, month and day are taken by position.
        wAno1 = Val(Mid(MTSicms, 1, 4))
        wMes1 = Val(Mid(MTSicms, 5, 2))
        wDia1 = Val(Mid(MTSicms, 7, 2))

        ' For this client the end date is fixed and wQualData is ignored.
        If F10Cliente = 41110 Then
            wAno2 = 1999 : wMes2 = 6 : wDia2 = 4
        ElseIf UCase(wQualData) = "HOJE" Then
            wAno2 = Val(Mid(HojeInvertido, 1, 4)) : wMes2 = Val(Mid(HojeInvertido, 5, 2)) : wDia2 = Val(Mid(HojeInvertido, 7, 2))
        ElseIf UCase(wQualData) = "FOLHA" Then
            wAno2 = Val(Mid(FolhaUSU_DataF, 1, 4)) : wMes2 = Val(Mid(FolhaUSU_DataF, 5, 2)) : wDia2 = Val(Mid(FolhaUSU_DataF, 7, 2))
        Else
            MsgBox("Lannelor - Erro 04929 - Sistema será Fechado", MsgBoxStyle.Critical, "Avisar RensaTor - 00-0000-0000")
        End If

        ' Example: start 20150820 and end 20240610 give 2024-2015 = 9, and month 8 > 6 makes it 8.
        wTempoServico = wAno2 - wAno1

        ' A result of zero, such as a start and end in the same year, is never reduced below zero
        ' here.
        If wTempoServico > 0 Then
            If wMes1 > wMes2 Then
                wTempoServico -= 1
            ElseIf wMes1 = wMes2 Then
                If wDia1 > wDia2 Then wTempoServico -= 1
            End If
        End If

        If Memo > 0 Then
            ' Repeats the start-date choice made above, so the memo label matches the date used.
            If Val(xRow_CAD("dataats")) > 0 And xRow_CAD("dataats") <> xRow_CAD("dataadmissao") Then
                BarraData(xRow_CAD("dataats"), "I") : Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Data Admissao ESPECIAL =  " & wd & "   Tempo de Serviço ="
            Else
                BarraData(xRow_CAD("dataadmissao"), "I") : Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Data Admissao.. =  " & wd & "   Tempo de Serviço ="
            End If

            If wTempoServico = 0 Then mLinhas(ELmLinhas) += " menos de 1 ano"
            If wTempoServico = 1 Then mLinhas(ELmLinhas) += " 1 ano"
            If wTempoServico > 1 Then mLinhas(ELmLinhas) += Str(wTempoServico) & " anos"
            Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        ' Callers read the result from Declara.
        Declara.wTempoServico = wTempoServico

        ' Pops the trace entry pushed at entry and keeps the depth at zero or above.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Calculo_Valor_PIS()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Valor_PIS"

        Dim xxok As Short = 0
        Dim I1 As Integer = 0
        Dim wValor As Integer = 0

        ' Loads the current payroll's movement rows into xTabMOV.
        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "verba")

        If ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()

        If xTabMOV.Rows.Count > 0 Then
            For I1 = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(I1)

                xxok = 0
                ' Verba codes of 9900 and above never count.
                If xRow_MOV("verba") < 9900 Then
                    ' For these clients a type "N" payroll accepts N, R and F rows and a type "1"
                    ' payroll accepts only "1" rows, so other payroll types accept none. Other
                    ' clients accept every row except type "A".
                    If F10CliN = 750 Or F10CliN = 1320 Or F10CliN = 1390 Or F10CliN = 1768 Then
                        If FolhaUSU_Tipo = "N" Then
                            If xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "R" Or xRow_MOV("folhatipo") = "F" Then
                                xxok = 1
                            End If
                        ElseIf FolhaUSU_Tipo = "1" Then
                            If xRow_MOV("folhatipo") = FolhaUSU_Tipo Then xxok = 1
                        End If
                    Else
                        If xRow_MOV("folhatipo") <> "A" Then xxok = 1
                    End If

                    If xxok = 1 And F10Cliente = 316 Then
                        ' Loading the employee's record here overwrites xRow_CAD, so a row counts
                        ' only when vinculo is 12.
                        Call Leitura_TABCAD_1REG(xRow_MOV("registro"))
                        If xRow_CAD("vinculo") <> 12 Then xxok = 0
                    End If

                    If xxok = 1 Then
                        ' Character 75 of the verba's mVerbas entry marks it as part of the PIS
                        ' base, and character 66 gives its sign.
                        If Mid(mVerbas(xRow_MOV("verba")), 75, 1) = "S" Then
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                ' Verba 42 on "R" rows is left out of the additions only.
                                If xRow_MOV("verba") = 42 And xRow_MOV("folhatipo") = "R" Then
                                Else
                                    wValor += xRow_MOV("valor")
                                End If
                            ElseIf Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                wValor -= xRow_MOV("valor")
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ww1(0) = wValor

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Calculo_Valor_IRRF()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Valor_IRRF"

        Dim I1 As Integer = 0
        Dim wValor As Integer = 0
        Dim xok As Short = 0

        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "verba")

        If ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()

        If xTabMOV.Rows.Count > 0 Then
            For I1 = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(I1)

                If xRow_MOV("verba") < 9900 Then

                    xok = 1
                    ' A type "1" payroll takes only type "1" rows, and any other payroll excludes
                    ' them.
                    If FolhaUSU_Tipo = "1" And xRow_MOV("folhatipo") <> "1" Then xok = 0
                    If FolhaUSU_Tipo <> "1" And xRow_MOV("folhatipo") = "1" Then xok = 0

                    If xok = 1 Then
                        If Mid(mVerbas(xRow_MOV("verba")), 106, 1) = "S" Then ' I-Resumo IRRF
                            ' Signs are reversed compared with PIS: "-" verbas add and "+" verbas
                            ' subtract, so the total is positive when flagged deductions exceed
                            ' flagged earnings.
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                wValor += xRow_MOV("valor")
                            ElseIf Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                wValor -= xRow_MOV("valor")
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' The caller reads the total from ww1(0).
        ww1(0) = wValor

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
