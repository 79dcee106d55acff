' Sums the valor and qtd columns of movement rows into the shared Total and Qtd_Qtd, giving each
' row the sign of its verba. Both routines first select a list of verbas (by indicator or by
' receita), then read the movement rows of each selected verba for the FolhaUSU period and skip
' codes of 9900 and up. The indicator routine also passes every row through a chain of checks held
' in the flag _Ok_. These checks cover registro, folha sequence and type, filial, cost centre,
' vinculo and wFiltro, and read the loaded arrays mRegCAD, mWW and the msel lists. Each routine
' pushes its name onto LocalPro at entry and pops it at exit.
Option Strict Off
Option Explicit On

Partial Module SR_Calculo

    ''' <summary>
    ''' Resets Total and Qtd_Qtd, so callers read the result from them after the call. A row counts
    ''' only if _Ok_ is still 1 after every check. Each later check runs only while _Ok_ is 1 and
    ''' first drops it to 0, so it can only narrow the set. Example: with FolhaUSU_Tipo "N", a row
    ''' of folhatipo "A" is dropped at the type check, and no later check can restore it.
    ''' </summary>
    Public Sub Calculo_ValorTotal_Verba_IndicadorT(ByVal zPosicao As String, ByVal zTamanho As String, ByVal wIndicador As String, ByVal wFiltro As String)
        Dim im1, im2, im4, im5 As Integer

        ' Pushes this routine's name on the LocalPro stack; the matching pop is at the end.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_ValorTotal_Verba_IndicadorT"

        ' mVerbas supplies the sign read at the summing step, so it is loaded on first use when
        ' its first entry is blank.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()

        Call Leitura_TabVerba_IndicadorT(zPosicao, zTamanho, wIndicador, "")

        Total = 0
        Qtd_Qtd = 0

        For im1 = 1 To ELselVerbas
            ' Verba 29 is left out of the total when zPosicao is 2.
            If mselVERBA(im1) = 29 And zPosicao = 2 Then GoTo Prox_Calculo_ValorTotal_Verba_IndicadorT

            ' When p1 is 3366, the read passes "200101" instead of FolhaUSU as its first period
            ' argument.
            If p1 <> 3366 Then
                Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, mselVERBA(im1), "", 0, "", -1, "acesso")
            Else
                Call Leitura_TABMOV(0, 0, 0, "200101", FolhaUSU, mselVERBA(im1), "", 0, "", -1, "acesso")
            End If

            If xTabMOV.Rows.Count > 0 Then

                For im2 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(im2)
                    Dim _Ok_ As Short = 1

                    ' Codes 9900 and above never enter the sum.
                    If xRow_MOV("verba") < 9900 Then


                        ' With a registro selection, the row passes only if its registro is in
                        ' mselREG; with no selection, _Ok_ stays at 1 here.
                        If ELselREG > 0 Then
                            _Ok_ = 0
                            For im4 = 1 To ELselREG
                                If mselREG(im4) = xRow_MOV("registro") Then

                                    If Opcao = "FGTS_SEFIP" Then
                                        ' Under FGTS_SEFIP, only codes 150 and 155 from the first
                                        ' three characters of lbl411b need the tomador check; any
                                        ' other code accepts the matching registro at once.
                                        w1 = Val(Mid(Frm400x.lbl411b.Text, 1, 3))
                                        If w1 = 150 Or w1 = 155 Then
                                        Else
                                            _Ok_ = 1
                                            Exit For
                                        End If

                                        ' Reads this employee's tabcad record, with the registro
                                        ' zero-padded to six by ZeroAntes into CampoZero. The row
                                        ' is kept only if its tomadorw_cnpj equals the numeric
                                        ' Tomador_InscricaoNumero of FGTS20.
                                        nTabCAD = 2
                                        Call ZeroAntes(mselREG(im4), 6)
                                        SQLTEXTO = "SELECT * FROM tabcad WHERE registro = " & CampoZero
                                        SQLTEXTO = SQLTEXTO & " ORDER BY registro ASC"
                                        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
                                        If xTabCAD2.Rows.Count > 0 Then
                                            xRow_CAD2 = xTabCAD2.Rows(0)
                                        Else
                                            ERRO = "E"
                                        End If

                                        If ERRO <> "E" Then
                                            If Val(FGTS20.Tomador_InscricaoNumero) = xRow_CAD2("tomadorw_cnpj") Then
                                                _Ok_ = 1
                                            End If
                                            Exit For
                                        End If
                                        nTabCAD = 0


                                    Else

                                        _Ok_ = 1
                                        Exit For

                                    End If


                                End If
                            Next
                        End If

                        ' Rows from another folha sequence are dropped, even if the registro
                        ' matched above.
                        If FolhaUSU_SEQ <> xRow_MOV("folhaseq") Then _Ok_ = 0

                        ' Normal type "N" excludes rows of folhatipo "A" and "1", while types "A"
                        ' and "1" keep only rows of exactly the same type; any other FolhaUSU_Tipo
                        ' leaves this check open.
                        If FolhaUSU_Tipo = "N" Then
                            If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then _Ok_ = 0
                        End If

                        If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                            If xRow_MOV("folhatipo") <> FolhaUSU_Tipo Then _Ok_ = 0
                        End If

                        ' The filial check runs when mPara1(1) is "S" and there is a filial
                        ' selection or the option is FGTS_SEFIP. mRegCAD entries carry the
                        ' registro in characters 1-6. Under FGTS_SEFIP, characters 7-12 are
                        ' compared with the cnpj of xRow_Filial; otherwise characters 222-227 are
                        ' compared with the first six characters of each mselFILIAL entry.
                        If _Ok_ = 1 And mPara1(1) = "S" And (ELselFilial > 0 Or Opcao = "FGTS_SEFIP") Then

                            _Ok_ = 0
                            For im4 = 1 To ELCAD
                                If Val(Mid(mRegCAD(im4), 1, 6)) = xRow_MOV("registro") Then
                                    If Opcao = "FGTS_SEFIP" Then
                                        For im5 = 1 To ELFilial
                                            If RTrim(Mid(mRegCAD(im4), 7, 6)) = xRow_Filial("cnpj") Then
                                                _Ok_ = 1
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        ' Loads the filial table when it is still empty, before
                                        ' comparing against the selection.
                                        If ELFilial = 0 Then Call Preenche_Matriz_Filial("")
                                        For im5 = 1 To ELselFilial
                                            If RTrim(Mid(mRegCAD(im4), 222, 6)) = RTrim(Mid(mselFILIAL(im5), 1, 6)) Then
                                                _Ok_ = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If _Ok_ = 1 Then Exit For
                                End If
                            Next
                        End If

                        If _Ok_ = 1 And ELselCC > 0 And ELCAD > 0 Then
                            _Ok_ = 0
                            For im4 = 1 To ELCAD
                                If Val(Mid(mRegCAD(im4), 1, 6)) = xRow_MOV("registro") Then
                                    If Opcao = "FGTS_SEFIP" Then
                                        _Ok_ = 1
                                        Exit For
                                    Else
                                        If Opcao = "RELATO_RESUMO" Then
                                            If wCCw = "TODOS" Then
                                                _Ok_ = 1
                                            Else
                                                If RTrim(Mid(mRegCAD(im4), 201, 16)) = RTrim(wCCw) Then
                                                    _Ok_ = 1
                                                    Exit For
                                                End If
                                            End If
                                        Else
                                            If mPara1(2) = "S" Then
                                                If RTrim(Mid(mRegCAD(im4), 201, 16)) = RTrim(wCCw) Then
                                                    _Ok_ = 1
                                                    Exit For
                                                End If
                                            Else
                                                If RTrim(Mid(mRegCAD(im4), 201, 16)) = RTrim(wCCw) Then
                                                    _Ok_ = 1
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' The vinculo check matches the numeric value of mRegCAD characters
                        ' 176-178 against each mselVINC entry, so "05" and "5" match. Under
                        ' FGTS_SEFIP, nothing here sets _Ok_ back to 1.
                        If _Ok_ = 1 And ELselVINC > 0 Then
                            _Ok_ = 0
                            For im4 = 1 To ELCAD
                                If Val(Mid(mRegCAD(im4), 1, 6)) = xRow_MOV("registro") Then
                                    If Opcao = "FGTS_SEFIP" Then
                                    Else
                                        For im5 = 1 To ELselVINC
                                            If Val(RTrim(Mid(mRegCAD(im4), 176, 3))) = Val(mselVINC(im5)) Then
                                                _Ok_ = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If

                        ' wFiltro applies only when there is no registro selection, and a first
                        ' character of "0" disables it. With "1", characters 3-16 of wFiltro must
                        ' equal characters 7-20 of the employee's mWW entry, a test skipped for
                        ' RELATO_RESUMO. Any other first character instead compares mRegCAD
                        ' characters 181-194 with the first 14 characters of lbl414b.
                        If _Ok_ = 1 And Mid(wFiltro, 1, 1) <> "0" And ELselREG = 0 Then
                            If Mid(wFiltro, 1, 1) = "1" Then
                                If Opcao = "RELATO_RESUMO" Then
                                Else
                                    _Ok_ = 0
                                    For im4 = 1 To ELww
                                        If Val(Mid(mWW(im4), 1, 6)) = xRow_MOV("registro") Then
                                            If RTrim(Mid(mWW(im4), 7, 14)) = RTrim(Mid(wFiltro, 3, 14)) Then
                                                _Ok_ = 1
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            Else
                                _Ok_ = 0
                                For im4 = 1 To ELCAD
                                    If Val(Mid(mRegCAD(im4), 1, 6)) = xRow_MOV("registro") Then
                                        If RTrim(Mid(mRegCAD(im4), 181, 14)) = RTrim(Mid(Frm400x.lbl414b.Text, 1, 14)) Then
                                            _Ok_ = 1
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                            ' A second character of "1" adds a test of mWW characters 201-214
                            ' against the same wFiltro key, and its outcome replaces the one set
                            ' just above.
                            If Mid(wFiltro, 2, 1) = "1" Then
                                _Ok_ = 0
                                For im4 = 1 To ELww
                                    If Val(Mid(mWW(im4), 1, 6)) = xRow_MOV("registro") Then
                                        If RTrim(Mid(mWW(im4), 201, 14)) = RTrim(Mid(wFiltro, 3, 14)) Then
                                            _Ok_ = 1
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' A folha type selection keeps only rows whose folhatipo equals the first
                        ' character of some mselFolhaTipo entry.
                        If _Ok_ = 1 And ELselFolhaTipo > 0 Then
                            _Ok_ = 0
                            For im4 = 1 To ELselFolhaTipo
                                If Mid(mselFolhaTipo(im4), 1, 1) = xRow_MOV("folhatipo") Then
                                    _Ok_ = 1
                                    Exit For
                                End If
                            Next
                        End If

                        ' The sign comes from character 66 of the verba's mVerbas entry: "+" adds
                        ' valor and qtd, "-" subtracts them, and anything else leaves the totals
                        ' untouched. Example: a row of 100 under a "+" verba and a row of 30 under
                        ' a "-" verba give a Total of 70.
                        If _Ok_ = 1 Then
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                Total = Total + xRow_MOV("valor")
                                Qtd_Qtd = Qtd_Qtd + xRow_MOV("qtd")
                            ElseIf Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                Total = Total - xRow_MOV("valor")
                                Qtd_Qtd = Qtd_Qtd - xRow_MOV("qtd")
                            End If
                        End If

                    End If
                Next

            End If
