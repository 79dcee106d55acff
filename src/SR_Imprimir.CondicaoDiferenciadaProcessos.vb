' Builds two eSocial report listings into the shared mLinhas buffer and hands them to the print
' form; a third routine has an empty body. Both listings follow the same flow. They push a trace
' name onto LocalPro and turn the two dates shown in Frm400x.lbl404b into year-first bounds. Then
' they set the Cabec headers, load xTabCAD and xTabREG, and append rows through Nova_Linha before
' reaching a shared exit label. That label writes a dash line and a count, calls
' Imprimir_Frm400_Menu_Preferencias and Preenche_FrmPrint, titles FrmPRINTx and pops the trace
' entry, so the early exits for empty tables still produce a printable report.
Partial Module SR_Imprimir

    Public Sub Imprimir_Relato_Esocial_Condicao_Diferenciada_Listagem()
        Dim zOK As Short = 0
        Dim i As Short = 0
        Dim ww1aa As String = ""
        Dim ww1mm As String = ""

        Dim CONTADOR As Integer
        Dim k As Short
        '
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Relato_Esocial_Condicao_Diferenciada_Listagem"

        Memo = 0

        wwsNew(1) = Mid(Frm400x.lbl404b.Text, 1, 10)
        Call Texto_Numero(wwsNew(1))
        ' Rebuilds CampoNumero from its positions 5-8, 3-4 and 1-2, so a digit string 25032021
        ' becomes 20210325. ww1mm is the start bound, and ww1aa, built the same way from
        ' characters 14-23 of the label, is the end bound.
        ww1mm = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

        wwsNew(2) = Mid(Frm400x.lbl404b.Text, 14, 10)
        Call Texto_Numero(wwsNew(2))
        ww1aa = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

        Cabec0 = 0
        Cabec1 = "Relacao das Condições Diferenciadas de Trabalho.      Periodo " + Frm400x.lbl404b.Text
        Cabec2 = "Registro ----------------- NOME ------------------   -------- Datas -------   Intensidade----   Tecnica Utilizada-------------------"
        Cabec3 = "                                                     -Inicial--  --Final---"

        ' The group 7 table is loaded only when ELeSocial(7) is still zero, and that count later
        ' bounds the agent loop.
        If ELeSocial(7) = 0 Then
            Call Preenche_Matriz_eSocial(7)
        End If
        Call Preenche_Matriz_EPI()

        Call SQLTexto_Frm400_TabCAD()

        ' With no employees, a blank line and a notice are written and control jumps to the exit,
        ' which still adds the footer with a count of zero.
        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
            GoTo Sair_Imprimir_Relato_Esocial_Condicao_Diferenciada_Listagem
        End If
        'Barra
        ContadorMAX = xTabCAD.Rows.Count
        Call Pbar1_Prepara(ContadorMAX)

        ' All xTabREG rows are read once, ordered by registro and data1i, and scanned for each
        ' employee below; Leitura_Unica_TABREG stays 1 until the exit label resets it.
        Call Leitura_TabREG(0, 105, 0, "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i")
        Leitura_Unica_TABREG = 1
        Acesso_TabCAD = 0
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "Tabela de Condições de Trabalho")
            GoTo Sair_Imprimir_Relato_Esocial_Condicao_Diferenciada_Listagem
        End If

        For CONTADOR = 0 To xTabCAD.Rows.Count - 1
            'Barra
            Call Pbar1_Rotina()

            xRow_CAD = xTabCAD.Rows(CONTADOR)

            ' An employee passes when no manual selection exists (ELselREG is 0) or when its
            ' registro appears in mselREG(1..ELselREG).
            zOK = 1
            If ELselREG > 0 Then
                zOK = 0
                For i = 1 To ELselREG
                    If mselREG(i) = xRow_CAD("registro") Then
                        zOK = 1
                        Exit For
                    End If
                Next
            End If

            If zOK = 1 Then

                ' The employee's first xTabREG row whose data1i lies inside the inclusive period
                ' is used. Exit For leaves xRow_REG on that row, which the printing block relies
                ' on, so only one condition per employee is listed even when several fall in the
                ' period.
                zOK = 0
                For i = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(i)
                    '
                    If xRow_REG("registro") = xRow_CAD("registro") Then
                        If xRow_REG("data1i") >= ww1mm And xRow_REG("data1i") <= ww1aa Then
                            zOK = 1
                            Exit For
                        End If
                    End If
                Next

            End If

            If zOK = 1 Then
                wwsNew(11) = " "
                ' A situacao of D is shown as a D between registro and name; any other value
                ' leaves a blank there.
                If xRow_CAD("situacao") = "D" Then wwsNew(11) = "D"

                Call ZeroAntes(xRow_CAD("registro"), 6)

                Call BarraData(xRow_REG("data1i"), "I")
                wwsNew(31) = wd

                ' A zero or blank end date prints ten spaces, so the columns after it stay aligned
                ' under the header.
                If Val(xRow_REG("data1f")) > 0 Then
                    Call BarraData(xRow_REG("data1f"), "I")
                    wwsNew(32) = wd
                Else
                    wwsNew(32) = Space(10)
                End If
                Call Nova_Linha()
                ' The name is cut to 40 characters and padded to 44 columns, so a 3-character name
                ' is followed by 41 spaces, then the start and end dates.
                mLinhas(ELmLinhas) = CampoZero + "-" + wwsNew(11) + "-" + RTrim(Mid(xRow_CAD("nome"), 1, 40)) + Space(44 - (Len(RTrim(RTrim(Mid(xRow_CAD("nome"), 1, 40)))))) + wwsNew(31) + "  " + wwsNew(32) + "   "

                ' comentario holds two fixed slices: characters 1-15 go under Intensidade, padded
                ' to 18 columns, and characters 21-65 go under Tecnica Utilizada. A null
                ' comentario leaves both blank.
                wwsNew(41) = Space(15)
                wwsNew(42) = Space(40)
                If Not xRow_REG.IsNull("comentario") Then
                    wwsNew(41) = Mid(xRow_REG("comentario"), 1, 15)
                    wwsNew(42) = Mid(xRow_REG("comentario"), 21, 45)
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + RTrim(wwsNew(41)) + Space(18 - (Len(RTrim(wwsNew(41))))) + RTrim(wwsNew(42))

                ' The first two characters of campotxt16 pick the condition type from
                ' mCondDiferente(1..9), and only the first match is printed.
                For i = 1 To 9
                    If Mid(xRow_REG("campotxt16"), 1, 2) = Mid(mCondDiferente(i), 1, 2) Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(10) + "Tipo da Condição de Trabalho: " + RTrim(mCondDiferente(i))
                        Exit For
                    End If
                Next
                ' Characters 4-7 of campotxt16 are matched against the first four characters of
                ' each group 7 entry; with no Exit For, every matching entry gets its own line.
                For i = 1 To ELeSocial(7)
                    If RTrim(Mid(xRow_REG("campotxt16"), 4, 4)) = RTrim(Mid(mEsocial(7, i), 1, 4)) Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(10) + "Agente Nocivo...............: " + RTrim(Mid(mEsocial(7, i), 1, 80))
                    End If
                Next

                ' Character 1 of campotxt24 is the EPC code and character 3 the EPI code; any
                ' value other than 0, 1 or 2 prints no line for that code.
                If Mid(xRow_REG("campotxt24"), 1, 1) = "0" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "EPC:  0 - NÃO APLICAVEL"
                End If
                If Mid(xRow_REG("campotxt24"), 1, 1) = "1" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "EPC:  1 - EFICAZ"
                End If
                If Mid(xRow_REG("campotxt24"), 1, 1) = "2" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "EPC:  2 - NÃO EFICAZ"
                End If

                If Mid(xRow_REG("campotxt24"), 3, 1) = "0" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "EPI:  0 - NÃO APLICAVEL"
                End If
                If Mid(xRow_REG("campotxt24"), 3, 1) = "1" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "EPI:  1 - EFICAZ"
                End If
                If Mid(xRow_REG("campotxt24"), 3, 1) = "2" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "EPI:  2 - NÃO EFICAZ"
                End If

                ' Unless the EPI code is 0, characters 4-8 give five answers paired with
                ' mEPI(1..5), and anything but S prints NÃO. Texts over 105 characters are cut and
                ' end with "...". The loop reuses wwsNew(1..5), whose dates were already consumed
                ' above.
                If Mid(xRow_REG("campotxt24"), 3, 1) <> "0" Then
                    ' incluido em 10/08/2020
                    For i = 1 To 5
                        If Mid(xRow_REG("campotxt24"), 3 + i, 1) = "S" Then
                            wwsNew(i) = "SIM"
                        Else
                            wwsNew(i) = "NÃO"
                        End If
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(10) + "EPI:  " + wwsNew(i) + " = " + RTrim(Mid(mEPI(i), 1, 105))
                        If Len(RTrim(mEPI(i))) > 105 Then
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "..."
                        End If
                    Next
                End If

                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                ' k counts printed employees, not scanned ones, and feeds the footer total.
                k = k + 1
            End If
        Next

