' Loads the tabverba table into fixed-column text records in mVerbas, indexed by item code, plus a
' complement list taken from Preenche_Matriz_TABTAB. It also adds one movement row's amount and
' quantity into the MMOVV/MMOVq/MMOVo arrays using that row's verba definition, and refills the
' ListPara list box from the parameter table. The routines share module-level state rather than
' parameters: current rows such as xRow_MOV and xRow_CAD, the CampoZero result that ZeroAntes
' leaves, the wwsNew scratch slots, and the ELLocal/LocalPro trace stack. Each routine pushes onto
' that stack on entry and pops it on exit.
Partial Module SR_Preenche

    Public Sub Preenche_Matriz_TabTabX_ANTIGA(ByVal wSituacao As String, ByVal wAcesso As String, ByVal wCodigo As String, ByVal wTextoMemo As String, ByVal wClassifica As String)
    End Sub

    Public Sub Preenche_Matriz_TabVERBA()

        '~~~<
        ELLocal = ELLocal + 1
        ' Records this routine's name on the LocalPro trace stack. The matching pop before Exit
        ' Sub keeps the stack balanced.
        LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TabVERBA"
        '~~~>

        Dim xLinha As String = ""
        Dim xCampo As String = ""

        SQLTEXTO = "SELECT * FROM tabverba"
        SQLTEXTO = SQLTEXTO & " ORDER BY codigo, nomec"
        Call ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")

        ' The counters are reset before the rebuild so that values from a previous load do not
        ' carry over.
        ELselVerbas = 0
        ELselVerbasAtivas = 0
        ELselVerbasComplemento = 0
        ELselVerbas_eSocial = 0

        ' Every slot starts as "*", so a code with no tabverba row keeps "*". Each filled slot is
        ' indexed directly by the row's codigo.
        For qvariavel = 1 To 9999
            mVerbas(qvariavel) = "*"
        Next

        If xTabVerba.Rows.Count > 0 Then

            For i = 0 To xTabVerba.Rows.Count - 1
                xRow_Verba = xTabVerba.Rows(i)


                'situação a plocar (2024 08 29)
                If xRow_Verba("codigo") = 132 Then
                    ' For code 132, each of the four incidence fields that is not "NAO" is forced
                    ' to "NAO". The change is written back to tabverba and also to the in-memory
                    ' row, so the record built below already carries "NAO". nTABVERBA is 2 only
                    ' while these updates run.
                    nTABVERBA = 2

                    If RTrim(xRow_Verba("ferias")) <> "NAO" Then
                        Call ZeroAntes(xRow_Verba("codigo"), 4)
                        MsgBox("Corrigindo automaticamente a Incidencia para FÉRIAS para NÃO", vbInformation + vbOKOnly, "Aviso 10383: Verba - " & CampoZero & "-" & xRow_Verba("nomer"))
                        SQLTEXTO = "UPDATE tabverba set ferias = 'NAO' WHERE codigo = " & Str(xRow_Verba("codigo"))
                        Call ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
                        xRow_Verba("ferias") = "NAO"
                    End If

                    If RTrim(xRow_Verba("rescisao")) <> "NAO" Then
                        Call ZeroAntes(xRow_Verba("codigo"), 4)
                        MsgBox("Corrigindo automaticamente a Incidencia para RESCISÃO para NÃO", vbInformation + vbOKOnly, "Aviso 10383: Verba - " & CampoZero & "-" & xRow_Verba("nomer"))
                        SQLTEXTO = "UPDATE tabverba set rescisao = 'NAO' WHERE codigo = " & Str(xRow_Verba("codigo"))
                        Call ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
                        xRow_Verba("rescisao") = "NAO"
                    End If

                    If RTrim(xRow_Verba("13sal")) <> "NAO" Then
                        Call ZeroAntes(xRow_Verba("codigo"), 4)
                        MsgBox("Corrigindo automaticamente a Incidencia para 13.SALÁRIO para NÃO", vbInformation + vbOKOnly, "Aviso 10383: Verba - " & CampoZero & "-" & xRow_Verba("nomer"))
                        SQLTEXTO = "UPDATE tabverba set 13sal = 'NAO' WHERE codigo = " & Str(xRow_Verba("codigo"))
                        Call ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
                        xRow_Verba("13sal") = "NAO"
                    End If

                    If RTrim(xRow_Verba("13sala")) <> "NAO" Then
                        Call ZeroAntes(xRow_Verba("codigo"), 4)
                        MsgBox("Corrigindo automaticamente a Incidencia para Adiantamento 13.SALÁRIO para NÃO", vbInformation + vbOKOnly, "Aviso 10383: Verba - " & CampoZero & "-" & xRow_Verba("nomer"))
                        SQLTEXTO = "UPDATE tabverba set 13sala = 'NAO' WHERE codigo = " & Str(xRow_Verba("codigo"))
                        Call ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
                        xRow_Verba("13sala") = "NAO"
                    End If

                    nTABVERBA = 0
                End If


                ' CampoZero now holds the four-character code that starts every record.
                Call ZeroAntes(xRow_Verba("codigo"), 4)

                ' Codes above 9900 get shorter name fields, each prefixed with "INFO=": 5+35 and
                ' 5+15 characters. The normal layout is 40 and 20, so in both cases the unit
                ' column starts at position 65.
                If xRow_Verba("codigo") > 9900 Then
                    xLinha = CampoZero & "INFO=" & RTrim(Mid(xRow_Verba("nomec"), 1, 35)) & Space(35 - Len(RTrim(Mid(xRow_Verba("nomec"), 1, 35))))
                    xLinha = xLinha & "INFO=" & RTrim(Mid(xRow_Verba("nomer"), 1, 15)) & Space(15 - Len(RTrim(Mid(xRow_Verba("nomer"), 1, 15))))
                Else
                    xLinha = CampoZero & RTrim(xRow_Verba("nomec")) & Space(40 - Len(RTrim(xRow_Verba("nomec"))))
                    xLinha = xLinha & RTrim(xRow_Verba("nomer")) & Space(20 - Len(RTrim(xRow_Verba("nomer"))))
                End If

                xLinha = xLinha & RTrim(xRow_Verba("unidade")) & RTrim(xRow_Verba("sinal"))

                ' Percentual is written as three digits only for unit "H". Other units get "000".
                If xRow_Verba("unidade") = "H" Then
                    Call ZeroAntes(xRow_Verba("percentual"), 3)
                    xLinha = xLinha & CampoZero
                Else
                    xLinha = xLinha & "000"
                End If

                xCampo = RTrim(xRow_Verba("incidencia"))
                If Len(RTrim(xCampo)) > 20 Then
                    xCampo = Mid(xCampo, 1, 20)
                End If
                ' Incidencia is cut to 20 characters and padded to exactly 20. The three flag
                ' fields below are only padded up to 3, so a longer value shifts every following
                ' field.
                xCampo = RTrim(xCampo) & Space(20 - Len(RTrim(xCampo)))
                xLinha = xLinha & " " & xCampo

                'Incidencia 13 Salário adiantamento
                xCampo = RTrim(xRow_Verba("13sala"))
                If Len(RTrim(xCampo)) < 3 Then
                    xCampo = RTrim(xCampo) & Space(3 - Len(RTrim(xCampo)))
                End If
                xLinha = xLinha & xCampo

                'Incidencia 13 Salário
                xCampo = RTrim(xRow_Verba("13sal"))
                If Len(RTrim(xCampo)) < 3 Then
                    xCampo = RTrim(xCampo) & Space(3 - Len(RTrim(xCampo)))
                End If
                xLinha = xLinha & xCampo

                'Incidencia RESCISÃO
                xCampo = RTrim(xRow_Verba("rescisao"))
                If Len(RTrim(xCampo)) < 3 Then
                    xCampo = RTrim(xCampo) & Space(3 - Len(RTrim(xCampo)))
                End If
                xLinha = xLinha & xCampo

                'Receita
                xLinha = xLinha & " "
                xCampo = RTrim(xRow_Verba("receita"))
                If Len(RTrim(xCampo)) < 10 Then
                    xCampo = RTrim(xCampo) & Space(10 - Len(RTrim(xCampo)))
                End If
                ' Each padding step trims trailing spaces and then pads to an absolute column.
                ' Receita starts at column 101, percentual at 151, situacao at 200, indicadort at
                ' 201, esocial_tab03 at 301, verbasbase at 401 and codigoantigo at 551. A step has
                ' no effect if the line is already past its target, and the next field is then
                ' appended where the text ends.
                If Len(RTrim(xLinha)) < 100 Then
                    xLinha = RTrim(xLinha) & Space(100 - Len(RTrim(xLinha)))
                End If
                xLinha = xLinha & xCampo

                'Incidencia FERIAS
                xCampo = RTrim(xRow_Verba("ferias"))
                If Len(RTrim(xCampo)) < 3 Then
                    xCampo = RTrim(xCampo) & Space(3 - Len(RTrim(xCampo)))
                End If
                xLinha = xLinha & xCampo

                If Len(RTrim(xLinha)) < 150 Then
                    xLinha = RTrim(xLinha) & Space(150 - Len(RTrim(xLinha)))
                End If

                ' The six-digit percentual is written for every unit, separate from the
                ' three-digit copy written earlier for "H".
                Call ZeroAntes(xRow_Verba("percentual"), 6)     ''Percentual 8 => 6 27/05/2020
                xLinha = xLinha & CampoZero
                If Len(RTrim(xLinha)) < 199 Then
                    xLinha = RTrim(xLinha) & Space(199 - Len(RTrim(xLinha)))
                End If

                If xRow_Verba.IsNull("situacao") = False Then
                    xLinha = xLinha & RTrim(xRow_Verba("situacao"))
                End If


                If Len(RTrim(xLinha)) < 200 Then
                    xLinha = RTrim(xLinha) & Space(200 - Len(RTrim(xLinha)))
                End If

                If xRow_Verba.IsNull("indicadort") = False Then
                    xLinha = xLinha & RTrim(xRow_Verba("indicadort"))
                End If


                If Len(RTrim(xLinha)) < 300 Then
                    xLinha = RTrim(xLinha) & Space(300 - Len(RTrim(xLinha)))
                End If

                '' esocial tab03
                If xRow_Verba.IsNull("esocial_tab03") = True Then
                    xLinha = xLinha & "0000"
                Else
                    Call ZeroAntes(xRow_Verba("esocial_tab03"), 4)
                    xLinha = xLinha & CampoZero
                End If

                If Len(RTrim(xLinha)) < 350 Then
                    xLinha = RTrim(xLinha) & Space(350 - Len(RTrim(xLinha)))
                End If

                ' Columns 351 to 400 stay blank, because padding to 350 and then to 400 leaves
                ' nothing between them.
                If Len(RTrim(xLinha)) < 400 Then
                    xLinha = RTrim(xLinha) & Space(400 - Len(RTrim(xLinha)))
                End If

                If xRow_Verba.IsNull("verbasbase") = True Then
                    xLinha = xLinha & "  "
                Else
                    xLinha = xLinha & RTrim(xRow_Verba("verbasbase"))
                End If

                If Len(RTrim(xLinha)) < 550 Then
                    xLinha = RTrim(xLinha) & Space(550 - Len(RTrim(xLinha)))
                End If

                Call ZeroAntes(xRow_Verba("codigoantigo"), 3)
                xLinha = xLinha & CampoZero


                ' Only rows whose situacao is exactly "A" count as active. AndAlso stops a null
                ' situacao from being compared.
                If xRow_Verba.IsNull("situacao") = False AndAlso xRow_Verba("situacao") = "A" Then
                    ELselVerbasAtivas = ELselVerbasAtivas + 1
                End If

                ELselVerbas = ELselVerbas + 1
                ELselVerbas = Val(xRow_Verba("codigo"))
                mVerbas(xRow_Verba("codigo")) = xLinha
            Next
        End If


        ' TabTab is set to 8 before the call, which fills mselTABTAB and ELtabtab for the loop
        ' below.
        TabTab = 8
        Call Preenche_Matriz_TABTAB("A", 0, "", "nome", "codigo")

        ELselVerbasComplemento = 0
        For ww As Short = 1 To ELtabtab
            ' Entries whose characters 10 to 18 read "RESERVADO" are skipped. MaiorComplemento
            ' ends up holding the numeric value of the first six characters of the last entry
            ' kept.
            If Mid(mselTABTAB(ww), 10, 9) <> "RESERVADO" Then
                ELselVerbasComplemento = ELselVerbasComplemento + 1
                mVerbasComplemento(ELselVerbasComplemento) = mselTABTAB(ww)
                MaiorComplemento = Val(Mid(mselTABTAB(ww), 1, 6))
            End If
        Next
        ' This fixed entry is always appended last, so the list has at least one item even when
        ' every TABTAB entry is reserved.
        ELselVerbasComplemento = ELselVerbasComplemento + 1
        mVerbasComplemento(ELselVerbasComplemento) = "000011 - DIFERENÇA DE FÉRIAS"

        '~~~<
