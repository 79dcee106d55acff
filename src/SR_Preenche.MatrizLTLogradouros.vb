' Builds in-memory lookup arrays from table rows: one routine fills mLT from table 9 of tabtab,
' the other fills MLogradouro and mTipoLogradouro from table 620. Each pushes its name on LocalPro
' through ELLocal on entry and pops it on exit.
Imports Lannelor.Valida
Imports System.DateTime

Partial Module SR_Preenche

    Public Sub Preenche_Matriz_LT()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_LT"

        Dim ContaEle1 As Integer
        Dim Acesso_Txt, Codigo_Txt As String
        Dim Conta1 As Short = 0

        ww1s = "9"

        SQLTEXTO = "SELECT * FROM tabtab"
        SQLTEXTO = SQLTEXTO & " WHERE tabela = " & ww1s
        SQLTEXTO = SQLTEXTO & " ORDER BY acesso"

        ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")

        ' Counters are reset before the error check, so a failed query leaves mLT with no entries
        ' and ww1(190) at zero.
        ElParentesco = 0 : ELLT = 0

        If ERRO <> "E" Then

            For ContaEle1 = 0 To xTabTab.Rows.Count - 1
                xRow_TABTAB = xTabTab.Rows(ContaEle1)

                ' Rows with situacao "D" are skipped, and ELLT is 1-based, so mLT(1) holds the
                ' first kept row.
                If xRow_TABTAB("tabela") = 9 And xRow_TABTAB("situacao") <> "D" Then

                    ELLT = ELLT + 1

                    ZeroAntes(xRow_TABTAB("acesso"), 6)
                    Acesso_Txt = CampoZero

                    ZeroAntes(Val(xRow_TABTAB("codigo")), 6)
                    Codigo_Txt = CampoZero

                    If Val(xRow_TABTAB("codigo")) > 0 Then Conta1 = Conta1 + 1

                    ' Each entry joins the six-wide acesso text, the six-wide codigo text, a
                    ' hyphen and the name.
                    mLT(ELLT) = (Acesso_Txt & Codigo_Txt & "-") + xRow_TABTAB("nome")

                End If

            Next

        End If

        ww1(190) = Conta1

        ' The clamp keeps an unbalanced pop from taking the trace index below zero.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Preenche_Matriz_Logadouros()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche - Preenche_Matriz_Logadouros"

        Dim ContaEle1 As Integer

        ELeSocial(20) = 0

        ' Both values are set before Leitura_TabTABx, whose rows are then read from xTabTabx.
        Acesso_TABTAB = 0 : TabTab = 620

        Leitura_TabTABx("", "", "CODIGO")

        For ContaEle1 = 0 To xTabTabx.Rows.Count - 1

            xRow_TABTABx = xTabTabx.Rows(ContaEle1)

            ELeSocial(20) = ELeSocial(20) + 1

            ZeroAntes(Val(xRow_TABTABx("codigo")), 2)

            MLogradouro(ELeSocial(20)) = (CampoZero & " - ") + xRow_TABTABx("nome")
            ' The same types for the address check (TestErro 014): the name in 1-20, the code from 21.
            mTipoLogradouro(ELeSocial(20)) = Preenche_Ajusta(xRow_TABTABx("nome"), 20) & CampoZero
            ' After the loop it equals the number of entries, provided at least one row was read.
            ELTipoLogradouro = ELeSocial(20)

        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub


    Public Sub Preenche_Matriz_TABREG(wOP1 As String, wOP2 As String, wCla As String)

        'Planeado para para preencher matrizes:
        ' Unidades da empresa
        ' Secções da empresa
        ' Locais da empresa

    End Sub

End Module
