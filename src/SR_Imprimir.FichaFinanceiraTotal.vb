' Prints a yearly totals block for the record in xRow_CAD, one block per payroll type and money
' measure, with the months laid out across columns. Total rows come from Leitura_TabTotal; the
' routine reads them from xTabTOTAL, keeps those of the year shown on Frm400x, and sums them into
' the local buffer t_Tot. It then turns each measure with a positive month into three report lines
' added through Nova_Linha into mLinhas. While it runs, its name sits on top of the LocalPro
' stack.
Partial Module SR_Imprimir

    Sub Imprimir_Relato_FF_LinhaTotal()

        'VARIAVEIS TIPO STRING
        Dim RegRef As String = ""
        ' Indexed by payroll type 1 to 5, measure 1 to 17 and month 1 to 13; index 0 of each
        ' dimension is never written. Being local, it starts at zero on every call.
        Dim t_Tot(5, 20, 13) As Long
        Dim WW_T_Tipo As String = ""
        Dim WW_T_Texto As String = ""


        ' Pushes this routine's name on the LocalPro stack; the matching pop is at the end of the
        ' Sub.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_FF"

        Ano = Val(Frm400x.lbl405b.Text)

        Call Leitura_TabTotal(xRow_CAD.Item("registro"), 0, 0, "", "")
        '------------------------------------------------------------

        If xTabTOTAL.Rows.Count > 0 Then

            Dim T1, T2, T3, T4 As Integer

            For T1 = 0 To xTabTOTAL.Rows.Count - 1

                xRow_TOTAL = xTabTOTAL.Rows(T1)

                ' Str puts a leading space before a positive number, so position 2 starts the
                ' digits: Folha 202403 gives " 202403", year "2024" and month "03".
                If Ano = Val(Mid(Str(xRow_TOTAL.Item("Folha")), 2, 4)) Then

                    Mes = Val(Mid(Str(xRow_TOTAL.Item("Folha")), 6, 2))

                    ' Folha type "1" is always filed under month 13, whatever month its Folha
                    ' holds.
                    If xRow_TOTAL.Item("folhatipo") = "1" Then
                        Mes = 13
                    End If

                    ' Maps the Folha type letter to the first buffer index: N=1, F=2, R=3, A=4,
                    ' "1"=5, matching the FOL, FER, RES, 13a and 13S labels printed below.
                    If xRow_TOTAL.Item("folhatipo") = "N" Then x = 1
                    If xRow_TOTAL.Item("folhatipo") = "F" Then x = 2
                    If xRow_TOTAL.Item("folhatipo") = "R" Then x = 3
                    If xRow_TOTAL.Item("folhatipo") = "A" Then x = 4
                    If xRow_TOTAL.Item("folhatipo") = "1" Then x = 5

                    t_Tot(x, 1, Mes) = t_Tot(x, 1, Mes) + xRow_TOTAL.Item("valor_liquido")
                    t_Tot(x, 2, Mes) = t_Tot(x, 2, Mes) + xRow_TOTAL.Item("valor_proventos")
                    t_Tot(x, 3, Mes) = t_Tot(x, 3, Mes) + xRow_TOTAL.Item("valor_descontos")
                    t_Tot(x, 4, Mes) = t_Tot(x, 4, Mes) + xRow_TOTAL.Item("valor_base_INSS1")
                    t_Tot(x, 5, Mes) = t_Tot(x, 5, Mes) + xRow_TOTAL.Item("valor_base_INSS2")
                    t_Tot(x, 6, Mes) = t_Tot(x, 6, Mes) + xRow_TOTAL.Item("valor_base_FGTS")
                    t_Tot(x, 7, Mes) = t_Tot(x, 7, Mes) + xRow_TOTAL.Item("valor_fgts")
                    t_Tot(x, 8, Mes) = t_Tot(x, 8, Mes) + xRow_TOTAL.Item("valor_base_irrf")
                    t_Tot(x, 9, Mes) = t_Tot(x, 9, Mes) + xRow_TOTAL.Item("valor_salario")
                    t_Tot(x, 10, Mes) = t_Tot(x, 10, Mes) + xRow_TOTAL.Item("valor_salario_base")
                    t_Tot(x, 11, Mes) = t_Tot(x, 11, Mes) + xRow_TOTAL.Item("valor01")
                    t_Tot(x, 12, Mes) = t_Tot(x, 12, Mes) + xRow_TOTAL.Item("valor02")
                    t_Tot(x, 13, Mes) = t_Tot(x, 13, Mes) + xRow_TOTAL.Item("valor03")
                    t_Tot(x, 14, Mes) = t_Tot(x, 14, Mes) + xRow_TOTAL.Item("valor04")
                    t_Tot(x, 15, Mes) = t_Tot(x, 15, Mes) + xRow_TOTAL.Item("valor05")
                    t_Tot(x, 16, Mes) = t_Tot(x, 16, Mes) + xRow_TOTAL.Item("valor06")
                    t_Tot(x, 17, Mes) = t_Tot(x, 17, Mes) + xRow_TOTAL.Item("valor07")

                End If

            Next

            For T1 = 1 To 5

                If T1 = 1 Then WW_T_Tipo = "FOL:"
                If T1 = 2 Then WW_T_Tipo = "FER:"
                If T1 = 3 Then WW_T_Tipo = "RES:"
                If T1 = 4 Then WW_T_Tipo = "13a:"
                If T1 = 5 Then WW_T_Tipo = "13S:"

                For T2 = 1 To 10

                    If T2 = 1 Then WW_T_Texto = "Valor Liquido........"
                    If T2 = 2 Then WW_T_Texto = "Total dos Proventos.."
                    If T2 = 3 Then WW_T_Texto = "Total dos Descontos.."
                    If T2 = 4 Then WW_T_Texto = "Base INSS Funcionario"
                    If T2 = 5 Then WW_T_Texto = "Base INSS Empresa...."
                    If T2 = 6 Then WW_T_Texto = "Base do FGTS........."
                    If T2 = 7 Then WW_T_Texto = "Valor do FGTS........"
                    If T2 = 8 Then WW_T_Texto = "Base do IRRF........."
                    If T2 = 9 Then WW_T_Texto = "Valor do Salario....."
                    If T2 = 10 Then WW_T_Texto = "Valor Salario Base..."


                    ' OK marks whether any month of this type and measure has a positive total.
                    ' Months that are zero or negative print blank, and a row with no positive
                    ' month is not printed.
                    OK = 0
                    For T3 = 1 To 13
                        wws(T3) = ""
                        If t_Tot(T1, T2, T3) > 0 Then
                            OK = 1 : Call PONTUA(t_Tot(T1, T2, T3), 2) : wws(T3) = wwsNew(1)
                        End If
                    Next

                    If OK = 1 Then
                        Call Nova_Linha()
                        ' The type prefix is 4 characters and the label is padded to 22, so the
                        ' month columns start at position 27.
                        mLinhas(ELmLinhas) = WW_T_Tipo & Mid(RTrim(WW_T_Texto), 1, 21) & Space(22 - Len(Mid(RTrim(WW_T_Texto), 1, 21)))
                        For T4 = 1 To 6
                            ' Each month from 1 to 6 is right-aligned in a 13-character field.
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(wws(T4))) & wws(T4)
                        Next
                        ' Month 13 goes at the end of the first line in a 26-character field,
                        ' which puts it after one empty 13-character column.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(26 - Len(wws(13))) & wws(13)
                        Call Nova_Linha()
                        ' 26 spaces line months 7 to 12 up under months 1 to 6 on the line above.
                        mLinhas(ELmLinhas) = Space(26)
                        For T4 = 7 To 12
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(wws(T4))) & wws(T4)
                        Next

                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos

                    End If

                Next

            Next

        End If


        ' Pops this routine's name; the floor at zero keeps the stack index from going negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