Final_Preenche_Matriz_TabVERBA:
        ' Pops the trace stack. The clamp at zero keeps an unbalanced pop from driving the index
        ' negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '~~~>
        Exit Sub

    End Sub
    ''' <summary>
    ''' Adds the movement in xRow_MOV to the totals for its verba in slot 0 of MMOVV, and of MMOVq
    ''' for units "H" and "D". The caller must set xRow_MOV, and for unit "H" also xRow_CAD,
    ''' Valor_Salario_Hora and whatever EvitaDUP_Calculo_ValorBaseOutros uses. The verba definition
    ''' comes from xTabVerba2 after Leitura_TABVERBA_1VERBA; if no row is found, nothing is added.
    ''' </summary>
    Public Sub Preenche_TABMOV_MMOVV()

        '~~~<
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_TABMOV_MMOVV"
        '~~~>

        Dim CodigoIncidencia As Integer
        Dim Divisor As Integer
        Dim xnumero As Integer

        Divisor = 0
        CodigoIncidencia = 0

        nTABVERBA = 2

        Call Leitura_TABVERBA_1VERBA(xRow_MOV("verba"))

        If xTabVerba2.Rows.Count > 0 Then
            xRow_Verba2 = xTabVerba2.Rows(0)
            MMOVo(xRow_MOV("verba"), 0) = wwsNew(31)

            ' Unit "V" adds the movement's valor directly. Unit "D" multiplies qtd by
            ' Valor_Salario_Dia. Any other unit adds nothing.
            If xRow_Verba2("unidade") = "V" Then
                MMOVV(xRow_MOV("verba"), 0) = MMOVV(xRow_MOV("verba"), 0) + xRow_MOV("valor")
            ElseIf xRow_Verba2("unidade") = "H" Then

                ' The quantity is formatted to eight digits and handed to Hora_Hora_para_Decimal.
                ' Only the results in ww1, set by EvitaDUP_Calculo_ValorBaseOutros, feed the
                ' formula below.
                Call ZeroAntes(xRow_MOV("qtd"), 8)
                Call Hora_Hora_para_Decimal(CampoZero)


                ' If character 11 of indicadort is "S", percentual is used as is and also written
                ' to wwsNew(22) as a label. Otherwise it is added to 100, so 50 becomes 150.
                If Mid(xRow_Verba2("indicadort"), 11, 1) = "S" Then
                    xnumero = xRow_Verba2("percentual")
                    wwsNew(22) = Str(xnumero) & "%"
                Else
                    xnumero = 100 + xRow_Verba2("percentual")
                End If

                ' A zero factor is replaced by 1 (that is, 1%) and labelled "0 %".
                If xnumero = 0 Then
                    xnumero = 1
                    wwsNew(22) = "0 %"
                End If

                Call EvitaDUP_Calculo_ValorBaseOutros()

                ' Divisor is an Integer, so the quotient is rounded to a whole number. For
                ' example, 1000 / 220 = 4.545 becomes 5.
                Divisor = ww1(0) / xRow_CAD("horastrabw")

                ' Adding 0.5 before Int rounds halves up. For example, Valor_Salario_Hora 10,
                ' Divisor 5, xnumero 150 and ww1(1) 200 give 15 × 1.5 × 2 = 45, plus 0.5, which
                ' Int cuts to 45.
                CodigoIncidencia = Int(((Valor_Salario_Hora + Divisor) * (xnumero / 100) * ww1(1) / 100) + 0.5)

                MMOVq(xRow_MOV("verba"), 0) = MMOVq(xRow_MOV("verba"), 0) + xRow_MOV("qtd")
                MMOVV(xRow_MOV("verba"), 0) = MMOVV(xRow_MOV("verba"), 0) + CodigoIncidencia
            ElseIf xRow_Verba2("unidade") = "D" Then
                MMOVq(xRow_MOV("verba"), 0) = MMOVq(xRow_MOV("verba"), 0) + xRow_MOV("qtd")
                MMOVV(xRow_MOV("verba"), 0) = MMOVV(xRow_MOV("verba"), 0) + (xRow_MOV("qtd") * Valor_Salario_Dia)
            End If
        End If

        '~~~<
