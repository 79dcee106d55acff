''' <summary>
''' Finds the position of a code in global in-memory tables such as neighbourhoods, cities,
''' branches, cost centres, unions and service takers. Each routine puts the position of the first
''' match in its own ELsel variable, or 0 when nothing matches, and the caller reads that variable
''' afterwards. Most routines fill their table first when its count is zero. Every routine pushes a
''' label onto the LocalPro trace stack through ELLocal on entry and pops it on exit, so nested
''' calls stack their labels.
''' </summary>
Module SR_LocalizaMatriz

    Public Sub Localiza_Bairro()

        ' The depth goes up before the write, so the first entry lands at index 1 and nested calls
        ' do not overwrite their callers' labels.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "LEITURA = Localiza_BAIRRO"

        ' Resetting first means a failed search leaves 0, not the result of an earlier search.
        ELselBairro = 0

        ' A zero count means the table has not been loaded yet. The loop below reads the count
        ' only after this fill call.
        If ELBairros = 0 Then
            SR_Preenche.Preenche_Matriz_Bairros()
        End If

        For h As Short = 1 To ELBairros
            ' The key is the first six characters read with Val. For example, an entry starting
            ' "000123" gives 123 and matches Acesso_Bairro1 = 123.
            If Acesso_Bairro1 = Val(Mid(mBairros(h), 1, 6)) Then
                ELselBairro = h
                Exit For
            End If
        Next

        ' Pops the trace label. The clamp stops the depth going negative if pushes and pops ever
        ' fall out of step.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_CIDADE()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "LEITURA = Localiza_CIDADE"

        ELselCidade = 0

        If ELCidades = 0 Then
            SR_Preenche.Preenche_Matriz_Cidades()
        End If

        For h As Short = 1 To ELCidades
            If Acesso_Cidade1 = Val(Mid(mCidades(h), 1, 6)) Then
                ELselCidade = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_FILIAL()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "LEITURA = Localiza_FILIAL"

        ELselFilial = 0

        If ELFilial = 0 Then
            Call SR_Preenche.Preenche_Matriz_Filial("")
        End If

        For h As Short = 1 To ELFilial
            If Acesso_TabFilial = Val(Mid(mFilial(h), 1, 6)) Then
                ELselFilial = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_Funcao(ByVal wFuncao As Integer)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LocalizaMatriz = Localiza_Funcao"

        ELselFuncao = 0

        ' This routine does not fill its table. If ELFuncao is 0, the loop does not run and
        ' ELselFuncao stays 0.
        For h As Short = 1 To ELFuncao
            If wFuncao = Val(Mid(mFUNCAO(h), 1, 6)) Then
                ELselFuncao = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_CC(ByVal wCC As String)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LocalizaMatriz = Localiza_CC"

        ELselCC = 0

        If ELcc = 0 Then
            SR_Preenche.Preenche_Matriz_CC("", "codigo")
        End If

        For h As Short = 1 To ELcc
            ' Matches on the first 16 characters as text, with trailing spaces trimmed on both
            ' sides. So "A1" matches an entry padded to "A1" plus 14 spaces, but leading spaces
            ' still count.
            If RTrim(wCC) = RTrim(Mid(mCC(h), 1, 16)) Then
                ELselCC = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_LocalTrabalho(ByVal wLT As Integer)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LocalizaMatriz = Localiza_LocalTrabalho"

        ELselLT = 0

        If ELLT = 0 Then
            SR_Preenche.Preenche_Matriz_LT()
        End If

        For h As Short = 1 To ELLT
            If wLT = Val(Mid(mLT(h), 1, 6)) Then
                ELselLT = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_Sindicato(ByVal wSind As Integer)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LocalizaMatriz = Localiza_Sindicato"

        If ELSind = 0 Then
            Acesso_TabSIND = 0
            SR_Preenche.Preenche_Matriz_TabSind("TODOS")
        End If


        ELselSIND = 0

        For h As Short = 1 To ELSind
            If wSind = Val(Mid(mSindicatos(h), 1, 6)) Then
                ELselSIND = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub Localiza_Tomador(ByVal wTomador As String)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LocalizaMatriz = Localiza_Sindicato"

        If ELToma = 0 Then
            SR_Preenche.Preenche_Matriz_Tomador("ATIVOS")
        End If

        ELselTOMA = 0

        For h As Short = 1 To ELToma
            ' CDbl raises an InvalidCastException if wTomador is not numeric. The table key is the
            ' first 14 characters read with Val.
            If CDbl(wTomador) = Val(Mid(mTOMA(h), 1, 14)) Then
                ELselTOMA = h
                Exit For
            End If
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