Prox_Calculo_ValorTotal_Verba_IndicadorT:
        Next

        ' Pops the LocalPro stack, clamped at zero so an unbalanced pop cannot make the index
        ' negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Performs the same summation for the verbas selected by receita, but without the per-row
    ''' checks. The folha type is passed to the movement read instead, and the sign comes from each
    ''' verba's sinal column rather than from mVerbas.
    ''' </summary>
    Public Sub Calculo_ValorTotal_Verba_Receita(ByVal wReceita As String)
        Dim im1, im2 As Integer

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_ValorTotal_Verba_Receita"

        Call Leitura_TabVerba_Receita(wReceita, "")

        Total = 0
        Qtd_Qtd = 0

        For im1 = 1 To ELselVerbas
            Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, mselVERBA(im1), FolhaUSU_Tipo, 0, "", -1, "acesso")
            If xTabMOV.Rows.Count > 0 Then

                For im2 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(im2)
                    If xRow_MOV("verba") < 9900 Then
                        ' Looks up the row's verba and reads its first row. The sign rules match
                        ' the indicator routine, so a verba with neither "+" nor "-" adds nothing.
                        Call Leitura_TABVERBA_1VERBA(xRow_MOV("verba"))
                        xRow_Verba = xTabVerba.Rows(0)
                        If xRow_Verba("sinal") = "+" Then
                            Total = Total + xRow_MOV("valor")
                            Qtd_Qtd = Qtd_Qtd + xRow_MOV("qtd")
                        ElseIf xRow_Verba("sinal") = "-" Then
                            Total = Total - xRow_MOV("valor")
                            Qtd_Qtd = Qtd_Qtd - xRow_MOV("qtd")
                        End If
                    End If
                Next

            End If
        Next

        ' Pops the LocalPro stack with the same zero clamp.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
