' Builds report header text by appending to shared line arrays and to the Cabec1 string. On entry
' each routine pushes its own name onto LocalPro through ELLocal, and on exit it pops it again,
' clamping at zero. Cabecalho resets the header line count and queues the "RAZAO SOCIAL" line.
' Cabecalho_AvisoFinal appends a separator and a line with the sheet's status. Cabecalho_TipoFolha
' appends to Cabec1 a label for the selected sheet types.
Partial Module SR_Print

    Public Sub Cabecalho()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "srPRINT = Cabecalho"
        ELLinhasCAB = 0
        Linha_Conta += 1
        ' Cabec0 = 0 means no header has been built yet, so the first call always queues it; later
        ' calls do so only once Linha_Conta exceeds the paper's line count.
        If Linha_Conta > Qtd_Linhas_Papel Or Cabec0 = 0 Then
            ELLinhasCAB += 1
            mLinhasCAB(ELLinhasCAB) = "RAZAO SOCIAL"
        End If
        Cabec0 = 1
        ELLocal = ELLocal - 1: If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Cabecalho_AvisoFinal()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "srPRINT = Cabecalho_AvisoFinal"

        Dim mTEXTO As String = ""
        ELmLinhas += 1 : Linha_Atual_Pagina += 1 : mLinhas(ELmLinhas) = Linha_Tracos

        If FolhaUSU_Situacao = "L" Then
            BarraData(xRow_Folha.Item("lacre_data"), "I")
            ' lacre_hora is cut as HHMM: "0930" gives "09h30". Str puts a leading space before a
            ' positive count.
            mTEXTO = "   >>> Folha FECHADA em " & wd & " as " & Mid(xRow_Folha.Item("lacre_hora"), 1, 2) & "h" & Mid(xRow_Folha.Item("lacre_hora"), 3, 2) & "   Numero do Calculo:" & Str(xRow_Folha.Item("calculo_qtd"))
        End If
        If FolhaUSU_Situacao = "C" Then
            mTEXTO = "   >   Folha Calculada porém ainda nao FECHADA.    Numero do Calculo:" & Str(xRow_Folha.Item("calculo_qtd"))
        End If
        If FolhaUSU_Situacao = "A" Or FolhaUSU_Situacao = "X" Then mTEXTO = "   >   Situacao desta Folha:  ABERTA (Nao Calculada)"
        ELmLinhas += 1 : Linha_Atual_Pagina += 1 : mLinhas(ELmLinhas) = mTEXTO
        ELLocal = ELLocal - 1: If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Cabecalho_TipoFolha()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "srPRINT = Cabecalho_TipoFolha"
        If Frm400x.chk406.Checked = True Then
            ww1s = "" : ww2s = "" : ww3s = ""
            ww1s = RTrim(Frm400x.lbl406b.Text) : Dim mTamanho As Integer = Len(ww1s) : z2 = 1
            Do While z2 <= mTamanho
                ' Reads every other character, at positions 1, 3, 5 and so on. For example, "N,F"
                ' gives "(Folha-Ferias)" on a calculated sheet. Indexes past the end return "" and
                ' match nothing.
                ww2s = Mid(ww1s, (z2 - 1) * 2 + 1, 1)
                If ww2s = "N" And (FolhaUSU_Situacao = "L" Or FolhaUSU_Situacao = "C") Then
                    If ww3s = "" Then ww3s = "(Folha" Else ww3s = ww3s + "-Folha"
                End If
                If ww2s = "F" Then
                    If ww3s = "" Then ww3s = "(Ferias" Else ww3s = ww3s + "-Ferias"
                End If
                If ww2s = "R" Then
                    If ww3s = "" Then ww3s = "(Rescisao" Else ww3s = ww3s + "-Rescisao"
                End If
                If ww2s = "1" Then
                    If ww3s = "" Then ww3s = "(Rescisao do Mes" Else ww3s = ww3s + "-Rescisao do Mes"
                End If
                If ww2s = "2" Then
                    If ww3s = "" Then ww3s = "(Rescisao Complementar" Else ww3s = ww3s + "-Rescisao Complementar"
                End If
                z2 = z2 + 1
            Loop
            ' If no code matched, Cabec1 still gets two trailing spaces.
            If ww3s <> "" Then ww3s += ")"
            Cabec1 = Cabec1 & "  " & ww3s
        Else
            If FolhaUSU_Situacao = "L" Or FolhaUSU_Situacao = "C" Then
                Cabec1 = Cabec1 & "   Folha-Ferias-Rescisao "
            Else
                Cabec1 = Cabec1 & "   Ferias-Rescisao "
            End If
        End If
        ELLocal = ELLocal - 1: If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
