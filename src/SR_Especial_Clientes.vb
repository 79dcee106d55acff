''' <summary>
''' Computes client-specific VR and card amounts for the payroll month in FolhaUSU, reading the
''' current employee from xRow_CAD and writing results into the shared ww1 and wwsNew arrays and
''' into w1, w2, z, k and Mes. The VR routines choose a daily rate and, for some roles, unions or
''' cost centers, a fixed monthly amount in ww1(77), with z = 1 marking that a fixed amount applies.
''' In the Cliente_000768 and Cliente_000801 VR routines, when Opcao is "VR" they set Acesso_TabCAD
''' and call FolhaAtual_Menos_Mais(0, -1). They then call Verifica_AFASTAMENTO, Verifica_FALTAS and
''' Verifica_SUSPENSOES over days 01 to 30 and reduce or zero the amount using the day counts those
''' calls leave in QtdDiasAfastaTotal, QtdDiasFaltas and QtdDiasSuspensao. The final amount is left
''' in ww1(0), and wwsNew(199) names the kinds of days lost. FolhaUSU, xRow_CAD and
''' QtdDiasUteisTrabMes are read as inputs, so they must be set before any of these routines runs.
''' </summary>
Module SR_Especial_Clientes

    Public Sub Calculo_000322_Selbedex_13a_2020()

    End Sub

    Public Sub Calculo_000369_GARDETRA_Verba341()

    End Sub

    ''' <summary>
    ''' Sets the daily rate ww1(0) to 842 in every month, since the 202201 check assigns the same
    ''' value, and ww1(77) to that rate times the working days. For example, 22 days give 842 * 22 =
    ''' 18524. It runs no day checks, so no reduction applies.
    ''' </summary>
    Public Sub Cliente_001688_Valor_VR()

        ww1(1) = 0
        ww1(0) = 842
        '-------------
        If FolhaUSU >= 202201 Then
            ww1(0) = 842
        End If
        '-------------
        w1 = xRow_CAD("funcaow")
        w2 = xRow_CAD("registro")
        z = 0

        ww1(77) = ww1(0) * QtdDiasUteisTrabMes

    End Sub

    ''' <summary>
    ''' Chooses a daily rate in ww1(1) from the role and union pair, plus a fixed 12650 in ww1(77)
    ''' with z = 1 for union 2, and then adjusts the result for lost days when Opcao is "VR".
    ''' </summary>
    Public Sub Cliente_000768_Valor_VR()

        '-------------
        ww1(1) = 0
        ' Every output starts at 0. Months before 202301 and role and union pairs not listed
        ' therefore skip the final block and end with ww1(0) = 0.
        ww1(0) = 0
        z = 0
        ww1(77) = 0
        ww1(100) = 0

        '-----------
        If FolhaUSU >= 202301 Then
            ww1(1) = 0
            ' Pairs not listed leave ww1(1) at 0. Union 2 still gets the fixed amount from the
            ' check below, and its daily part is then 0.
            If xRow_CAD("funcaow") = 7 And xRow_CAD("sindicatow") = 2 Then
                ww1(1) = 891
            End If
            If xRow_CAD("funcaow") = 10 And xRow_CAD("sindicatow") = 2 Then
                ww1(1) = 891
            End If

            If xRow_CAD("funcaow") = 5 And xRow_CAD("sindicatow") = 5 Then
                ww1(1) = 811
            End If
            If xRow_CAD("funcaow") = 8 And xRow_CAD("sindicatow") = 6 Then
                ww1(1) = 3300
            End If
            If xRow_CAD("funcaow") = 9 And xRow_CAD("sindicatow") = 8 Then
                ww1(1) = 1699
            End If

            If xRow_CAD("sindicatow") = 2 Then
                ww1(77) = 12650
                z = 1
            End If

        End If

        '-----------
        If FolhaUSU >= 202303 Then
            ' From 202303 this block runs after the 202301 block and clears ww1(1) first, so its
            ' table wins. Only roles 7 and 10 in union 2 change, going from 891 to 1100.
            ww1(1) = 0
            If xRow_CAD("funcaow") = 7 And xRow_CAD("sindicatow") = 2 Then
                ww1(1) = 1100
            End If
            If xRow_CAD("funcaow") = 10 And xRow_CAD("sindicatow") = 2 Then
                ww1(1) = 1100
            End If

            If xRow_CAD("funcaow") = 5 And xRow_CAD("sindicatow") = 5 Then
                ww1(1) = 811
            End If
            If xRow_CAD("funcaow") = 8 And xRow_CAD("sindicatow") = 6 Then
                ww1(1) = 3300
            End If
            If xRow_CAD("funcaow") = 9 And xRow_CAD("sindicatow") = 8 Then
                ww1(1) = 1699
            End If

            If xRow_CAD("sindicatow") = 2 Then
                ww1(77) = 12650
                z = 1
            End If

        End If

        '-----------
        If ww1(1) > 0 Or ww1(77) > 0 Then
            Dim s As Integer
            ' s captures the chosen daily rate before any call, and the daily part is computed
            ' from s instead of ww1(1).
            s = ww1(1)

            '-------------
            If z = 1 Then
                ' z = 1 only for union 2, so the result combines the fixed amount with a daily
                ' part kept in ww1(100). When Opcao is not "VR", only Acesso_TabCAD is set and
                ' ww1(0) stays 0.
                Acesso_TabCAD = xRow_CAD("registro")
                If Opcao = "VR" Then
                    ' ww1(1) is not restored after this call, which is why the daily part below
                    ' uses s.
                    Call FolhaAtual_Menos_Mais(0, -1)
                    ww1(12) = ww1(1)

                    ' The period runs from day 01 to day 30 of the month prefix held in wwsNew(1).
                    wwsNew(81) = wwsNew(1) & "01"
                    wwsNew(82) = wwsNew(1) & "30"
                    ' Opcao is blanked while the Verifica_ routines run and set back to "VR" at
                    ' the end, so the next employee also takes this branch.
                    Opcao = ""

                    ww1(100) = Int(s * QtdDiasUteisTrabMes)
                    Call Verifica_AFASTAMENTO(wwsNew(81), wwsNew(82), "II")
                    Call Verifica_FALTAS(wwsNew(81), wwsNew(82), "II")
                    Call Verifica_SUSPENSOES(wwsNew(81), wwsNew(82), "II")
                    wwsNew(199) = ""
                    ' A 30-day leave counts as 31 in months of 31 days. Characters 5-6 of
                    ' FolhaUSU_DataI are read as the month, so a value starting "202303" gives 3.
                    ' Either total already reaches the 30-day limit below.
                    If QtdDiasAfastaTotal = 30 Then
                        Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                        If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                            QtdDiasAfastaTotal = 31
                        End If
                    End If

                    If QtdDiasAfastaTotal > 0 Or QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Then
                        k = QtdDiasFaltas + QtdDiasSuspensao + QtdDiasAfastaTotal

                        ' Lost days add leave, absences and suspensions. Thirty or more zero the
                        ' fixed amount and the daily part, and wwsNew(199) then stays empty.
                        If k < 30 Then

                            ' Scales the daily part by worked / (worked + lost) days. With 22
                            ' working days, 3 lost and a rate of 891: Int(891 * 22) = 19602, then
                            ' Int(19602 * 22 / 25) = 17249.
                            ww1(100) = Int(ww1(100) * (QtdDiasUteisTrabMes / (QtdDiasUteisTrabMes + k)))

                            If QtdDiasAfastaTotal > 0 Then
                                ' wwsNew(199) lists the kinds of days lost. It is filled only when
                                ' the amount was reduced.
                                wwsNew(199) = wwsNew(199) & "Afasta"
                            End If
                            If QtdDiasFaltas > 0 Then
                                wwsNew(199) = wwsNew(199) & " Faltas"
                            End If
                            If QtdDiasSuspensao > 0 Then
                                wwsNew(199) = wwsNew(199) & " Suspensao"
                            End If
                        Else
                            ww1(77) = 0
                            ww1(100) = 0
                        End If
                    End If

                    ' The result is the fixed amount plus the reduced daily part. For role 7 in
                    ' union 2 from 202303, with 22 days and no losses: 12650 + 1100 * 22 = 36850.
                    ww1(0) = ww1(77) + ww1(100)
                    Opcao = "VR"
                End If

            ElseIf z = 0 Then
                ' z = 0 only when the union is not 2, so ww1(77) is still 0 and the result equals
                ' the reduced daily part alone.
                Acesso_TabCAD = xRow_CAD("registro")

                If Opcao = "VR" Then
                    ' ww1(1) is saved before FolhaAtual_Menos_Mais and restored after it. The
                    ' value left by that call goes to ww1(12), and the daily rate survives.
                    ww1(111) = ww1(1)
                    Call FolhaAtual_Menos_Mais(0, -1)
                    ww1(12) = ww1(1)
                    ww1(1) = ww1(111)


                    wwsNew(81) = wwsNew(1) & "01"
                    wwsNew(82) = wwsNew(1) & "30"
                    Opcao = ""
                    ' Unlike the z = 1 branch, Opcao is already "VR" again when
                    ' Verifica_SUSPENSOES runs.
                    Call Verifica_AFASTAMENTO(wwsNew(81), wwsNew(82), "II")
                    Call Verifica_FALTAS(wwsNew(81), wwsNew(82), "II")
                    '---------
                    Opcao = "VR"
                    Call Verifica_SUSPENSOES(wwsNew(81), wwsNew(82), "II")
                    wwsNew(199) = ""
                    ' ww1(1) now holds the monthly daily-rate amount, no longer the daily rate.
                    ww1(1) = Int(s * QtdDiasUteisTrabMes)

                    If QtdDiasAfastaTotal = 30 Then
                        Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                        If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                            QtdDiasAfastaTotal = 31
                        End If
                    End If

                    If QtdDiasAfastaTotal > 0 Or QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Then
                        k = QtdDiasFaltas + QtdDiasSuspensao + QtdDiasAfastaTotal

                        If k < 30 Then

                            ' Example: 21 working days, a rate of 811 and 1 absence give Int(811 *
                            ' 21) = 17031, then Int(17031 * 21 / 22) = 16256.
                            ww1(1) = Int(ww1(1) * (QtdDiasUteisTrabMes / (QtdDiasUteisTrabMes + k)))

                            If QtdDiasAfastaTotal > 0 Then
                                wwsNew(199) = wwsNew(199) & "Afasta"
                            End If
                            If QtdDiasFaltas > 0 Then
                                wwsNew(199) = wwsNew(199) & " Faltas"
                            End If
                            If QtdDiasSuspensao > 0 Then
                                wwsNew(199) = wwsNew(199) & " Suspensao"
                            End If
                        Else
                            ww1(77) = 0
                            ww1(1) = 0
                        End If
                    End If

                    ww1(0) = ww1(1) + ww1(77)
                    Opcao = "VR"

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Touches neither ww1 nor the day checks. It reads only the client number, the month, the cost
    ''' center prefix and the horario code.
    ''' </summary>
    Public Sub Cliente_000801_Valor_Comprocard()
        '*********************************************************
        ' Somente para cliente 801
        '*********************************************************
        w1 = 0

        ' The Comprocard amount is returned in w1. It stays 0 for other clients and for months
        ' before 202307.
        If F10CliN <> 801 Then Exit Sub
        If FolhaUSU < 202307 Then Exit Sub

        ' This compares strings, so it works as a numeric range only while codes keep four
        ' zero-padded digits. For example, "0100" falls inside.
        If Mid(xRow_CAD("centrocusto"), 1, 4) >= "0094" And Mid(xRow_CAD("centrocusto"), 1, 4) <= "0102" Then
            ' Horarios not listed here leave w1 at 0.
            Select Case CShort(xRow_CAD("horariow"))
                ' CShort raises an exception when horariow is not a number within the Short range.
                ' In that case w1 keeps the 0 set above.
                Case 2, 13
                    w1 = 1905
                Case 5, 6, 22, 23
                    w1 = 2267
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Picks a daily rate in ww1(0) by month, then lets role and cost-center rules override it or
    ''' set a fixed monthly amount in ww1(77), marking that with ww1(1) = 1 and z = 1. With Opcao
    ''' "VT_PEDIDO_RECIFE" it only counts lost days. With "VR" it returns the adjusted ww1(77) in
    ''' ww1(0).
    ''' </summary>
    Public Sub Cliente_000801_Valor_VR()
        '------------
        ww1(1) = 0
        ' The rate rises by month: 735 before 202001, 765 through 202112, 842 during 2022, 891
        ' from 202301 and 1100 from 202402. Each later check overwrites the earlier one.
        ww1(0) = 735
        '--------------
        If FolhaUSU >= 202001 And FolhaUSU < 202201 Then
            ww1(0) = 765
        End If

        '-------------
        If FolhaUSU >= 202201 Then
            ww1(0) = 842
        End If

        '-------------
        If FolhaUSU >= 202301 Then
            ww1(0) = 891
        End If

        '-------------
        If FolhaUSU >= 202402 Then
            ww1(0) = 1100
        End If

        '-----------
        w1 = xRow_CAD("funcaow")
        w2 = xRow_CAD("registro")
        z = 0

        ' Later checks override earlier ones: role 124, cost center 0091.0000, roles 23, 46 and
        ' 115, then cost center 0072 from 202403.
        If w1 = 124 Then
            ww1(0) = 1755
        End If

        '********************************************* Aprendiz
        If FolhaUSU >= 202309 Then
            ' Exactly one month band runs, and each band differs only in the rate: 1515, 1669,
            ' 1877 or 1950. The match needs the trimmed code to equal "0091.0000" exactly.
            If Trim(xRow_CAD("centrocustow")) = "0091.0000" Then
                ww1(0) = 1950
                ww1(1) = 1
                z = 1
            End If
        ElseIf FolhaUSU >= 202208 Then
            If Trim(xRow_CAD("centrocustow")) = "0091.0000" Then
                ww1(0) = 1877
                ww1(1) = 1
                z = 1
            End If
        ElseIf FolhaUSU >= 202112 Then
            If Trim(xRow_CAD("centrocustow")) = "0091.0000" Then
                ww1(0) = 1669
                ww1(1) = 1
                z = 1
            End If
        Else
            If Trim(xRow_CAD("centrocustow")) = "0091.0000" Then
                ww1(0) = 1515
                ww1(1) = 1
                z = 1
            End If
        End If

        ' This is computed from the daily rate before the fixed amounts below. Those amounts
        ' replace it when they apply.
        ww1(77) = ww1(0) * QtdDiasUteisTrabMes
        '********************************************* (SOMENTE APRENDIZ)
        If w1 = 23 Then

            ' Role 23 gets 25625 in every month, because no later band redefines it.
            ww1(77) = 25625
            ww1(1) = 1
            z = 1
        End If

        '********************************************* 03/2023
        If w1 = 46 Then

            ' The month bands below replace this 10000 for every month from 202001 on, so it
            ' stands only before 202001. The same holds for role 115.
            ww1(77) = 10000
            ww1(1) = 1
            z = 1

        End If

        '********************************************* Aprendiz
        If w1 = 115 Then

            ww1(77) = 10000
            ww1(1) = 1
            z = 1

        End If

        '*********************************************
        If FolhaUSU >= 202001 And FolhaUSU < 202201 Then
            If w1 = 46 Then

                ww1(77) = 10393
                ww1(1) = 1
                z = 1

            End If

            '********************************************* Aprendiz
            If w1 = 115 Then

                ww1(77) = 10393
                ww1(1) = 1
                z = 1

            End If
        End If
        '********************************************* 02/2022
        If FolhaUSU >= 202201 And FolhaUSU < 202301 Then
            If w1 = 46 Then

                ww1(77) = 11439
                ww1(1) = 1
                z = 1

            End If

            '********************************************* Aprendiz
            If w1 = 115 Then

                ww1(77) = 11439
                ww1(1) = 1
                z = 1

            End If
        End If


        '********************************************* 02/2023
        If FolhaUSU >= 202301 Then
            If w1 = 46 Then

                ww1(77) = 12650
                ww1(1) = 1
                z = 1

            End If

            '********************************************* Aprendiz
            If w1 = 115 Then

                ww1(77) = 12650
                ww1(1) = 1
                z = 1

            End If
        End If

        '****************Aprendizes
        If FolhaUSU >= 202403 Then
            ' This check runs last, so from 202403 cost center 0072 gives 48000 whatever the role.
            ' Its rate of 2400 also becomes s.
            If Trim(Mid(xRow_CAD("centrocustow"), 1, 4)) = "0072" Then

                ww1(0) = 2400
                ww1(77) = 48000
                ww1(1) = 1
                z = 1

            End If
        End If


        '----------------
        Dim s As Integer
        ' s is taken after all overrides, so it holds the final daily rate.
        s = ww1(0)
        '-----------

        '------------------------------------------------------------------------------------------------------
        If Opcao = "VT_PEDIDO_RECIFE" And F10CliN = 801 Then
            ' This branch ignores the amounts and returns in ww1(0) the count of lost days, with
            ' no 30-to-31 adjustment. For example, 2 absences and 1 suspension give 3. It uses
            ' wwsNew(11) and wwsNew(12) for the period instead of 81 and 82.
            Acesso_TabCAD = xRow_CAD("registro")
            Call FolhaAtual_Menos_Mais(0, -1)
            ww1(12) = ww1(1)
            wwsNew(11) = wwsNew(1) & "01"
            wwsNew(12) = wwsNew(1) & "30"
            Opcao = ""
            Call Verifica_AFASTAMENTO(wwsNew(11), wwsNew(12), "II")
            Call Verifica_FALTAS(wwsNew(11), wwsNew(12), "II")
            Call Verifica_SUSPENSOES(wwsNew(11), wwsNew(12), "II")
            wwsNew(199) = ""
            ' k is cleared so that a month with no losses returns 0 rather than a count left over
            ' from an earlier employee.
            k = 0
            If QtdDiasAfastaTotal > 0 Or QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Then
                k = QtdDiasFaltas + QtdDiasSuspensao + QtdDiasAfastaTotal
            End If
            ww1(0) = k

            '---------------------------------------------------------------------------------------------------
        Else

            '--------------
            If z = 1 Then
                ' With z = 1 only the fixed amount counts, and ww1(0) is replaced by the reduced
                ' ww1(77). For example, role 46 from 202301 with no losses ends with 12650.
                Acesso_TabCAD = xRow_CAD("registro")
                If Opcao = "VR" And F10CliN = 801 Then
                    Call FolhaAtual_Menos_Mais(0, -1)
                    ww1(12) = ww1(1)

                    wwsNew(81) = wwsNew(1) & "01"
                    wwsNew(82) = wwsNew(1) & "30"
                    Opcao = ""
                    Call Verifica_AFASTAMENTO(wwsNew(81), wwsNew(82), "II")
                    Call Verifica_FALTAS(wwsNew(81), wwsNew(82), "II")
                    Call Verifica_SUSPENSOES(wwsNew(81), wwsNew(82), "II")
                    wwsNew(199) = ""

                    If QtdDiasAfastaTotal = 30 Then
                        Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                        If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                            QtdDiasAfastaTotal = 31
                        End If
                    End If

                    If QtdDiasAfastaTotal > 0 Or QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Then
                        k = QtdDiasFaltas + QtdDiasSuspensao + QtdDiasAfastaTotal

                        If k < 30 Then

                            ' The fixed amount is reduced in proportion. With 20 working days and
                            ' 2 lost: Int(12650 * 20 / 22) = 11500.
                            ww1(77) = Int(ww1(77) * (QtdDiasUteisTrabMes / (QtdDiasUteisTrabMes + k)))

                            If QtdDiasAfastaTotal > 0 Then
                                wwsNew(199) = wwsNew(199) & "Afasta"
                            End If
                            If QtdDiasFaltas > 0 Then
                                wwsNew(199) = wwsNew(199) & " Faltas"
                            End If
                            If QtdDiasSuspensao > 0 Then
                                wwsNew(199) = wwsNew(199) & " Suspensao"
                            End If
                        Else
                            ww1(77) = 0
                        End If
                    End If

                    ww1(0) = ww1(77)
                    Opcao = "VR"
                End If

            ElseIf z = 0 Then
                ' With z = 0, ww1(77) holds s * QtdDiasUteisTrabMes from the step above. For
                ' example, a rate of 1100 over 22 days gives 24200, which stays unless 30 or more
                ' days are lost.
                Acesso_TabCAD = xRow_CAD("registro")

                If Opcao = "VR" And F10CliN = 801 Then
                    ' ww1(1) is saved and restored around FolhaAtual_Menos_Mais, and the value
                    ' that call leaves in ww1(1) goes to ww1(12).
                    ww1(111) = ww1(1)
                    Call FolhaAtual_Menos_Mais(0, -1)
                    ww1(12) = ww1(1)
                    ww1(1) = ww1(111)

                    wwsNew(81) = wwsNew(1) & "01"
                    wwsNew(82) = wwsNew(1) & "30"
                    Opcao = ""
                    Call Verifica_AFASTAMENTO(wwsNew(81), wwsNew(82), "II")
                    Call Verifica_FALTAS(wwsNew(81), wwsNew(82), "II")
                    '---------
                    Opcao = "VR"
                    Call Verifica_SUSPENSOES(wwsNew(81), wwsNew(82), "II")
                    wwsNew(199) = ""

                    If QtdDiasAfastaTotal = 30 Then
                        Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                        If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                            QtdDiasAfastaTotal = 31
                        End If
                    End If

                    If QtdDiasAfastaTotal > 0 Or QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Then
                        k = QtdDiasFaltas + QtdDiasSuspensao + QtdDiasAfastaTotal

                        ' Here losses below 30 days restore the full s * QtdDiasUteisTrabMes
                        ' without reduction. With no losses, ww1(77) keeps the value set earlier.
                        If k < 30 Then

                            ww1(77) = Int(s * QtdDiasUteisTrabMes)

                            If QtdDiasAfastaTotal > 0 Then
                                wwsNew(199) = wwsNew(199) & "Afasta"
                            End If
                            If QtdDiasFaltas > 0 Then
                                wwsNew(199) = wwsNew(199) & " Faltas"
                            End If
                            If QtdDiasSuspensao > 0 Then
                                wwsNew(199) = wwsNew(199) & " Suspensao"
                            End If
                        Else
                            ww1(77) = 0
                        End If
                    End If

                    ww1(0) = ww1(77)
                    Opcao = "VR"

                End If

            End If
        End If
    End Sub

End Module
