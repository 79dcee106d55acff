' Writes the subtotal block of a report: a dash row, then a label row ending in a right-aligned
' total and an optional quantity, and finally either a line with the page counter at 999 or a
' Linha_Tracos row. Column offsets depend on the first two characters of Frm400x.lbl401b.Text.
' Each row is written into mLinhas(ELmLinhas) after a Nova_Linha call.
Option Strict Off
Option Explicit On

Partial Module SR_Imprimir
        Public Sub Imprimir_Relato_Liquidos_SubTotal(ByVal wEspaco As Integer, ByVal wTipo As String)
            Dim wOrdem As String

            ' The routine name goes onto the LocalPro stack here and comes off at the end.
            ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Liquidos_SubTotal"

            wOrdem = Mid(Frm400x.lbl401b.Text, 1, 2)

            Call SR_Print.Nova_Linha()

            mLinhas(ELmLinhas) = Space(wEspaco)

            ' Dash indents differ by code: 36–39 get 3 spaces unless wTipo is "CENTRO DE CUSTO",
            ' 07/08 get 24, and the rest get 5 unless p1 is 7788.
            If wOrdem = "36" Or wOrdem = "37" Or wOrdem = "38" Or wOrdem = "39" Then
                If wTipo <> "CENTRO DE CUSTO" Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(3) & "----------" & Space(2)
                End If
            ElseIf wOrdem = "07" Or wOrdem = "08" Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(24) & "----------" & Space(2)
            Else
                If p1 <> 7788 Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(5) & "----------" & Space(2)
                End If
            End If

            Call SR_Print.Nova_Linha()

            ' Only codes 03–08 and 36–39 get a label, and 07/08 always say "Filial:".
            If wOrdem = "03" Or wOrdem = "04" Then
                mLinhas(ELmLinhas) = Space(10) & ">>  Totais do " & wTipo
            ElseIf wOrdem = "05" Or wOrdem = "06" Then
                mLinhas(ELmLinhas) = Space(10) & ">>  Totais do " & wTipo
            ElseIf wOrdem = "07" Or wOrdem = "08" Then
                mLinhas(ELmLinhas) = Space(10) & ">>  Totais do " & "Filial:"
            ElseIf wOrdem = "36" Or wOrdem = "37" Or wOrdem = "38" Or wOrdem = "39" Then
                mLinhas(ELmLinhas) = Space(10) & ">>  Totais do " & wTipo
            End If

            ' Pads the label out to wEspaco. For example, wEspaco 40 with a 30-character label
            ' adds 10 spaces.
            If wEspaco - Len(mLinhas(ELmLinhas)) > 0 Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(wEspaco - Len(mLinhas(ELmLinhas)))
            End If

            ' The text read from wwsNew(1) right after PONTUA is placed right-aligned. For
            ' example, with codes 36–39 an 8-character value gets 4 leading spaces to fill 12
            ' columns.
            Call PONTUA(ww1(1), 2)

            If wOrdem = "36" Or wOrdem = "37" Or wOrdem = "38" Or wOrdem = "39" Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(12 - Len(wwsNew(1))) & wwsNew(1) & "  "
            ElseIf wOrdem = "07" Or wOrdem = "08" Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(32 - Len(wwsNew(1))) & wwsNew(1) & "  "
            Else
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1) & "  "
            End If

            ' The quantity is shown only when ww1(2) is positive and the code is 03, 04 or 36–39.
            If ww1(2) > 0 Then
                If wOrdem = "03" Or wOrdem = "04" Or wOrdem = "36" Or wOrdem = "37" Or wOrdem = "38" Or wOrdem = "39" Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  Qtd= " & Str(ww1(2))
                End If
            End If

            If wOrdem <> "01" And wOrdem <> "02" Then
                ' Codes 01 and 02 end the block here.
                If Frm400x.chk419.Checked = True Then
                    Linha_Atual_Pagina = 999
                    Call SR_Print.Nova_Linha()
                Else
                    If wOrdem = "36" Or wOrdem = "37" Or wOrdem = "38" Or wOrdem = "39" Then
                        Call SR_Print.Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos
                    End If
                End If
            End If

            ' Clamped so the stack index never drops below zero.
            ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0

        End Sub

End Module
