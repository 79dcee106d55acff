' Lists the salary records of one register within a date range as fixed-width text lines in mWW,
' one per row that Leitura_TabREG loads into xTabREG, and flags the row whose value equals the
' register's current salary. It records its name on the LocalPro stack on entry and removes it on
' exit.
Partial Module SR_Preenche

    Public Sub Preenche_1Reg_Salarios(wRegistro As Long, DataI As String, DataF As String, Sentido As String)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_1Reg_Salarios"

        Dim wDataI As String = ""
        Dim wDataF As String = ""
        Dim DataI1 As String = ""
        Dim DataF1 As String = ""

        ' With Sentido "N", dates arrive as DDMMYYYY and are reordered to YYYYMMDD, e.g.
        ' "15032020" becomes "20200315".
        If Sentido = "N" Then
            DataI1 = Mid$(DataI, 5, 4) & Mid$(DataI, 3, 2) & Mid$(DataI, 1, 2)
            DataF1 = Mid$(DataF, 5, 4) & Mid$(DataF, 3, 2) & Mid$(DataF, 1, 2)
        Else
            DataI1 = DataI
            DataF1 = DataF
        End If

        AfastaAtivo = 0
        Leitura_TabREG(wRegistro, 5, 0, DataI1, DataF1, 0, 0, 0, 0, 0, 0, "", "data1i")
        Acesso_TabCAD = wRegistro

        ELww = 0
        If xTabREG.Rows.Count > 0 Then

            For z1 = 0 To xTabREG.Rows.Count - 1

                xRow_REG = xTabREG.Rows(z1)

                ELww = ELww + 1

                DataI1 = xRow_REG("data1i")
                If DataI1 = "11110101" Then
                    DataI1 = xRow_CAD("datanascimento")
                End If
                BarraData(DataI1, "I")
                wDataI = wd

                ' A zero or non-numeric data1f leaves the end date as ten blanks.
                If Val(xRow_REG("data1f")) = 0 Then
                    wDataF = Space(10)
                Else
                    BarraData(xRow_REG("data1f"), "I")
                    wDataF = wd
                End If

                PONTUA(xRow_REG("ref2"), 2)
                ww1(100) = xRow_REG("ref2")
                ' When ref2 is zero, a positive campotxt24 is used as the salary value instead.
                If xRow_REG("ref2") = 0 And Val(xRow_REG("campotxt24")) > 0 Then
                    PONTUA(Val(xRow_REG("campotxt24")), 2)
                    ww1(100) = Val(xRow_REG("campotxt24"))
                End If

                wwsNew(100) = ""
                If ww1(100) = xRow_CAD("salario") Then
                    wwsNew(100) = "  --> ATUAL"
                End If

                mWW(ELww) = wDataI & " a " & wDataF & "  =  " & Space(11 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & wwsNew(100)

                Acesso_TabREG = xRow_REG("acesso")
                ZeroAntes(Acesso_TabREG, 8)

                ' Truncating to 300 and then padding to 300 puts CampoZero at column 301 on every
                ' line.
                If Len(mWW(ELww)) > 300 Then
                    mWW(ELww) = Mid$(mWW(ELww), 1, 300)
                End If

                mWW(ELww) = RTrim(mWW(ELww)) & Space(300 - Len(RTrim(mWW(ELww)))) & CampoZero & wwsNew(6)

            Next z1

        End If

        ELLocal = ELLocal - 1
        ' Keeps the stack index from going negative on unbalanced exits.
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