Sair_Imprimir_Relato_Esocial_Condicao_Diferenciada_Listagem:

        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "   Quantidade desta Listagem: " + Str(k)

        Call Imprimir_Frm400_Menu_Preferencias()

        ' Runs on both the normal path and the early exits, including the one taken before the
        ' flag was set.
        Leitura_Unica_TABREG = 0
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem das Condições de Trabalho Diferenciadas entre " + Frm400x.lbl404b.Text
        ELLocal -= 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    ''' <summary>
    ''' Lists the xTabREG rows whose data1i lies inside the lbl404b period, one line each with
    ''' process number, date, author, type and decision, followed by a total.
    ''' </summary>
    Public Sub Imprimir_Relato_Esocial_Processos()
        Dim zOK As Short = 0
        Dim i As Short = 0
        Dim ww1aa As String = ""
        Dim ww1mm As String = ""

        Dim CONTADOR As Integer
        Dim k As Short

        ELLocal += 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Relato_Esocial_Processos"

        Memo = 0

        wwsNew(1) = Mid(Frm400x.lbl404b.Text, 1, 10)
        Call Texto_Numero(wwsNew(1))
        ww1mm = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

        wwsNew(2) = Mid(Frm400x.lbl404b.Text, 14, 10)
        Call Texto_Numero(wwsNew(2))
        ww1aa = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

        Cabec0 = 0
        Cabec1 = "Relacao dos Processos Registrados no Periodo " + Frm400x.lbl404b.Text
        Cabec2 = "Numero do Processo          Data  do    Autor--------------   Tipo--------  Decisão"
        Cabec3 = "                            Processo "

        ' Paired with the call using 2 at the exit label, which every path reaches, including both
        ' early exits.
        Call EvitaDUP_Aviso_em_Processamento(1, Cabec1)

        Call SQLTexto_Frm400_TabCAD()

        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
            GoTo Sair_Imprimir_Relato_Esocial_Processos
        End If

        'Barra
        ContadorMAX = xTabCAD.Rows.Count

        nTabREG = 0

        Call Leitura_TabREG(0, 102, 2, "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i")
        Leitura_Unica_TABREG = 1
        Acesso_TabCAD = 0
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "TABELA DE PROCESSOS")
            GoTo Sair_Imprimir_Relato_Esocial_Processos
        End If

        ' The rows of xTabREG dated in the period of line 4 are listed. xTabCAD is only checked
        ' for being empty.
        For CONTADOR = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(CONTADOR)
            '
            zOK = IIf(xRow_REG("data1i") >= ww1mm And xRow_REG("data1i") <= ww1aa, 1, 0)
            If zOK = 1 Then

                wwsNew(11) = " "
                ' The labels are cleared for each row, so an unknown code prints blank rather than
                ' the previous row's value.
                wwsNew(21) = "" : wwsNew(22) = "" : wwsNew(23) = ""

                Call BarraData(xRow_REG("data1i"), "I")

                'classe - outro - incluido em 13/04/2021
                ' As 2-F-1 writes campotxt16: autoria at 7, tipo at 8, the suspension code at 9-10
                ' (printed as FrmProcessos lists it).
                If Mid(xRow_REG("campotxt16"), 7, 1) = "1" Then wwsNew(21) = "Contribuinte    "
                If Mid(xRow_REG("campotxt16"), 7, 1) = "2" Then wwsNew(21) = "Outra Entidade  "
                If Mid(xRow_REG("campotxt16"), 8, 1) = "1" Then wwsNew(22) = "Administrativo  "
                If Mid(xRow_REG("campotxt16"), 8, 1) = "2" Then wwsNew(22) = "Judiciário      "
                If Mid(xRow_REG("campotxt16"), 8, 1) = "3" Then wwsNew(22) = "Num.Benefício   "
                ' The decision list is filled only when empty. Every item whose first two
                ' characters equal characters 9-10 of campotxt16 overwrites wwsNew(23), so the
                ' last match is the one printed.
                If FrmProcessosx.ListDecisao.Items.Count = 0 Then Call Preenche_FrmProcessos()
                For Each wDecisao As String In FrmProcessosx.ListDecisao.Items
                    If Mid(wDecisao, 1, 2) = Mid(xRow_REG("campotxt16"), 9, 2) Then wwsNew(23) = wDecisao
                Next

                Call Nova_Linha()
                ' The process number is padded to 28 columns, and wd comes from the BarraData call
                ' above. Each label is trimmed and padded with spaces to fill 25 columns.
                mLinhas(ELmLinhas) = RTrim(xRow_REG("campotxt24")) + Space(28 - Len(RTrim(xRow_REG("campotxt24")))) + wd + Space(2) + RTrim(wwsNew(21)) + Space(25 - Len(RTrim(wwsNew(21)))) + RTrim(wwsNew(22)) + Space(25 - Len(RTrim(wwsNew(22)))) + wwsNew(23)

                ' k counts only the rows inside the period, which the footer reports as the
                ' process total.
                k = k + 1
            End If
        Next

Sair_Imprimir_Relato_Esocial_Processos:

        Call EvitaDUP_Aviso_em_Processamento(2, "")

        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos

        Call Nova_Linha()
        mLinhas(ELmLinhas) = "   Total de Processos..:" + Str(k)

        Call Imprimir_Frm400_Menu_Preferencias()

        Leitura_Unica_TABREG = 0
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem dos Processos Registrados entre " + Frm400x.lbl404b.Text
        ELLocal -= 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    ''' <summary>
    ''' The body is empty, so a call returns without writing lines or changing ELLocal.
    ''' </summary>
    Public Sub Imprimir_Relato_Esocial_ASO_ate_2021()
    End Sub

End Module
