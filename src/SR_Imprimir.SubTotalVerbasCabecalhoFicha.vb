' Builds report lines in the shared mLinhas buffer, always at the current ELmLinhas slot, which
' each Nova_Linha call opens. One routine writes the subtotal block for the pay items: a dash
' rule, a labelled row of amounts taken from ww1, then a blank line. The other writes the employee
' registration sheet header from the company row xRow_EMP. Each routine pushes its name onto
' LocalPro through ELLocal on entry and pops it on exit, and the counter never goes below zero.
Partial Module SR_Imprimir
    Public Sub Imprimir_Relato_nVerbas_SubTotal(ByVal wEspaco As Integer, ByVal QtdVerbas As Integer)

        '*********************************************************
        ' DESCRIÇAO DA ROTINA:  Imprime os subtotais das verbas
        '*********************************************************

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_nVerbas_SubTotal"

        ' The first two characters of the label pick the report type, and that type picks the row
        ' label further down.
        Dim wwTipoRelato As String = Mid(Frm400x.lbl401b.Text, 1, 2)

        '***********************************************************************
        '*** imprimir o TOTAL das VERBAS inteiras do centro de custo
        '***********************************************************************
        Nova_Linha()

        mLinhas(ELmLinhas) = Space(wEspaco)

        If Frm400x.chk413.Checked = True Then
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(10)
        End If

        Dim k As Integer

        For k = 1 To QtdVerbas

            If k = 1 Then
                ' The trimmed line is padded out to column 52. Every column then gets 5 spaces, a
                ' 10-dash rule and 2 spaces.
                mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(52 - Len(Trim(mLinhas(ELmLinhas)))) & Space(5) & "----------" & Space(2)
            Else
                mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(5) & "----------" & Space(2)
            End If
        Next k

        Nova_Linha()

        ' Types 03 and 04 are labelled as cost center totals, and 05 and 06 as workplace totals.
        ' Any other type leaves the line as Nova_Linha left it.
        If wwTipoRelato = "03" Or wwTipoRelato = "04" Then
            mLinhas(ELmLinhas) = Space(10) & ">>  Totais do Centro de Custo:"
        ElseIf wwTipoRelato = "05" Or wwTipoRelato = "06" Then
            mLinhas(ELmLinhas) = Space(10) & ">>  Totais do Local de Trabalho:"
        End If

        ' Spaces are added only when the label is shorter than wEspaco.
        If (wEspaco - Len(mLinhas(ELmLinhas))) > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(wEspaco - Len(mLinhas(ELmLinhas)))

        If Frm400x.chk413.Checked = True Then
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(10)
        End If

        For k = 1 To QtdVerbas

            ' PONTUA must leave its result in wwsNew(1), because the next lines read the amount
            ' from there.
            SubRot.PONTUA(ww1(k), 2)

            If k = 1 Then
                ' Each amount is right-aligned in 15 characters. For example, an 8-character
                ' "1.234,56" gets 7 leading spaces.
                mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(52 - Len(Trim(mLinhas(ELmLinhas)))) & Space(15 - Len(Trim(wwsNew(1)))) & wwsNew(1)
            Else
                mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(15 - Len(Trim(wwsNew(1)))) & wwsNew(1)
            End If

        Next

        Nova_Linha()                                          ' LINHA DE BRANCOS ENTRE VERBAS

        ' This line stays empty as a spacer.
        mLinhas(ELmLinhas) = ""

        If wwTipoRelato <> "01" And wwTipoRelato <> "02" Then
            If Frm400x.chk419.Checked = True Then
            End If
        End If

        ELLocal -= 1

        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Imprimir_Relato_FichaRegistro_Cabecalho()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Relato_FichaRegistro_Cabecalho"

        '*************************************
        '*** IMPRESSAO
        '*************************************

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_II_126

        Nova_Linha()
        mLinhas(ELmLinhas) = "FICHA DE REGISTRO DO EMPREGADO"
        Linha_I_noFinal("S", 0, 128, "S")

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_II_126

        Nova_Linha()
        mLinhas(ELmLinhas) = "Empresa: " + xRow_EMP("razaosocial")
        ' "Emitido em" starts at column 100. For example, a 40-character company line gets 59
        ' spaces.
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) + Space(99 - Len(RTrim(mLinhas(ELmLinhas)))) & "Emitido em " & HojeBase_com_Barras
        Linha_I_noFinal("S", 3, 128, "N")

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_II_126

        Nova_Linha()

        Acesso_Bairro1 = xRow_EMP("bairro")
        Localiza_Bairro()
        ' Characters 10 to 29 of the matching lookup entry give the name.
        wwsNew(31) = Mid(mBairros(ELselBairro), 10, 20)

        Acesso_Cidade1 = xRow_EMP("cidade")
        Localiza_CIDADE()
        wwsNew(32) = Mid(mCidades(ELselCidade), 10, 20)


        ' An eight-digit CEP "01234567" becomes "01234-567".
        wwsNew(33) = Mid(xRow_EMP("cep"), 1, 5) + "-" + Mid(xRow_EMP("cep"), 6, 3)

        If xRow_EMP.IsNull("complemento") = True Then
            wwsNew(70) = ""
        Else
            wwsNew(70) = xRow_EMP("complemento")
            ' A complement of "0" is printed as empty, the same as null.
            If wwsNew(70) = "0" Then wwsNew(70) = ""
        End If

        mLinhas(ELmLinhas) = "Endereço: " + RTrim(xRow_EMP("endereco")) + "  " + RTrim(xRow_EMP("numero")) + "  " + RTrim(wwsNew(70)) + "  " + wwsNew(31) + "  " + wwsNew(32) + "  " + RTrim(xRow_EMP("estado")) + "    CEP:" + RTrim(wwsNew(33))
        Linha_I_noFinal("S", 3, 128, "N")

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_Duplos_II_126

        ELLocal -= 1

        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