Final_Preenche_TABMOV_MMOVV:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '~~~>
        Exit Sub

    End Sub
    ''' <summary>
    ''' Rebuilds ListPara from xTabParaT. Only rows for company 0 or for the current company are
    ''' considered. Each visible line has the four-digit code, the answer cut to 18 characters plus
    ''' "..." and padded to 22, the company ("Todas " or six digits), the description padded to 250,
    ''' and the four-digit maximum answer size.
    ''' </summary>
    Public Sub Preenche_Frmpara_ListPara()

        '~~~<
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_Frmpara_ListPara"
        '~~~>

        Dim wCodigo As Integer
        Dim wcodigoX As Integer
        Dim xnumero As Short

        FrmParax.ListPara.Items.Clear()

        Call Leitura_TabParaT(0)

        For i = 0 To xTabParaT.Rows.Count - 1
            xRow_PARA = xTabParaT.Rows(i)

            ' wCodigo is a skip flag that is cleared whenever codigo changes. This relies on rows
            ' with the same codigo arriving one after another.
            If wcodigoX <> xRow_PARA("codigo") Then
                wCodigo = 0
            End If

            ' A company-specific row sets the flag below, so later rows with the same codigo are
            ' skipped. A row for company 0 leaves the flag clear, so a company-specific row that
            ' follows it is still listed as well.
            If wCodigo = 0 And (xRow_PARA("empresa") = 0 Or xRow_PARA("empresa") = Val(Empresa_Codigo)) Then

                Call ZeroAntes(xRow_PARA("tamanhomaxresposta"), 4)

                wwsNew(9) = CampoZero


                wwsNew(1) = xRow_PARA("resposta")
                wwsNew(2) = Space(3)

                If Len(RTrim(wwsNew(1))) > 18 Then
                    wwsNew(1) = Mid(wwsNew(1), 1, 18) & "..."
                    wwsNew(2) = "..."
                End If

                If xRow_PARA("empresa") = 0 Then
                    wwsNew(3) = "Todas "
                Else
                    Call ZeroAntes(xRow_PARA("empresa"), 6)
                    wwsNew(3) = CampoZero
                End If
                Call ZeroAntes(xRow_PARA("codigo"), 4)

                wwsNew(0) = wwsNew(1)

                xnumero = 1

                ' While a company is being added, whether in Opcao or at the current or previous
                ' level of Opcao1, only rows with nivel 99 are shown.
                If Opcao = "CAD_EMPRESA_INCLUIR" Then
                    If xRow_PARA("nivel") <> 99 Then
                        xnumero = 0
                    End If
                End If

                If ELop > 0 Then
                    If Opcao1(ELop) = "CAD_EMPRESA_INCLUIR" Or Opcao1(ELop - 1) = "CAD_EMPRESA_INCLUIR" Then
                        If xRow_PARA("nivel") <> 99 Then
                            xnumero = 0
                        End If
                    End If
                End If

                If xnumero = 1 Then FrmParax.ListPara.Items.Add(CampoZero & "  =  " &
                                                  RTrim(wwsNew(1)) & Space(22 - Len(RTrim(wwsNew(1)))) & " - " &
                                                  wwsNew(3) & " - " &
                 RTrim(xRow_PARA("descricao")) & Space(250 - Len(RTrim(xRow_PARA("descricao")))) & wwsNew(9))

                ' The flag is set even when the row was hidden above, so a hidden company row
                ' still blocks later rows with the same codigo.
                If xRow_PARA("empresa") > 0 Then
                    wCodigo = 1234567
                    wcodigoX = xRow_PARA("codigo")
                End If
            End If
        Next

        If F10CliN = 758 Then
            mPara1(3) = "S"
        End If


        '~~~<
Final_Preenche_Frmpara_ListPara:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '~~~>
        Exit Sub

    End Sub

End Module
