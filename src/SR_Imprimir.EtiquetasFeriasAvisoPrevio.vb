' Builds and prints sheets of CTPS labels for employees. One routine lists each employee's latest
' vacation period. The other writes a fixed notice text with the projected aviso prévio date and
' the last day worked. Both take the employee rows that SQLTexto_Frm400_TabCAD leaves in xTabCAD
' and filter them by the mselREG selection or by situacao and vinculo. Each label is appended as
' fixed-width lines to the shared mLinhas buffer through Nova_Linha, and every line ends with two
' zero-padded positions: wwsNew(72) across and wwsNew(71) down. A sheet prints through the hidden
' FrmPRINTx as soon as it fills, and a final print after the loop sends whatever is still
' buffered.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module SR_Imprimir

    ''' <summary>
    ''' Lays out labels three per row and 21 rows per sheet. Each label holds the employee number
    ''' and name, the latest vacation and acquisition periods from TabREG, a separator and the
    ''' company name. Labels fill left to right across a row, then the next row starts 100 below the
    ''' previous row's top. A sheet prints as soon as its 63rd label is added.
    ''' </summary>
    Public Sub Imprimir_Etiqueta_CTPS_FERIAS()

        ' Pushes this routine's name onto the LocalPro stack; the matching pop at the end keeps
        ' ELLocal from going below 0.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Etiqueta_CTPS_FERIAS"

        Dim I As Short = 0

        Dim Op As Integer = 0
        Dim mReg As String = ""

        Dim ImpLinhaAtual As Short = 10
        Dim mImpLinhaAtual As Short = 0
        Dim FolhaColunaAtual As Short = 0
        Dim FolhaLinhaAtual As Short = 25

        Dim FolhaEtiquetasPorLinha As Short = 0
        Dim PaginaLinhaAtual As Short = 0
        Dim FolhaEtiquetaAtual As Short = 0
        Dim LinhasPorFolha As Short = 21
        Dim EtiquetasPorLinha As Short = 3
        Dim PaginaEtiquetaAtual As Short = 0

        Dim WhereTabFunc As String = ""
        Dim A_Achar As Integer = 0
        Dim c As Short = 0
        Dim j As Short = 0

        Memo = 0
        Cabec0 = 999
        FolhaEtiquetasPorLinha = Val(Frm400x.lbl407b.Text)
        PaginaLinhaAtual = Val(Frm400x.lbl408b.Text)   'ini 25; multiplica por 0.04 = 1 12/0,04 =  300
        ' ZeroAntes leaves its padded result in CampoZero, so the starting across position from
        ' lbl408b becomes the 5-digit wwsNew(72) field carried by every line of the first label.
        ZeroAntes(PaginaLinhaAtual, 5)
        wwsNew(72) = CampoZero
        ' FolhaLinhaAtual starts at the same lbl408b value and is the counter that steps across;
        ' whenever it returns to this value it is padded again into wwsNew(72).
        FolhaLinhaAtual = Val(Frm400x.lbl408b.Text)


        Frm200_Mensagem1("Aguarde: PREPARANDO ARQUIVOS PARA EMISSÃO DA ETIQUETA")


        '=========================================================================
        ' PREPARA ETIQUETA
        '=========================================================================
        SQLTexto_Frm400_TabCAD()
        WhereTabFunc = VB.Mid(Frm400x.lbl401b.Text, 1, 2)

        Leitura_TabFuncao(0)

        Acesso_TABTAB = 0
        TabTab = 3
        Leitura_TABTAB("", "acesso")


        ' The progress bar is sized to the full employee count, and Pbar1_Rotina advances it once
        ' per row, including rows the filter skips.
        Pbar1_Prepara(xTabCAD.Rows.Count)
        Frm200_Mensagem1("Aguarde: EMISSÃO DA ETIQUETA CTPS - FÉRIAS")


        '-------------------------------------------------------------------------
        For Op = 0 To xTabCAD.Rows.Count - 1
            '-------------------------------------------------------------------------
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(Op)
            Acesso_TabCAD = xRow_CAD("registro")

            ' With an explicit selection (ELselREG > 0), OK ends as 1 only when the registro
            ' appears in mselREG(1..ELselREG).
            OK = 1
            If ELselREG > 0 Then
                OK = 0
                For j = 1 To ELselREG
                    If mselREG(j) = xRow_CAD("registro") Then
                        OK = 1
                        Exit For
                    End If
                Next
            End If
            ' Without a selection, only rows with situacao other than D and vinculo below 80 pass.
            ' With a selection, any listed employee passes whatever its situacao or vinculo. The
            ' empty Then lets the Else jump to Prox_CAD.
            If (ELselREG = 0 And xRow_CAD("situacao") <> "D" And xRow_CAD("vinculo") < 80) Or (OK = 1 And ELselREG > 0) Then
            Else
                GoTo Prox_CAD
            End If


            '-------------------------------------------------------------------------
            nTabREG = 0
            ' Sorting by data1i DESC puts the latest record in row 0, the only one used; an
            ' employee with no records gets c = 0 and no label.
            Leitura_TabREG(xRow_CAD("registro"), 3, 1, "", "", "", "", "", "", "", "", "", "data1i DESC")

            ' VERIFICA PROGRAMAÇÃO DE FÉRIAS
            '-------------------------------------------------------------------------
            c = 1
            If xTabREG.Rows.Count > 0 Then
                xRow_REG = xTabREG.Rows(0)
                If xRow_REG("data1i") = "11110101" Then
                    BarraData(xRow_REG("data1i"), "I")
                Else
                    BarraData(xRow_REG("data1i"), "I")
                End If
            Else
                c = 0
            End If

            If c = 1 Then
                ' When chk406 is checked, the label also needs the latest data1i to fall between
                ' FolhaUSU_DataI and FolhaUSU_DataF. Resultado is preset to a non-matching value
                ' so that a DENTRO left by an earlier call cannot pass.
                If Frm400x.chk406.Checked = True Then
                    c = 0
                    Resultado = "III"
                    EntreDatas(xRow_REG("data1i"), FolhaUSU_DataI, FolhaUSU_DataF)
                    If Resultado = "DENTRO" Then c = 1
                End If
                '-------------------------------------------------------------------------
            End If

            ' The label's top is saved in mImpLinhaAtual before any line is written; the next
            ' label in the same row restarts from it, and a new row starts 100 below it.
            If c = 1 Then
                '-------------------------------------------------------------------------
                mImpLinhaAtual = ImpLinhaAtual

                ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(100) = CampoZero

                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                ' First line: registro padded to 6 digits, a hyphen and the trimmed name, written
                ' at the top position itself with no step first.
                mLinhas(ELmLinhas) = wwsNew(100) + "-" + VB.RTrim(xRow_CAD("nome"))

                ' Each line is padded with spaces to column 200, then gets the fixed marker and
                ' the two 5-digit positions, across then down. Text must stay under 200
                ' characters, since Space throws for a negative count.
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)


                wwsNew(101) = wwsNew(1)


                ' BarraData leaves its formatted date in wd, so each result is copied to
                ' wwsNew(31) through (34) before the next call overwrites it.
                BarraData(xRow_REG("data1i"), "I")
                wwsNew(31) = wd
                BarraData(xRow_REG("data1f"), "I")
                wwsNew(32) = wd
                BarraData(xRow_REG("data2i"), "I")
                wwsNew(33) = wd
                BarraData(xRow_REG("data2f"), "I")
                wwsNew(34) = wd

                ' Lines step down within the label. For example, from top 10 the name is at 10,
                ' gozo at 20, aquisitivo at 30, the separator at 60 after its larger step, and the
                ' company at 70.
                ImpLinhaAtual = ImpLinhaAtual + 10
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = "Período Gozo: " & wwsNew(31) & " a " & wwsNew(32)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                ImpLinhaAtual = ImpLinhaAtual + 10
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = "Aquisitivo..: " & wwsNew(33) & " a " & wwsNew(34)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                wwsNew(100) = "----------------------------------------"
                ImpLinhaAtual = ImpLinhaAtual + 30
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                ' The company name is cut to 40 characters. When its trimmed length is under 36,
                ' it is centred by prefixing half the spare width: a 20-character name gets 10
                ' spaces.
                wwsNew(100) = VB.Mid(xRow_EMP("razaosocial"), 1, 40)
                If VB.Len(VB.RTrim(VB.Mid(xRow_EMP("razaosocial"), 1, 40))) < 36 Then
                    wwsNew(100) = Space((40 - VB.Len(VB.RTrim(VB.Mid(xRow_EMP("razaosocial"), 1, 40)))) / 2) & VB.RTrim(VB.Mid(xRow_EMP("razaosocial"), 1, 40))
                End If
                ImpLinhaAtual = ImpLinhaAtual + 10
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()

                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)
                '-------------------------------------------------------------------------
                If Val(Frm400x.lbl409b.Text) > 0 Then
                    ' lbl409b adds that many empty buffer lines after each label; they carry no
                    ' position fields.
                    For j = 1 To Val(Frm400x.lbl409b.Text)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                    Next
                End If
                '-------------------------------------------------------------------------
                FolhaColunaAtual = FolhaColunaAtual + 1
                ' FolhaColunaAtual counts labels on the current sheet. The sheet holds
                ' LinhasPorFolha * EtiquetasPorLinha = 63 labels, and the label that brings the
                ' count to 63 triggers printing.
                If FolhaColunaAtual < LinhasPorFolha * EtiquetasPorLinha Then
                    '-- MONTA ETIQUETAS
                    If PaginaEtiquetaAtual = (EtiquetasPorLinha - 1) Then
                        ' After the third label of a row, the across position returns to the
                        ' lbl408b start and the down position moves 100 below the row's top.
                        ' LinhasHextra grows by 20 per completed row.
                        PaginaEtiquetaAtual = 0
                        LinhasHextra = LinhasHextra + 20
                        FolhaLinhaAtual = Val(Frm400x.lbl408b.Text)   'ini 25; multiplica por 0.04 = 1 12/0,04 =  300
                        ZeroAntes(FolhaLinhaAtual, 5)
                        wwsNew(72) = CampoZero
                        ImpLinhaAtual = mImpLinhaAtual + 100
                    Else
                        ' Otherwise the next label sits 270 further across at the same top; with a
                        ' start of 25, the three columns are at 25, 295 and 565.
                        FolhaLinhaAtual = FolhaLinhaAtual + 270
                        ImpLinhaAtual = mImpLinhaAtual
                        PaginaEtiquetaAtual = PaginaEtiquetaAtual + 1
                        ZeroAntes(FolhaLinhaAtual, 5)
                        wwsNew(72) = CampoZero
                    End If
                Else
                    ' Sheet full: the counters and LinhasHextra reset and the buffered lines print
                    ' through the hidden FrmPRINTx. The next sheet starts from top 10 at the start
                    ' column.
                    FolhaColunaAtual = 0
                    PaginaEtiquetaAtual = 0
                    LinhasHextra = 0
                    LinhaEstaPaginaI = 0 : LinhaEstaPaginaF = 100
                    FrmPRINTx.Text = "Lannelor - Etiqueta para Cartão de Ponto"
                    Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Visible = False
                    FrmPRINTx.PrintDoc1.Print()
                    ' ELmLinhas is cleared only after PrintDoc1.Print, since the buffered lines
                    ' are still needed for this sheet; clearing it empties the buffer for the next
                    ' one.
                    ELmLinhas = 0
                    FolhaLinhaAtual = Val(Frm400x.lbl408b.Text)   'ini 25; multiplica por 0.04 = 1 12/0,04 =  300

                    ZeroAntes(FolhaLinhaAtual, 5)
                    wwsNew(72) = CampoZero
                    ImpLinhaAtual = 10
                End If

            End If
