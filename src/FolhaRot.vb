Module FolhaRot

    Sub FolhaAtual_Situacao(Opcao As String)
        '
        ELLocal += 1 : LocalPro(ELLocal) = "FolhaROT: FolhaAtual_Situacao"
        '
        Dim xFolha As String = Str(FolhaUSU)

        SQLTEXTO = "SELECT * FROM tabfolhas"

        If UCase(Opcao) <> "TODOS" Then

            SQLTEXTO = SQLTEXTO & "  WHERE folha = " & xFolha

        End If

        SQLTEXTO = SQLTEXTO & " ORDER BY acesso"

        Call ACCESS_DATASET(SQLTEXTO, "tabfolhas", "FOLHAnnn")

        If UCase(Opcao) = "TODOS" Then

            ' k is reset to 0 so that the first row lands in mLinhas(1).
            k = 0

            For i As Integer = 0 To xTabFolhas.Rows.Count - 1

                xRow_CAL = xTabFolhas.Rows(i)


                k += 1
                ' Rows are stored in acesso order starting at index 1, so mLinhas needs Rows.Count
                ' + 1 slots.
                mLinhas(CInt(k)) = xRow_CAL.Item("situacao")


            Next

        End If


        '
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
        '
    End Sub

End Module
