' Fills mLinhas(ELmLinhas) with one 51-column line of an employee's fixed data (ContaL 1 and 3 to
' 8 each choose one row) from xRow_CAD and xRow_Funcao. The routine name is pushed onto LocalPro
' on entry and popped on every exit. When ww1(77) is 77, only row 1 is produced.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module SR_Imprimir
    Public Sub Imprimir_Relato_Folha_DadosFixos(ByVal ContaL As Integer)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Folha_DadosFixos"
        ' Row 1 is the 8-wide CampoZero plus two spaces plus the name padded to 41, so 8+2+41 = 51
        ' columns.
        If ContaL = 1 Then ZeroAntes(xRow_CAD("registro"), 8) : mLinhas(ELmLinhas) = CampoZero & "  " & RTrim(xRow_CAD("nome")) & Space(41 - Len(RTrim(xRow_CAD("nome"))))
        If ww1(77) = 77 Then
            ' Early exit still pops the LocalPro entry, clamping the counter at zero.
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If
        If ContaL = 3 Then BarraData(xRow_CAD("dataadmissao"), "I") : mLinhas(ELmLinhas) = Space(16) & "Data da Admissao: " & wd & Space(7)
        ' Each labelled row pads label plus value to 35 after 16 leading spaces; for example,
        ' "Funcao: " is 8 characters and 27 are left for the name.
        If ContaL = 4 Then mLinhas(ELmLinhas) = Space(16) & "Funcao: " & RTrim(xRow_Funcao("nome")) & Space(Math.Max(0, 27 - Len(RTrim(xRow_Funcao("nome")))))
        If ContaL = 5 Then
            PONTUA(ww1(175), 2)
            ' Hourly pay for client 99803 is reformatted to 3 decimals and marked "/H".
            If xRow_CAD("tiposalw") = "H" And F10CliN = 99803 Then PONTUA(ww1(175), 3) : wwsNew(1) = wwsNew(1) & "/H"
            If (FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1") And Mid(FolhaUSU_DataI, 1, 4) = "2020" Then
                ' Saves nTabREG in k so the switch to table 6 for the type "19" read (newest
                ' access first) can be undone.
                k = nTabREG
                nTabREG = 6
                Leitura_TabREG(xRow_CAD("registro"), "19", "", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG6.Rows.Count > 0 Then
                    xRow_REG6 = xTabREG6.Rows(0)
                    ' A zero data1f on the newest record makes its ref1 the printed salary
                    ' instead.
                    If Val(xRow_REG6("data1f")) = 0 Then
                        PONTUA(xRow_REG6("ref1"), 2)
                    End If
                End If
                nTabREG = k
            End If
            mLinhas(ELmLinhas) = Space(16) & "Salario:  R$ " & wwsNew(1) & Space(22 - Len(RTrim(wwsNew(1))))
        End If
        If ContaL = 6 Then If mPara1(1) = "N" Then Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF") : mLinhas(ELmLinhas) = Space(16) & "CPF: " & wwsNew(1) & Space(30 - Len(RTrim(wwsNew(1)))) Else mLinhas(ELmLinhas) = Space(16) & "Filial: " & RTrim(xRow_CAD("filialw")) & Space(27 - Len(RTrim(xRow_CAD("filialw"))))
        If ContaL = 7 Then If mPara1(2) = "N" Then mLinhas(ELmLinhas) = Space(16) & Space(35) Else mLinhas(ELmLinhas) = Space(16) & "Centro de Custo: " & RTrim(xRow_CAD("centrocustow")) & Space(18 - Len(RTrim(xRow_CAD("centrocustow"))))
        If ContaL = 8 Then
            If mPara1(3) = "N" Then
                mLinhas(ELmLinhas) = Space(16) & Space(35)
            Else
                ' A localtrabalhow of zero prints "NAO USA" (26 characters) padded with 9 spaces
                ' to 35.
                If xRow_CAD("localtrabalhow") = 0 Then If mPara1(3) = "N" Then mLinhas(ELmLinhas) = Space(16) & Space(35) Else mLinhas(ELmLinhas) = Space(16) & "Local de Trabalho: NAO USA" & Space(9) Else mLinhas(ELmLinhas) = Space(16) & "Local de Trabalho: " & RTrim(xRow_CAD("localtrabalhow")) & Space(16 - Len(RTrim(xRow_CAD("localtrabalhow"))))
            End If
        End If
        '   fim dos 4
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