Prox_CAD:
        Next

        ' After the loop, the partially filled last sheet prints with the same range settings as a
        ' mid-loop sheet.
        Frm200_Mensagem2()

        LinhaEstaPaginaI = 0 : LinhaEstaPaginaF = 100
        FrmPRINTx.Text = "Lannelor - Etiqueta para CTPS - SALÁRIOartão de Ponto"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Visible = False
        FrmPRINTx.PrintDoc1.Print()


        Call Load_Frm200()

        '====LogDeErro 
        '==============================================
        ELLocal -= 1
        ' Pops the LocalPro entry pushed at entry; the floor at 0 keeps an unbalanced count from
        ' going negative.
        If ELLocal < 0 Then ELLocal = 0
        '==============================================

    End Sub

    ''' <summary>
    ''' Prints an aviso prévio label for each filtered employee. It holds the number and name, a
    ''' fixed notice text, the projected date (datademissao plus the quantities of verbas 61 and 69
    ''' from TabMOV) and datademissao as the last day worked. Lines are 15 apart and labels 260
    ''' apart across a row of three. With 7 rows, a sheet prints at its 21st label. The processing
    ''' notice opened before the loop is closed after it.
    ''' </summary>
    Public Sub Imprimir_Etiqueta_CTPS_AvisoPrevio()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Etiqueta_CTPS_AvisoPrevio"

        Dim I As Short = 0

        Dim Op As Integer = 0
        Dim mReg As String = ""

        Dim ImpLinhaAtual As Short = 10
        Dim mImpLinhaAtual As Short = 0
        Dim ImpLinhaTopo As Short = 0
        Dim FolhaColunaAtual As Short = 0
        Dim FolhaLinhaAtual As Short = 25

        Dim FolhaEtiquetasPorLinha As Short = 0
        Dim PaginaLinhaAtual As Short = 0
        Dim FolhaEtiquetaAtual As Short = 0
        Dim LinhasPorFolha As Short = 7
        Dim EtiquetasPorLinha As Short = 3
        Dim PaginaEtiquetaAtual As Short = 0

        Dim WhereTabFunc As String = ""
        Dim A_Achar As Integer = 0
        Dim c As Short = 0
        Dim j As Short = 0

        Memo = 0
        Cabec0 = 999
        FolhaEtiquetasPorLinha = Val(Frm400x.lbl407b.Text)
        PaginaLinhaAtual = Val(Frm400x.lbl408b.Text)   'ini 25; multiplica por 0.04 = 1 12/0,04 =  300
        ZeroAntes(PaginaLinhaAtual, 5)
        wwsNew(72) = CampoZero
        FolhaLinhaAtual = Val(Frm400x.lbl408b.Text)
        ' FolhaLinhaAtual starts at the lbl408b value, and its 5-digit padding in wwsNew(72) is
        ' the across field of the first label.
        ZeroAntes(FolhaLinhaAtual, 5)
        wwsNew(72) = CampoZero


        '=========================================================================
        ' PREPARA ETIQUETA
        '=========================================================================
        EvitaDUP_Aviso_em_Processamento(1, "PREPARANDO ARQUIVOS PARA EMISSÃO DA ETIQUETA")


        SQLTexto_Frm400_TabCAD()
        WhereTabFunc = VB.Mid(Frm400x.lbl401b.Text, 1, 2)

        Leitura_TabFuncao(0)

        Acesso_TABTAB = 0
        TabTab = 3
        Leitura_TABTAB("", "acesso")


        Pbar1_Prepara(xTabCAD.Rows.Count)


        '-------------------------------------------------------------------------
        For Op = 0 To xTabCAD.Rows.Count - 1
            '-------------------------------------------------------------------------
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(Op)
            Acesso_TabCAD = xRow_CAD("registro")

            OK = 1
            If ELselREG > 0 Then
                OK = 0
                For j = 1 To ELselREG
                    If mselREG(j) = xRow_CAD("registro") Then
                        OK = 1
                        Exit For
                    End If
                Next
            End If
            ' Same filter as the vacation labels: a non-empty mselREG list decides alone;
            ' otherwise situacao D and vinculo 80 and above are left out.
            If (ELselREG = 0 And xRow_CAD("situacao") <> "D" And xRow_CAD("vinculo") < 80) Or (OK = 1 And ELselREG > 0) Then
            Else
                GoTo Prox_CAD
            End If


            '-------------------------------------------------------------------------
            nTabREG = 0
            ' The latest record found with arguments 5 and 0 is loaded into xRow_REG, but the
            ' label prints whether or not any record exists.
            Leitura_TabREG(xRow_CAD("registro"), 5, 0, "", "", "", "", "", "", "", "", "", "data1i DESC")
            If xTabREG.Rows.Count > 0 Then
                xRow_REG = xTabREG.Rows(0)
                If xRow_REG("data1i") = "11110101" Then
                    BarraData(xRow_REG("data1i"), "I")
                Else
                    BarraData(xRow_REG("data1i"), "I")
                End If
            End If


            ' c is set to 1 here, so every employee that passes the filter gets a label.
            c = 1
            If c = 1 Then
                '-------------------------------------------------------------------------
                ZeroAntes(xRow_CAD("registro"), 6)
                ' Unlike the vacation label, the name line is built before stepping, so it sits 15
                ' below the label's top.
                wwsNew(100) = CampoZero & "-" & VB.RTrim(xRow_CAD("nome"))

                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaTopo = ImpLinhaAtual
                ' Notice lines are 15 apart. mImpLinhaAtual is overwritten before each line, so it
                ' holds the position taken before the latest step. ImpLinhaTopo keeps the top.
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                wwsNew(100) = "CONFORME INSTRUÇÃO NORMATIVA No 15,"

                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)
                wwsNew(100) = "de 14/07/2010 DA SRT, A DATA PROJE-"

                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                '-------------------------------------------------------------------------
                MMOVq(61, 0) = 0 : MMOVq(69, 0) = 0
                ' MMOVq(61,0) and MMOVq(69,0) are cleared first, so an employee without those
                ' verbas adds 0 days instead of the previous employee's values. When a verba
                ' appears in more than one row, the later row's qtd wins.
                Leitura_TABMOV(0, 0, xRow_CAD("registro"), 0, 0, 0, "R", 0, "", -1, "")
                If xTabMOV.Rows.Count > 0 Then
                    For j = 0 To xTabMOV.Rows.Count - 1
                        xRow_MOV = xTabMOV.Rows(j)
                        If xRow_MOV("verba") = 61 Then MMOVq(61, 0) = xRow_MOV("qtd")

                        If xRow_MOV("verba") = 69 Then MMOVq(69, 0) = xRow_MOV("qtd")
                    Next
                End If

                w1s = wd : BarraData(w1s, "I")
                wwsNew(100) = "TADA DO AVISO PRÉVIO INDENIZADO É "
                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                ' Example: a datademissao with qtd 30 on verba 61 and 3 on verba 69 gives a date
                ' 33 days later, which Data_Xdias_Data leaves in wd.
                Data_Xdias_Data(xRow_CAD("datademissao"), MMOVq(61, 0) + MMOVq(69, 0), "I")
                w1s = wd : BarraData(w1s, "I")

                BarraData(xRow_CAD("datademissao"), "I")
                ' The BarraData call just above overwrites wd, so the projected date is computed
                ' again here and then formatted in place.
                Data_Xdias_Data(xRow_CAD("datademissao"), MMOVq(61, 0) + MMOVq(69, 0), "I")
                BarraData(wd, "I")
                ' The projected date opens this line, then the sentence goes on to the last day
                ' worked.
                wwsNew(100) = wd & " E A DATA DO ÚLTIMO DIA"
                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)


                Data_Xdias_Data(xRow_CAD("datademissao"), MMOVq(61, 0) + MMOVq(69, 0), "I")
                w1s = wd : BarraData(w1s, "I")
                wwsNew(100) = "EFETIVAMENTE TRABALHADO FOI "
                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                ' The last day worked is printed as datademissao itself, formatted through wd.
                BarraData(xRow_CAD("datademissao"), "I")
                wwsNew(100) = wd
                mImpLinhaAtual = ImpLinhaAtual
                ImpLinhaAtual = ImpLinhaAtual + 15
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(100)
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)

                mImpLinhaAtual = ImpLinhaAtual
                ' The separator drops 60 below the last text line. mImpLinhaAtual now holds that
                ' text line's position, top + 105, which the row change uses.
                ImpLinhaAtual = ImpLinhaAtual + 60
                ZeroAntes(ImpLinhaAtual, 5)
                wwsNew(71) = CampoZero
                Nova_Linha()
                mLinhas(ELmLinhas) = "----------------------------------------"
                mLinhas(ELmLinhas) = VB.RTrim(mLinhas(ELmLinhas)) _
                                    & Space(200 - VB.Len(VB.RTrim(mLinhas(ELmLinhas)))) _
                                    & "07        TXT 001             " & wwsNew(72) & wwsNew(71)
                '-------------------------------------------------------------------------

                FolhaColunaAtual = FolhaColunaAtual + 1
                ' 7 rows of 3 gives 21 labels per sheet, and the 21st label triggers printing.
                If FolhaColunaAtual < LinhasPorFolha * EtiquetasPorLinha Then
                    '-- MONTA ETIQUETAS
                    If PaginaEtiquetaAtual = (EtiquetasPorLinha - 1) Then
                        PaginaEtiquetaAtual = 0
                        LinhasHextra = LinhasHextra + 20
                        FolhaLinhaAtual = Val(Frm400x.lbl408b.Text)   'ini 25; multiplica por 0.04 = 1 12/0,04 =  300

                        ZeroAntes(FolhaLinhaAtual, 5)
                        wwsNew(72) = CampoZero
                        ' A new row starts 100 below mImpLinhaAtual, not below the top: from top
                        ' 10 the last text line is at 115, so the next row's top is 215 and its
                        ' name line is at 230.
                        ImpLinhaAtual = mImpLinhaAtual + 100
                    Else
                        ' Notice labels sit 260 apart across the row, at the same top.
                        FolhaLinhaAtual = FolhaLinhaAtual + 260
                        ImpLinhaAtual = ImpLinhaTopo
                        PaginaEtiquetaAtual = PaginaEtiquetaAtual + 1
                        ZeroAntes(FolhaLinhaAtual, 5)
                        wwsNew(72) = CampoZero
                    End If
                Else
                    ' As with the vacation labels, the counters reset, the sheet prints and the
                    ' buffer empties; ImpLinhaAtual returns to 10 and the across position to its
                    ' start.
                    FolhaColunaAtual = 0
                    PaginaEtiquetaAtual = 0
                    LinhasHextra = 0
                    LinhaEstaPaginaI = 0 : LinhaEstaPaginaF = 100
                    FrmPRINTx.Text = "Lannelor - Etiqueta para Cartão de Ponto"
                    Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Visible = False
                    FrmPRINTx.PrintDoc1.Print()
                    ELmLinhas = 0
                    FolhaLinhaAtual = Val(Frm400x.lbl408b.Text)   'ini 25; multiplica por 0.04 = 1 12/0,04 =  300

                    ZeroAntes(FolhaLinhaAtual, 5)
                    wwsNew(72) = CampoZero
                    ImpLinhaAtual = 10
                End If

            End If
Prox_CAD:
        Next

        ' PrtFonteTAM is set to 7 just before the processing notice closes and the last sheet
        ' prints.
        PrtFonteTAM = 7
        ' Closes the processing notice opened with mode 1 before the loop.
        EvitaDUP_Aviso_em_Processamento(2, "")

        LinhaEstaPaginaI = 0 : LinhaEstaPaginaF = 100
        FrmPRINTx.Text = "Lannelor - Etiqueta para CTPS - AVISO PRÉVIO"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Visible = False
        ' The remaining labels print even when fewer than 21 are buffered.
        FrmPRINTx.PrintDoc1.Print()


        Call Load_Frm200()

        '====LogDeErro 
        '==============================================
        ELLocal -= 1
        ' Pops the LocalPro entry pushed at entry, never letting ELLocal go below 0.
        If ELLocal < 0 Then ELLocal = 0
        '==============================================

    End Sub

End Module
