' Rebuilds the SEFIP.RE random-access file in place: it copies the file to SEFIP.XX, deletes the
' original, then writes a new SEFIP.RE from the copy using channels 30 and 31. One routine
' reorders every record after the first two by a 55-character key, using repeated minimum
' selection. The other keeps only the last record of each run of consecutive type-20 records.
Option Explicit On

Partial Module SR_FGTS84
    Sub Classifica_SEFIP()

        Dim Reg(5000) As String
        Dim i As Integer
        Dim RegA As String
        Dim RegB As String
        Dim ND As String
        Dim nome_arquivo As String

        ' Pushes a label onto the LocalPro trace stack; the pop at the end clamps ELLocal at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_FGTS84 = Grava_SEFIP_REG90"

        ND = "999999999"

        FileClose(30)
        FileClose(31)

        FileCopy(mPara1(72) & "SEFIP.RE", mPara1(72) & "SEFIP.XX")
        Kill(mPara1(72) & "SEFIP.RE")

        nome_arquivo = mPara1(72) & "SEFIP.XX"
        FileOpen(30, nome_arquivo, OpenMode.Random, , , Len(FGTSCLA))

        nome_arquivo = mPara1(72) & "SEFIP.RE"
        FileOpen(31, nome_arquivo, OpenMode.Random, , , Len(FGTSCLA))

        EL = 0

        ReDim Reg(CInt(LOF(30) / 362))

        ' Starts at 3 because records 1 and 2 are copied first, unchanged.
        For z = 3 To (LOF(30) / 362)
            FileGet(30, FGTSCLA, z)
            ZeroAntes(z, 4)
            EL = EL + 1

            RegA = Mid$(FGTSCLA.Texto, 1, 2)
            ' Types 32 and 20 sort as type 30, so they group with type-30 records; the true type
            ' at key positions 54-55 still breaks ties.
            If RegA = "32" Then RegA = "30"
            If RegA = "20" Then RegA = "30"
            ' The key is 15+2+28+4+2+2+2 = 55 characters. Positions 56-59, from CampoZero, are
            ' read back later as the source record number.
            Reg(EL) = Mid$(FGTSCLA.Texto, 3, 15) & RegA & Mid$(FGTSCLA.Texto, 16, 28) & Mid$(FGTSCLA.Texto, 48, 4) & Mid$(FGTSCLA.Texto, 46, 2) & Mid$(FGTSCLA.Texto, 44, 2) & Mid$(FGTSCLA.Texto, 1, 2) & CampoZero

        Next z

        FileGet(30, FGTSCLA, 1)
        FilePut(31, FGTSCLA)

        FileGet(30, FGTSCLA, 2)
        FilePut(31, FGTSCLA)

        While True

            i = 0
            ' A key of 55 nines is the sentinel. Any smaller key is still unwritten, and strict
            ' less-than keeps the earliest of equal keys first.
            RegB = ND & ND & ND & ND & ND & ND & "9"
            For z = 1 To EL
                If Mid$(Reg(z), 1, 55) < RegB Then
                    i = z
                    RegB = Mid$(Reg(z), 1, 55)
                End If
            Next z
            If i = 0 Then Exit While

            If Val(Mid$(Reg(i), 56, 4)) = 0 Then Exit While

            FileGet(30, FGTSCLA, Val(Mid$(Reg(i), 56, 4)))
            FilePut(31, FGTSCLA)

            ' Setting the slot to the sentinel drops it from later passes.
            Reg(i) = ND & ND & ND & ND & ND & ND & "9"

        End While

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Sefip_Reg20_Duplicado()

        Dim Reg(5000) As String
        Dim RegA As String
        Dim RegATecnicoA As String
        Dim RegATecnicoL As String
        Dim ND As String

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_FGTS84 = Sefip_Reg20_Duplicado"

        RegA = ""

        RegATecnicoA = ""
        RegATecnicoL = ""

        ND = "999999999"

        FileClose(30)

        FileCopy(mPara1(72) & "SEFIP.RE", mPara1(72) & "SEFIP.XX")
        Kill(mPara1(72) & "SEFIP.RE")

        Dim nome_arquivo As String = mPara1(72) & "SEFIP.XX"
        FileOpen(30, nome_arquivo, OpenMode.Random, , , Len(FGTSCLA))

        nome_arquivo = mPara1(72) & "SEFIP.RE"
        FileOpen(31, nome_arquivo, OpenMode.Random, , , Len(FGTSCLA))

        EL = 0

        ReDim Reg(CInt(LOF(30) / 362))

        For z = 1 To (LOF(30) / 362)
            FileGet(30, FGTSCLA, z)
            ZeroAntes(z, 4)

            EL = EL + 1

            RegATecnicoA = Mid$(FGTSCLA.Texto, 1, 2)

            Reg(EL) = FGTSCLA.Texto

            ' RegATecnicoL holds the previous record's type. A second consecutive type 20
            ' overwrites the prior slot, so types 20,20,30 leave the last 20, then 30.
            If RegATecnicoA = "20" And RegATecnicoL = "20" Then
                Reg(EL - 1) = Reg(EL)
                EL = EL - 1
            End If

            RegATecnicoL = Mid$(FGTSCLA.Texto, 1, 2)

        Next z

        For z = 1 To EL
            FGTSCLA.Texto = Reg(z)
            FilePut(31, FGTSCLA)
        Next z

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
