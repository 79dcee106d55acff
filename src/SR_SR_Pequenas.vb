''' <summary>
''' Derives short eSocial classification codes for one fixed-width record, mVerbas(EL), and writes
''' each result to wwsNew(1); one further routine checks the record and counts a missing value in
''' Erro_S1010. Every routine reads the record at the shared index EL, so the caller sets EL, passes
''' a type code (FOL, FER, RES, 13S, 13A, TOT, T13 or EST), and must read wwsNew(1) before the next
''' call overwrites it. Each code routine first sets a base value from flag characters in the
''' record. A long run of independent If tests on the four-digit code in positions 1–4 then
''' overrides it, so the last matching test wins. Only the second routine can stop the whole
''' program, and it does so when no rule has matched.
''' </summary>
Module SR_SR_Pequenas

    ''' <summary>
    ''' Validates the four-character field at position 301 of the current record and reports, rather
    ''' than fixes, a value below 1000.
    ''' </summary>
    Public Sub SR_SR_eS1010_01()

        ' Val returns 0 for a blank or non-numeric field, so an empty field also counts as
        ' missing, as does any value from 0 to 999.
        If Val(Mid$(mVerbas(EL), 301, 4)) < 1000 Then

            Call ZeroAntes(EL, 4)
            ' The message shows CampoZero as it stands after the ZeroAntes call, then the 40
            ' characters from position 5 of the record.
            MsgBox("Codigo da Verba no eSocial NÃO Informado" & vbLf & vbLf & "Anote: " & CampoZero & "-" & Mid$(mVerbas(EL), 5, 40), vbInformation, "Mensagem 13414 - Lannelor - eSocial")

            ' Counts each failing record, so calling this once per record gives the total of
            ' records with the field missing.
            Erro_S1010 = Erro_S1010 + 1

        End If

    End Sub

    ''' <summary>
    ''' Picks a one-character code from the sign character at position 66, then lets specific codes
    ''' in positions 1–4 override it; wWTV only matters for codes 120 to 122.
    ''' </summary>
    Public Sub SR_SR_eS1010_02(ByVal wWTV As String)

        ' "?" marks that no rule has matched yet, and the final check tests for it.
        wwsNew(1) = "?"

        If Mid$(mVerbas(EL), 66, 1) = "+" Then

            wwsNew(1) = "1"

        End If

        If Mid$(mVerbas(EL), 66, 1) = "-" Then

            wwsNew(1) = "2"

        End If

        ' These code tests run after the sign tests and replace their result, so code 996 with "+"
        ' becomes "1" and then "2".
        If Val(Mid$(mVerbas(EL), 1, 4)) = 995 Then

            wwsNew(1) = "4"

        End If

        If Val(Mid$(mVerbas(EL), 1, 4)) = 996 Then

            wwsNew(1) = "2"

        End If

        If Val(Mid$(mVerbas(EL), 1, 4)) = 997 Then

            wwsNew(1) = "2"

        End If


        '<------------------------------
        ' Subsidio 10/08/2019
        '------------------------------>

        If Val(Mid$(mVerbas(EL), 1, 4)) = 281 Then

            wwsNew(1) = "4"

        End If

        If Val(Mid$(mVerbas(EL), 1, 4)) = 282 Then

            wwsNew(1) = "4"

        End If

        If Val(Mid$(mVerbas(EL), 1, 4)) = 283 Then

            wwsNew(1) = "4"

        End If

        ' Codes 121 and 122 get "4" only when the type is TOT; code 120 gets it for TOT or T13,
        ' and other types keep the sign-based value.
        If Val(Mid$(mVerbas(EL), 1, 4)) = 120 And wWTV = "TOT" Then

            wwsNew(1) = "4"

        End If
        If Val(Mid$(mVerbas(EL), 1, 4)) = 121 And wWTV = "TOT" Then

            wwsNew(1) = "4"

        End If
        If Val(Mid$(mVerbas(EL), 1, 4)) = 122 And wWTV = "TOT" Then

            wwsNew(1) = "4"

        End If

        If Val(Mid$(mVerbas(EL), 1, 4)) = 120 And wWTV = "T13" Then

            wwsNew(1) = "4"

        End If
        If Val(Mid$(mVerbas(EL), 1, 4)) = 120 And wWTV = "TOT" Then

            wwsNew(1) = "4"

        End If

        '<------------------------------
        ' Subsidio 10/08/2019
        '------------------------------>


        If Val(Mid$(mVerbas(EL), 1, 4)) = 990 Then

            wwsNew(1) = "3"

        End If

        ' Covers codes 9901 to 9999, where the sign decides between "3" and "4".
        If Val(Mid$(mVerbas(EL), 1, 4)) > 9900 And Mid$(mVerbas(EL), 66, 1) = "+" Then

            wwsNew(1) = "3"

        End If

        If Val(Mid$(mVerbas(EL), 1, 4)) > 9900 And Mid$(mVerbas(EL), 66, 1) = "-" Then

            wwsNew(1) = "4"

        End If

        ' Only a record whose sign is neither "+" nor "-" and whose code matches no rule reaches
        ' here, for example code 9950 with a blank sign.
        If wwsNew(1) = "?" Then

            ' End stops the whole application at once, so nothing after this call or in the caller
            ' runs.
            Call MSGBOX_ROTINA("9999", "21475")
            End

        End If

    End Sub

    ''' <summary>
    ''' Builds a two-character code from the type and the flags at positions 71, 66, 202, 210 and
    ''' 101, then overrides it for specific codes.
    ''' </summary>
    Public Sub SR_SR_eS1010_03(ByVal wwTV As String)

        Dim wwVerbaNe As Short

        ' Four digits always fit in Short; a non-numeric code gives 0, which matches none of the
        ' code rules below and leaves the flag-based value.
        wwVerbaNe = Val(Mid$(mVerbas(EL), 1, 4))

        ' Sets the base value: "00" for type 13A or flag N at position 71, otherwise "11", or "12"
        ' when the type is 13S.
        If wwTV = "13A" Or Mid$(mVerbas(EL), 71, 1) = "N" Then

            wwsNew(1) = "00"

        Else

            wwsNew(1) = "11"

            If wwTV = "13S" Then

                wwsNew(1) = "12"

            End If

        End If

        ' With a "+" sign, flag S at position 202 takes precedence over flag S at position 210
        ' because of the Else.
        If Mid$(mVerbas(EL), 66, 1) = "+" Then

            If Mid$(mVerbas(EL), 202, 1) = "S" Then

                wwsNew(1) = "21"

                If wwTV = "13S" Then

                    wwsNew(1) = "22"

                End If

            Else


                If Mid$(mVerbas(EL), 210, 1) = "S" Then ' Abono

                    wwsNew(1) = "51"

                End If

            End If


        End If

        ' This test runs after the sign tests, so flag S at position 101 replaces "21" or "51"
        ' with "31", or with "32" for types 13A and 13S.
        If Mid$(mVerbas(EL), 101, 1) = "S" Then

            If wwTV = "13A" Or wwTV = "13S" Then

                wwsNew(1) = "32"

            Else

                wwsNew(1) = "31"

            End If

        End If

        ' From here on, each code test overrides everything before it, so the order of these
        ' blocks decides the result.
        If wwVerbaNe = 4 Then

            wwsNew(1) = "21"

        End If

        If wwVerbaNe = 4 And wwTV = "13S" Then

            wwsNew(1) = "22"

        End If

        If wwVerbaNe = 10 And wwTV = "RES" Then

            wwsNew(1) = "11"

        End If

        If wwVerbaNe = 12 Or wwVerbaNe = 13 Then

            wwsNew(1) = "12"

        End If

        If wwVerbaNe = 13 And wwTV = "RES" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 41 And wwTV = "TOT" Then

            wwsNew(1) = "11"

        End If

        If wwVerbaNe = 42 And wwTV = "TOT" Then

            wwsNew(1) = "11"

        End If

        If wwVerbaNe = 42 Then

            wwsNew(1) = "11"

        End If

        ' Applies only when F10CliN is 694 and the current company's value is 5; it overrides the
        ' unconditional "11" set for code 42 just above.
        If F10CliN = 694 And Val(Empresa_Atual) = 5 Then

            If wwVerbaNe = 42 And wwTV = "FER" Then

                wwsNew(1) = "00"

            End If

        End If

        If wwVerbaNe = 41 And wwTV = "EST" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 42 And wwTV = "EST" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 42 And wwTV = "RES" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 69 Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 91 Or wwVerbaNe = 99 Then

            wwsNew(1) = "51"

        End If

        If wwVerbaNe = 518 Then

            wwsNew(1) = "51"

        End If

        If wwVerbaNe = 101 And wwTV = "FOL" Then

            wwsNew(1) = "31"

        End If

        If wwVerbaNe = 101 And wwTV = "RES" Then

            wwsNew(1) = "31"

        End If

        If wwVerbaNe = 101 And wwTV = "13S" Then

            wwsNew(1) = "32"

        End If

        If wwVerbaNe = 102 And wwTV = "FOL" Then

            wwsNew(1) = "31"

        End If

        If wwVerbaNe = 102 And wwTV = "RES" Then

            wwsNew(1) = "31"

        End If

        If wwVerbaNe = 102 And wwTV = "13S" Then

            wwsNew(1) = "32"

        End If

        If wwVerbaNe = 102 And wwTV = "TOT" Then

            wwsNew(1) = "31"

        End If


        If wwVerbaNe = 103 Then

            wwsNew(1) = "31"

        End If

        If wwVerbaNe = 104 Then

            wwsNew(1) = "32"

        End If

        If wwVerbaNe = 120 And wwTV <> "TOT" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 120 And wwTV = "TOT" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 120 And wwTV = "T13" Then

            wwsNew(1) = "00"

        End If


        If wwVerbaNe = 121 Then

            wwsNew(1) = "00"

        End If


        If wwVerbaNe = 560 Then

            wwsNew(1) = "11"

        End If

        '<-----------------------
        ' Subsidio
        '----------------------->

        If wwVerbaNe = 562 Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 990 Then

            wwsNew(1) = "00"

        End If

        '<-----------------------
        ' Subsidio
        '----------------------->

        If wwVerbaNe = 992 Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 995 Then

            wwsNew(1) = "00"

        End If

        '<-----------------------
        ' Subsidio
        '----------------------->

        If wwVerbaNe = 996 Then

            wwsNew(1) = "34"

        End If

        If wwVerbaNe = 997 Then

            wwsNew(1) = "35"

        End If

        If wwVerbaNe = 998 Then

            wwsNew(1) = "00"

        End If

        ' This later test wins for code 69, so code 69 always ends as "11" even though it was set
        ' to "00" earlier.
        If wwVerbaNe = 69 Then

            wwsNew(1) = "11"

        End If

        ' Traced for code 13 with RES: the result is "12", then "00", and finally "12" here.
        If wwVerbaNe = 13 And wwTV = "RES" Then

            wwsNew(1) = "12"

        End If

    End Sub

    ''' <summary>
    ''' Builds a two-character code mostly from the type; for types other than 13A and TOT it
    ''' refines the code with the flags at positions 72, 106 and 101–104 and the sign, then
    ''' overrides it for specific codes.
    ''' </summary>
    Public Sub SR_SR_eS1010_04(ByVal wwTV As String)

        Dim wwVerbaNe As Short

        wwVerbaNe = Val(Mid$(mVerbas(EL), 1, 4))

        ' Types 13A and TOT skip every flag test in the Else. Types EST, T13 and empty set no base
        ' value there, so without a matching flag wwsNew(1) keeps whatever the previous routine
        ' left in it.
        If wwTV = "13A" Then

            wwsNew(1) = "9"

        ElseIf wwTV = "TOT" Then 'Ferias no eSocial 2.5 31 - férias vencidas e não gozadas

            wwsNew(1) = "31"

        Else

            If wwTV = "FOL" Then

                wwsNew(1) = "11"

            End If

            If wwTV = "FER" Then

                wwsNew(1) = "13"

            End If

            If wwTV = "RES" Then

                wwsNew(1) = "11"

            End If

            If wwTV = "13S" Then

                wwsNew(1) = "12"

            End If

            ' Flag N at position 72 replaces the type-based value with "9", and flag S at position
            ' 106 can replace that in turn.
            If Mid$(mVerbas(EL), 72, 1) = "N" Then

                wwsNew(1) = "9"

            End If

            If Mid$(mVerbas(EL), 106, 1) = "S" Then

                If wwTV = "FOL" Then

                    wwsNew(1) = "31"

                End If

                If wwTV = "FER" Then

                    wwsNew(1) = "33"

                End If

                If wwTV = "RES" Then

                    wwsNew(1) = "31"

                End If

                If wwTV = "13S" Then

                    wwsNew(1) = "32"

                End If

            End If

            ' A "-" sign resets the value to "9", then checks the flags at positions 101, 102, 103
            ' and 104 in order; with several flags set, the later one wins, so flags 101 and 103
            ' on FOL give "51".
            If Mid$(mVerbas(EL), 66, 1) = "-" Then

                wwsNew(1) = "9"

                If Mid$(mVerbas(EL), 101, 1) = "S" Then

                    If wwTV = "FOL" Then

                        wwsNew(1) = "41"

                    End If

                    If wwTV = "FER" Then

                        wwsNew(1) = "43"

                    End If

                    If wwTV = "RES" Then

                        wwsNew(1) = "41"

                    End If

                    If wwTV = "13S" Then

                        wwsNew(1) = "42"

                    End If

                End If

                If Mid$(mVerbas(EL), 102, 1) = "S" Then

                    If wwTV = "FOL" Then

                        wwsNew(1) = "46"

                    End If

                    If wwTV = "FER" Then

                        wwsNew(1) = "46"

                    End If

                    If wwTV = "RES" Then

                        wwsNew(1) = "46"

                    End If

                    If wwTV = "13S" Then

                        wwsNew(1) = "47"

                    End If

                End If

                If Mid$(mVerbas(EL), 103, 1) = "S" Then

                    If wwTV = "FOL" Then

                        wwsNew(1) = "51"

                    End If

                    If wwTV = "FER" Then

                        wwsNew(1) = "53"

                    End If

                    If wwTV = "RES" Then

                        wwsNew(1) = "51"

                    End If

                    If wwTV = "13S" Then

                        wwsNew(1) = "52"

                    End If

                End If

                If Mid$(mVerbas(EL), 104, 1) = "S" Then

                    wwsNew(1) = "72"

                End If

                ' This compares the raw text, so the code must be stored as "0045" with leading
                ' zeros, unlike the Val-based tests elsewhere.
                If Mid$(mVerbas(EL), 1, 4) = "0045" Then

                    wwsNew(1) = "75" ' DEBITO GESTANTE - 0045

                End If

            End If

        End If

        ' The code overrides below run for every type, including 13A and TOT, after the flag
        ' logic.
        If wwVerbaNe = 12 Or wwVerbaNe = 13 Then

            wwsNew(1) = "12"

        End If

        If wwVerbaNe = 42 And wwTV = "RES" Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 41 And wwTV = "TOT" Then

            wwsNew(1) = "13"

        End If

        If wwVerbaNe = 41 And wwTV = "FER" Then

            wwsNew(1) = "13"

        End If


        If wwVerbaNe = 41 And wwTV = "EST" Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 42 And wwTV = "EST" Then

            wwsNew(1) = "9"

        End If


        If wwVerbaNe = 42 And wwTV = "TOT" Then

            wwsNew(1) = "13"

        End If

        If wwVerbaNe = 45 And wwTV = "FER" Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 46 And wwTV = "FER" Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 45 And wwTV = "TOT" Then

            wwsNew(1) = "75" 'Pensão Que Sobra Fim de Ano

        End If

        If wwVerbaNe = 46 And wwTV = "TOT" Then

            wwsNew(1) = "75" 'Pensão Que Sobra Fim de Ano

        End If

        If wwVerbaNe = 69 And wwTV = "RES" Then

            wwsNew(1) = "74"

        End If

        If wwVerbaNe = 91 Or wwVerbaNe = 99 Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 101 And wwTV = "13S" Then

            wwsNew(1) = "42"

        End If

        If wwVerbaNe = 101 And wwTV = "FOL" Then

            wwsNew(1) = "41"

        End If

        If wwVerbaNe = 101 And wwTV = "RES" Then

            wwsNew(1) = "41"

        End If

        If wwVerbaNe = 102 And wwTV = "13S" Then

            wwsNew(1) = "42"

        End If

        If wwVerbaNe = 102 And wwTV = "FOL" Then

            wwsNew(1) = "41"

        End If

        If wwVerbaNe = 102 And wwTV = "RES" Then

            wwsNew(1) = "41"

        End If

        If wwVerbaNe = 103 And wwTV = "FER" Then

            wwsNew(1) = "43"

        End If

        If wwVerbaNe = 103 And wwTV = "TOT" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 104 Then

            wwsNew(1) = "42"

        End If


        ' Codes 120 to 122 get a value only for FOL, FER, RES and 13S; the TOT and T13 cases
        ' follow separately.
        If wwVerbaNe = 120 Or wwVerbaNe = 121 Or wwVerbaNe = 122 Then

            If wwTV = "FOL" Then

                wwsNew(1) = "31"

            End If

            If wwTV = "FER" Then

                wwsNew(1) = "33"

            End If

            If wwTV = "RES" Then

                wwsNew(1) = "31"

            End If

            If wwTV = "13S" Then

                wwsNew(1) = "32"

            End If

        End If

        If wwVerbaNe = 120 And wwTV = "TOT" Then ' 11/12/2019
            wwsNew(1) = "31"
        End If

        If wwVerbaNe = 120 And wwTV = "T13" Then ' 11/12/2019
            wwsNew(1) = "32"
        End If

        If wwVerbaNe = 121 And wwTV = "TOT" Then

            wwsNew(1) = "33"

        End If

        If wwVerbaNe = 122 And wwTV = "TOT" Then

            wwsNew(1) = "32"

        End If

        ' The rules for codes 281 to 283 apply only when F10CliN is 690; for other clients only
        ' the two 281 tests below affect these codes.
        If F10CliN = 690 Then

            ' Abono Familia Desconto

            '   <corrigido 28/11/2019>
            If wwVerbaNe = 281 And wwTV = "FOL" Then

                wwsNew(1) = "51"

            End If

            If wwVerbaNe = 281 And wwTV = "FER" Then

                wwsNew(1) = "53"

            End If

            If wwVerbaNe = 281 And wwTV = "RES" Then

                wwsNew(1) = "51"

            End If

            If wwVerbaNe = 282 And wwTV = "FOL" Then

                wwsNew(1) = "51"

            End If

            If wwVerbaNe = 282 And wwTV = "FER" Then

                wwsNew(1) = "53"

            End If

            If wwVerbaNe = 282 And wwTV = "RES" Then

                wwsNew(1) = "51"

            End If

            If wwVerbaNe = 282 And wwTV = "13S" Then

                wwsNew(1) = "00"

            End If


            If wwVerbaNe = 283 And wwTV = "FOL" Then

                wwsNew(1) = "51"

            End If

            If wwVerbaNe = 283 And wwTV = "FER" Then

                wwsNew(1) = "53"

            End If

            If wwVerbaNe = 283 And wwTV = "RES" Then

                wwsNew(1) = "51"

            End If

            If wwVerbaNe = 283 And wwTV = "13S" Then

                wwsNew(1) = "52"

            End If

        End If

        ' An empty type string matches here; code 281 with empty type gets "51" whatever the
        ' client.
        If wwVerbaNe = 281 And wwTV = "" Then

            wwsNew(1) = "51"

        End If


        If wwVerbaNe = 281 And wwTV = "13S" Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 990 Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 998 Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 992 Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 995 Then

            wwsNew(1) = "13"

        End If

        If wwVerbaNe = 997 Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 69 Then

            wwsNew(1) = "9"

        End If

        If wwVerbaNe = 501 Then

            wwsNew(1) = "9"

        End If

        ' Code 13 with RES already got "12" from the earlier 12/13 rule, and this test keeps that
        ' value.
        If wwVerbaNe = 13 And wwTV = "RES" Then

            wwsNew(1) = "12"

        End If

    End Sub

    ''' <summary>
    ''' Builds a two-character code from the flag at position 73 and the type, then overrides it for
    ''' specific codes.
    ''' </summary>
    Public Sub SR_SR_eS1010_05(ByVal wwTV As String)

        Dim wwVerbaNe As Short

        wwVerbaNe = Val(Mid$(mVerbas(EL), 1, 4))

        ' Only "N" gives "00"; any other character, including a blank, gives "11", and only "S"
        ' together with type 13S gives "12".
        If Mid$(mVerbas(EL), 73, 1) = "N" Then

            wwsNew(1) = "00"

        Else

            wwsNew(1) = "11"

            If Mid$(mVerbas(EL), 73, 1) = "S" And wwTV = "13S" Then

                wwsNew(1) = "12"

            End If

        End If

        If wwVerbaNe = 12 Or wwVerbaNe = 13 Then

            wwsNew(1) = "12"

        End If

        If wwVerbaNe = 41 And wwTV = "EST" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 42 And wwTV = "EST" Then

            wwsNew(1) = "00" ' CORRIGIDO 17/12/2021

        End If

        If wwVerbaNe = 42 And wwTV = "RES" Then

            wwsNew(1) = "00"

        End If

        ' Code 69 with RES gets "21" here, but the unconditional code-69 test further down
        ' replaces it with "11".
        If wwVerbaNe = 69 And wwTV = "RES" Then

            wwsNew(1) = "21"

        End If


        ' For type TOT, code 120 keeps the flag-based base value, because only the other types are
        ' forced to "00".
        If wwVerbaNe = 120 And wwTV <> "TOT" Then ' 11/12/2019

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 120 And wwTV = "T13" Then ' 11/12/2019

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 91 And wwTV = "FOL" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 99 And wwTV = "FOL" Then

            wwsNew(1) = "12"

        End If

        If wwVerbaNe = 91 And wwTV = "FER" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 99 And wwTV = "FER" Then

            wwsNew(1) = "13"

        End If

        If wwVerbaNe = 91 And wwTV = "RES" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 99 And wwTV = "RES" Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 992 Then

            wwsNew(1) = "11"

        End If

        If wwVerbaNe = 995 Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 996 Then

            wwsNew(1) = "00"

        End If
        If wwVerbaNe = 997 Then

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 17 Then

            wwsNew(1) = "12"

        End If

        If wwVerbaNe = 18 Then

            wwsNew(1) = "12"

        End If

        If wwVerbaNe = 990 Then ' Cartoes Repositor

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 103 And wwTV = "TOT" Then ' Ferias Vincendas Proporcionais

            wwsNew(1) = "00"

        End If

        If wwVerbaNe = 69 Then

            wwsNew(1) = "11"

        End If

        If wwVerbaNe = 13 And wwTV = "RES" Then

            wwsNew(1) = "12"

        End If

        ' Applies only when F10CliN is 690, and runs last, so it overrides every earlier rule for
        ' code 1132.
        If F10CliN = 690 And wwVerbaNe = 1132 Then

            wwsNew(1) = "12"

        End If

    End Sub

End Module
