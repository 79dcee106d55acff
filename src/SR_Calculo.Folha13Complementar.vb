' Reduces each positive amount in MMOVV column 0 to what is left after subtracting the values
' already recorded for the same event number in the payroll period, so the complementary
' 13th-salary sheet pays only the difference. nTabMOV is saved in Declara.k, set to 2 while
' records are read, and restored at the end. When Memo is positive, each reduction is also written
' as a report line.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module SR_Calculo

    Sub Calculo_Folha13C()
        Dim Efe As Short
        Dim k As Short

        Declara.k = nTabMOV

        Efe = 0
        k = 0

        If Memo > 0 Then '[F2]
            MemoID = 13131
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = " & "Folha 13o. Salário Complementar:  Cálculo Apenas da Diferença"
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Verbas de Adiantamento NÃO serão consideradas"
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "INICIO DA REDUÇÃO"
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "VERBA     VALOR CALCULO    VALOR ANTERIOR   VALOR DA DIFERENÇA"
        End If

        ' Clears row 18, columns 1 to 9, before the reduction.
        For Efe = 1 To 9
            MMOVV(18, Efe) = 0
        Next Efe

        nTabMOV = 2

        For Efe = 1 To 2000

            If MMOVV(Efe, 0) > 0 Then

                ' The period bounds are the first six characters of the start and end dates, and
                ' Efe is passed as the event number.
                Leitura_TABMOV(0, 0, CLng(xRow_CAD("registro")), CLng(Val(Mid(FolhaUSU_DataI, 1, 6))), CLng(Val(Mid(FolhaUSU_DataF, 1, 6))), Efe, "1", 0, "", -1, "verba")

                If xTabMOV2.Rows.Count > 0 Then
                    For k = 0 To xTabMOV2.Rows.Count - 1
                        xRow_MOV2 = xTabMOV2.Rows(k)

                        ' Entries flagged "M" keep their value untouched.
                        If MMOVo(Efe, 0) <> "M" Then

                            If Memo > 0 Then
                            ZeroAntes(Efe, 4)

                            'VERBA:
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) & Space(5 - Len(CampoZero)) & CampoZero

                            'VALOR DO MESMO PERIODO DO ANO ANTERIOR
                            PONTUA(MMOVV(Efe, 0), 2)
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(18 - Len(wwsNew(1))) & wwsNew(1)

                            'VALOR DO ANO ANTERIOR
                            PONTUA(CLng(xRow_MOV2("valor")), 2)
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(18 - Len(wwsNew(1))) & wwsNew(1)

                            End If

                            'VALOR DA DIFERENÇA
                            MMOVV(Efe, 0) = CLng(MMOVV(Efe, 0) - xRow_MOV2("valor"))
                            If Memo > 0 Then
                            PONTUA(MMOVV(Efe, 0), 2)
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(18 - Len(wwsNew(1))) & wwsNew(1)
                            End If

                            ' The clamp runs after each record, so -50 becomes 0 and the next
                            ' record starts from zero.
                            If MMOVV(Efe, 0) < 0 Then
                                MMOVV(Efe, 0) = 0
                            End If
                        End If
                    Next k
                End If
            End If
        Next Efe

        nTabMOV = CShort(Declara.k)

    End Sub

End Module
