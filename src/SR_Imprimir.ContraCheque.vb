' Builds payslips, advance receipts or holiday receipts as fixed-width text lines in the shared
' buffer mLinhas, one block per employee row of xTabCAD, with the kind of document chosen by
' Opcao. It first works out the payroll period and loads verbs, banks, messages and the period's
' movements. Then, for each included employee, it writes a header, verb lines, totals, payment
' details, notes, messages and a signature. Helpers hand results back through globals: Nova_Linha
' advances ELmLinhas before each mLinhas write, Pontua leaves formatted amounts in wwsNew(1),
' ZeroAntes leaves CampoZero and BarraData leaves wd. It can put two slips on one sheet, repeat a
' slip, mail it, and finally hands holiday receipts to the print or PDF form.
Partial Module SR_Imprimir
    Public Sub Imprimir_ContraCheque()

        ' Pushes a trace entry onto LocalPro. The pop at the end of the method lowers ELLocal
        ' again and clamps it at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir: Imprimir_ContraCheque"

        ' When two slips share a sheet (chk407), s is the slot on the current sheet: 0 for the top
        ' slip, 1 for the bottom one. It is reset whenever a sheet is closed with the ". ."
        ' marker.
        Dim s As Short = 0
        Dim QtdAfasta As Integer = 0
        Dim wwCABEC2 As String = ""
        Dim Qtd_Linhas_Papel_Anterior As Short = 0
        Dim w6 As Short = 0
        ' Counts the verb lines printed for the current slip while chk407 is checked. After a pass
        ' that leaves it above 11, the slip is too long to share a sheet.
        Dim wwImprimir As Short = 0
        Dim sn As Short = 0
        Dim ELFgts As Short = 0

        'SD939 - Rendimentos Elegíveis
        Dim mVerba(4) As Short
        'SD939 - NOMEVERBA 
        Dim mNomeVerba(4) As String

        Dim w7 As Short = 0
        Dim w8 As Short = 0
        Dim wTemVerba As Short = 0
        Dim ELIncluir As Short = 0
        Dim wAchouAfasta As Short = 0
        Dim wwTemCabec2 As Short = 0
        Dim wAchouFerias As Short = 0
        Dim w_flag_Filial_Mae As Integer = 0
        ' Amounts for the up to four advance verbs, indexed 1 to 4 in step with mVerba and
        ' mNomeVerba. Element 0 is never used.
        Dim mValor(4) As Long
        Dim wTipoConta As String = ""
        Dim CampoDias As String = ""
        Dim wTitulo As String = ""
        Dim wtipofolha As String = ""
        Dim wTemAdiantamento As Short = 0
        ' Vri1 is the employee's existing verb 165 amount, added to slot 1. Vri3 is the signed sum
        ' of slot verbs below 165, later made positive.
        Dim ContraCheque_Vri1 As Long = 0
        Dim ContraCheque_Vri3 As Long = 0
        ' ELFim takes ELmLinhas before each employee's block is written, so the mailing step can
        ' copy just that employee's lines up to wUltimaLinha.
        Dim wUltimaLinha As Short = 1
        Dim ELFim As Integer = 1
        Dim i, n1, n2 As Integer
        Dim n3 As Short = 0
        Dim ELNomea As Short = 0
        Dim wQtdContraCheques As Short = 0

        ' Sets the busy flag and shows the processing notice. Both are cleared together near the
        ' end of the method.
        db_Flag = 1
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Emissão dos Contra Cheques")

        ' Runs before xTabCAD, the employee table walked by the main loop, is first read.
        SQLTexto_Frm400_TabCAD()

        Dim ELaux As Short
        Dim ELx, wLinhaInicio As Integer

        Dim wTotalFuncionarios As Short = 0
        ' chk411 turns on both the per-employee mailing after each slip and the extra
        ' holiday-payment notice printed under the slip.
        If Frm400x.chk411.Checked = True Then wTotalFuncionarios = 1

        ' mVerbas holds one fixed-width record per verb code, read by position. Positions 5-24
        ' hold the short name, 5-44 or 45-64 longer names, 65 the "V" flag, 66 the "+"/"-" sign,
        ' and 91-93 and 94-96 codes. A blank first entry means the table has not been filled yet.
        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()

        wtipofolha = Mid(Frm400x.lbl401b.Text, 1, 2)

        Cabec2 = "*"
        Cabec3 = "*"

        ' The buffer is cleared only in holiday mode. Slip and receipt modes append after whatever
        ' lines mLinhas already holds.
        If Opcao <> "RELATO_CONTRACHEQUE" And Opcao <> "CALC_ADIANTA_RECIBO" Then ELmLinhas = 0

        Memo = 0

        ' Linha1Reg is set to the first buffer line of each slip. Qtd_Linhas_Esta_Pagina counts
        ' the lines used by the current slip or half sheet.
        Linha1Reg = 0
        Linha2Reg = 0
        Qtd_Linhas_Esta_Pagina = 0

        ' FolhaCALC (YYYYMM) starts as the user's payroll period. The slip branch below may swap
        ' in the label's period.
        FolhaCALC = FolhaUSU
        FolhaCALC_Tipo = FolhaUSU_Tipo

        'SD3428 - Emitir Contra Cheque em A4
        Qtd_Linhas_Papel_Anterior = Qtd_Linhas_Papel
        'SD3318 
        If Qtd_Linhas_Papel < 100 Then Qtd_Linhas_Papel = 100

        ' With two slips per sheet the page length is 110, so the half-page test and the padding
        ' below use 55 lines.
        If Frm400x.chk407.Checked = True Then
            Qtd_Linhas_Papel = 100
            'SD3425 - Emitir 2 contracheques em uma folha
            Qtd_Linhas_Papel = 110
        End If

        ' Only monthly slips derive the period from the label. Receipt and holiday modes keep the
        ' user's period and its date range.
        If Opcao <> "CALC_ADIANTA_RECIBO" And Opcao <> "RELATO_CONTRACHEQUE_FERIAS" Then

            ' lbl405b reads as the main menu's payroll caption: "AAAA Mes Março", the month name from 10.
            Mes_Numero(RTrim(Mid(Frm400x.lbl405b.Text, 10, 12)))

            FolhaCALC_Tipo = "N"
            ' The type is read from fixed positions in lbl405b: "13.Salá" at 6-12 gives "I",
            ' "ADIANTA" at 17-23 gives "A", and anything else stays "N".
            If Mid(Frm400x.lbl405b.Text, 6, 7) = "13.Salá" Then
                FolhaCALC_Tipo = "I"
                wwsNew(1) = Mid(FolhaUSU_DataF, 5, 2)
            End If
            If Mid(Frm400x.lbl405b.Text, 17, 7) = "ADIANTA" Then
                FolhaCALC_Tipo = "A"
                wwsNew(1) = Mid(FolhaUSU_DataF, 5, 2)
            End If

            ' The year comes from the first 4 characters of lbl405b and the month from wwsNew(1)
            ' (its name's, or FolhaUSU_DataF's for the 13th), giving YYYYMM.
            w1s = Mid(Frm400x.lbl405b.Text, 1, 4) & wwsNew(1)

            ' FolhaCALC changes only when the label period differs from FolhaUSU, so the start and
            ' end dates below describe whichever period will be printed.
            If FolhaUSU <> w1s Then FolhaCALC = w1s

            ' Str puts a leading space before a positive number, so Mid from position 2 takes the
            ' six digits YYYYMM. Appending "01" gives the first day as YYYYMMDD.
            FolhaCALC_DataI = Mid(Str(FolhaCALC), 2, 6) & "01"
            ' The last day comes from Mes, set by Mes_Numero above. Months 4, 6, 9 and 11 end on
            ' 30, the other listed months on 31. February ends on 29 when the year digits divide
            ' by 4 and on 28 otherwise. For any other Mes the end date is left untouched.
            If Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then
                FolhaCALC_DataF = Mid(Str(FolhaCALC), 2, 6) & "30"
            ElseIf Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                FolhaCALC_DataF = Mid(Str(FolhaCALC), 2, 6) & "31"
            ElseIf Mes = 2 Then
                If Val(Mid(Str(FolhaCALC), 2, 4)) Mod 4 = 0 Then
                    FolhaCALC_DataF = Mid(Str(FolhaCALC), 2, 6) & "29"
                Else
                    FolhaCALC_DataF = Mid(Str(FolhaCALC), 2, 6) & "28"
                End If
            End If
        End If

        ' nTabMOV = 2 sends this read of verb 165 movements to xTabMOV2. Setting it back to 0
        ' makes later reads fill xTabMOV again.
        If Opcao = "CALC_ADIANTA_RECIBO" Then
            nTabMOV = 2
            Leitura_TABMOV(0, _
                           0, _
                           0, _
                           FolhaCALC, FolhaCALC, _
                           165, "N", 0, "", -1, "registro")

            nTabMOV = 0

            If xTabMOV2.Rows.Count > 0 Then wTemAdiantamento = 1

            ' Verb codes come from lbl405b in three-character groups at positions 1, 5, 9 and 13.
            ' Val of a blank group is 0, which leaves that slot unused. Only slot 1 has a default.
            mVerba(1) = Val(Mid(Frm400x.lbl405b.Text, 1, 3))
            ' The month text comes from positions 22-33 of lbl404b and the year from positions
            ' 15-18.
            wTitulo = "RECIBO DE ADIANTAMENTO DE SALÁRIO - " & RTrim(Mid(Frm400x.lbl404b.Text, 22, 12)) & "/" & RTrim(Mid(Frm400x.lbl404b.Text, 15, 4))
            If mVerba(1) = 0 Then mVerba(1) = 161 'Salario Mensal 
            Leitura_TABVERBA_1VERBA(mVerba(1))
            xRow_Verba = xTabVerba.Rows(0)
            '
            'SD939 - Rendimentos Elegíveis - NOMEVERBA 
            mNomeVerba(1) = xRow_Verba("nomec")

            mVerba(2) = Val(Mid(Frm400x.lbl405b.Text, 5, 3))
            If mVerba(2) > 0 Then
                Leitura_TABVERBA_1VERBA(mVerba(2))
                xRow_Verba = xTabVerba.Rows(0)
                mNomeVerba(2) = xRow_Verba("nomec")

            End If
            '
            mVerba(3) = Val(Mid(Frm400x.lbl405b.Text, 9, 3))
            If mVerba(3) > 0 Then
                Leitura_TABVERBA_1VERBA(mVerba(3))
                xRow_Verba = xTabVerba.Rows(0)
                mNomeVerba(3) = xRow_Verba("nomec")

            End If
            '
            mVerba(4) = Val(Mid(Frm400x.lbl405b.Text, 13, 3))
            If mVerba(4) > 0 Then
                Leitura_TABVERBA_1VERBA(mVerba(4))
                xRow_Verba = xTabVerba.Rows(0)
                mNomeVerba(4) = xRow_Verba("nomec")

            End If
        ElseIf Opcao = "RELATO_CONTRACHEQUE" Then

            wwsNew(1) = "CONTRACHEQUE"
            ' For run types "A" and "1" the whole label is used as the title. Other runs show the
            ' month name at positions 10-21 and the year at positions 1-4.
            If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                wTitulo = wwsNew(1) & " - " & RTrim(Frm400x.lbl405b.Text)
            Else
                wTitulo = wwsNew(1) & " - " & RTrim(Mid(Frm400x.lbl405b.Text, 10, 12)) & " / " & RTrim(Mid(Frm400x.lbl405b.Text, 1, 4))
            End If
        ElseIf Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
            wTitulo = "RECIBO DE FERIAS"
        End If

        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()

        ' Fills xTabBanco, which the optional payment line searches by bank number.
        Leitura_TABBANCO(0)

        nTabREG = 2
        ' With nTabREG = 2 the type-11 records go to xTabREG2, which the message section scans for
        ' every employee. Resetting it to 0 sends later reads back to xTabREG.
        Leitura_TabREG(0, 11, 1, "", "", "", "", "", "", "", "", "", "acesso")
        nTabREG = 0

        p1 = 9900

        ' Loads every movement of the period into xTabMOV, ordered by registro, verba and
        ' complemento. The verb loop relies on this order to stop once it reaches a higher
        ' registro.
        Leitura_TABMOV(0, _
                       0, _
                       0, _
                       FolhaCALC, FolhaCALC, _
                       0, "", 0, "", -1, "registro, verba, complemento")


        ' Acesso_TabCAD = 0 makes the holiday and absence checks cover all employees. Their sorted
        ' lists (mselREG_Ferias, mselREG_AFASTA) are searched per employee later. The absence
        ' count is kept in QtdAfasta before the per-employee Verifica_AFASTAMENTO calls below.
        If Opcao = "RELATO_CONTRACHEQUE" Then
            Acesso_TabCAD = 0
            If Frm400x.chkTodasEmpresas.Checked = False Then Frm200_Mensagem1("Anotando todos os Funcionários que tiveram Férias")
            Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")

            If Frm400x.chkTodasEmpresas.Checked = False Then Frm200_Mensagem1("Anotando todos os Funcionários que tiveram Afastamentos")
            Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            QtdAfasta = ELselREG_AFASTA

            'SD939
            Leitura_TabTotal(0, FolhaCALC, FolhaUSU_SEQ, "", "")
        End If

        If Frm400x.chkTodasEmpresas.Checked = False Then Frm200_Mensagem1("Aguarde:  Emissão de Contracheques")
        ' With no employee rows the buffer gets only a blank line and the notice, and the loop is
        ' skipped.
        If xTabCAD.Rows.Count = 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
        Else

            ' The progress bar is prepared for the last row index and stepped once per employee.
            Pbar1_Prepara(xTabCAD.Rows.Count - 1)

            For i = 0 To xTabCAD.Rows.Count - 1

                Pbar1_Rotina()
                '
                xRow_CAD = xTabCAD.Rows(i)
                Acesso_TabCAD = xRow_CAD("registro")

                ELIncluir = 0

                Qtd_Linhas_Esta_Pagina = 0

                ' When a selection list exists (mselREG, 1 to ELselREG), only listed employees are
                ' included. Otherwise everyone is included, except that monthly slips skip
                ' dismissed employees whose dismissal month equals FolhaUSU.
                If ELselREG > 0 Then

                    For n1 = 1 To ELselREG
                        If mselREG(n1) = xRow_CAD("registro") Then
                            ELIncluir = 1
                            Exit For
                        End If
                    Next n1
                Else
                    ELIncluir = 1
                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        If xRow_CAD("situacao") = "D" Then
                            ' datademissao is YYYYMMDD, so its first six characters are compared
                            ' with the YYYYMM period.
                            If Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                                ELIncluir = 0
                            End If
                        End If
                    End If
                End If

                wwImprimir = 0

                'SD3443 
                ww1(161) = 0
                ww1(162) = 0
                ' Marks where this employee's lines will begin for the mailing copy.
                ELFim = ELmLinhas

                If ELIncluir = 1 Then

                    ' Inclusion is rebuilt from the data. Receipts need at least one slot verb
                    ' that matches the run type and sequence. The other modes only need the
                    ' period's movement table to be non-empty, whichever employee its rows belong
                    ' to.
                    ELIncluir = 0

                    'SD2607
                    ww1(14) = 0

                    'SD1954 - Adiantamento por Recisao
                    If Opcao = "CALC_ADIANTA_RECIBO" Then

                        ContraCheque_Vri1 = 0
                        If wTemAdiantamento = 1 Then
                            ' Linear search of the verb 165 rows. The first row of this employee
                            ' supplies the advance already paid.
                            For n1 = 0 To xTabMOV2.Rows.Count - 1
                                xRow_MOV2 = xTabMOV2.Rows(n1)
                                If xRow_MOV2("registro") = xRow_CAD("registro") Then
                                    ContraCheque_Vri1 = xRow_MOV2("valor")
                                    Exit For
                                End If
                            Next n1
                        End If

                        ContraCheque_Vri3 = 0

                        For n1 = 1 To 4
                            mValor(n1) = 0
                            If mVerba(n1) > 0 Then

                                ' Replaces xTabMOV with this employee's rows for one verb. Only
                                ' the first returned row is looked at.
                                Leitura_TABMOV(0, _
                                               0, _
                                               xRow_CAD("registro"), _
                                               FolhaCALC, FolhaCALC, _
                                               mVerba(n1), "", 0, "", -1, "acesso")
                                If xTabMOV.Rows.Count > 0 Then
                                    xRow_MOV = xTabMOV.Rows(0)
                                    ' A row counts only when its run type and sequence match the
                                    ' user's payroll. Other rows leave the slot at zero, so no
                                    ' receipt line is printed for it.
                                    If xRow_MOV("folhatipo") = FolhaUSU_Tipo And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then
                                        mValor(n1) = xRow_MOV("valor")
                                        ' Slot 1 also carries the earlier advance. Example: a row
                                        ' value of 150000 plus Vri1 of 50000 gives mValor(1) =
                                        ' 200000.
                                        If n1 = 1 Then mValor(n1) = xRow_MOV("valor") + ContraCheque_Vri1
                                        ' Verbs below 165 feed the net by the sign at position 66.
                                        ' "+" 100000 and "-" 30000 give 70000. A negative result
                                        ' such as -30000 becomes 30000 on the next line after the
                                        ' loop.
                                        If mVerba(n1) < 165 Then
                                            'SD3122
                                            If Mid(mVerbas(mVerba(n1)), 66, 1) = "+" Then
                                                ContraCheque_Vri3 = ContraCheque_Vri3 + xRow_MOV("valor")
                                            End If
                                            If Mid(mVerbas(mVerba(n1)), 66, 1) = "-" Then
                                                ContraCheque_Vri3 = ContraCheque_Vri3 - xRow_MOV("valor")
                                            End If
                                        End If

                                        ELIncluir = 1
                                    End If

                                End If
                            End If
                        Next n1
                        If ContraCheque_Vri3 < 0 Then ContraCheque_Vri3 = ContraCheque_Vri3 * -1
                    Else
                        ' Outside receipt mode, any row in the period's movements is enough to go
                        ' on. The row match is checked later, inside the verb loop.
                        If xTabMOV.Rows.Count > 0 Then

                            xRow_MOV = xTabMOV.Rows(0)
                            ELIncluir = 1

                        End If
                    End If
                End If
                ' Slips also need totals rows for this employee, period and sequence, and holiday
                ' receipts need type "F" totals. These Leitura_TabTotal calls refill xTabTOTAL,
                ' which the summary block reads.
                If ELIncluir = 1 Then
                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        ELIncluir = 0
                        'SD939 - Rendimentos Elegíveis - saber se existe totais
                        Leitura_TabTotal(xRow_CAD("registro"), FolhaCALC, FolhaUSU_SEQ, "", "")
                        If xTabTOTAL.Rows.Count > 0 Then ELIncluir = 1
                    ElseIf Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                        ELIncluir = 0
                        Leitura_TabTotal(xRow_CAD("registro"), FolhaCALC, 0, "F", "")
                        If xTabTOTAL.Rows.Count > 0 Then ELIncluir = 1
                    End If
                End If

                'SD583
                ' -1 means the address record was not looked up for this employee.
                wwTemCabec2 = -1
                If ELIncluir = 1 Then
                    ' For the two F10CliN values tested, and a lbl414b first character above "1",
                    ' inclusion depends on the employee's address record. Linha_Endereco_Tabreg
                    ' leaving "***" in wwsNew(11) means none was found.
                    If F10CliN = 369 Or F10CliN = 99698 Then
                        wwCABEC2 = ""
                        If Mid(Frm400x.lbl414b.Text, 1, 1) > "1" Then
                            ELIncluir = 0
                            wwTemCabec2 = 0
                            Leitura_Unica_TABREG6 = 2
                            nTabREG = 6
                            Linha_Endereco_Tabreg(1)
                            nTabREG = 0
                            If RTrim(wwsNew(11)) <> "***" Then
                                ELIncluir = 1
                                wwTemCabec2 = 1
                                wwCABEC2 = wwsNew(11)
                            End If
                        End If
                    End If
                End If

                ' Option "2" inverts the address filter. Employees with an address (1) are
                ' dropped, those looked up without one (0) are kept, and -1 leaves inclusion as it
                ' was.
                If Mid(Frm400x.lbl414b.Text, 1, 1) = "2" Then
                    If wwTemCabec2 = 1 Then
                        ELIncluir = 0
                    Else
                        If wwTemCabec2 = 0 Then
                            ELIncluir = 1
                        End If
                    End If
                End If

                If ELIncluir = 1 Then

                    wQtdContraCheques = wQtdContraCheques + 1
                    ' ww1(70) marks the buffer end before the header, so the next step adds
                    ' exactly the header's lines to the slip's line count.
                    ww1(70) = ELmLinhas
                    Linha1Reg = ELmLinhas + 1

                    ' The two calls differ only in the last character of the option string, "S"
                    ' for F10CliN 698 and "N" for everyone else.
                    If F10CliN = 698 Then
                        Cabecalho_1Reg(0, "NSS", "S", "S", wTitulo, "SSSSSSSS", "S", 1, "S", 128)
                    Else
                        Cabecalho_1Reg(0, "NSS", "S", "S", wTitulo, "SSSSSSSN", "S", 1, "S", 128)
                    End If

                    Qtd_Linhas_Esta_Pagina = Qtd_Linhas_Esta_Pagina + ELmLinhas - ww1(70)

                    If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                        '
                        nTabREG = 0
                        wAchouFerias = 0
                        ' Holiday rows (type 3) are read newest first by start date. The first row
                        ' for FolhaCALC whose start is not "99999999" supplies the enjoyment and
                        ' acquisition periods. A non-zero campotxt16 replaces the enjoyment end
                        ' date.
                        Leitura_TabREG(xRow_CAD("registro"), 3, 0, "", "", "", "", "", "", "", "", "", "data1i DESC")
                        If xTabREG.Rows.Count > 0 Then
                            For n1 = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(n1)
                                If xRow_REG("folha") = FolhaCALC And xRow_REG("data1i") <> "99999999" Then
                                    wAchouFerias = 1
                                    BarraData(xRow_REG("data1i"), "I")
                                    wwsNew(11) = wd
                                    BarraData(xRow_REG("data1f"), "I")
                                    wwsNew(12) = wd
                                    If Val(xRow_REG("campotxt16")) <> 0 Then
                                        BarraData(xRow_REG("campotxt16"), "I")
                                        wwsNew(12) = wd
                                    End If
                                    '
                                    BarraData(xRow_REG("data2i"), "I")
                                    wwsNew(13) = wd
                                    BarraData(xRow_REG("data2f"), "I")
                                    wwsNew(14) = wd
                                    '
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(34) + "FERIAS:  Periodo do Gozo:    " & wwsNew(11) & " a " & wwsNew(12)
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = ""
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(34) + "FERIAS:  Periodo Aquisitivo: " & wwsNew(13) & " a " & wwsNew(14)
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha_Tracos_II_126
                                    If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                                        ' The visible text is padded to column 200 and a control
                                        ' tag is appended there. Space(200 - Len) assumes the
                                        ' trimmed line is shorter than 200 characters.
                                        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "07BLACK   RET=249"
                                    End If
                                    Exit For
                                End If
                            Next n1
                        End If

                    End If

                    ' Receipts get a quantity/value header. Mid(Opcao, 1, 19) matches both slip
                    ' modes, which get the proventos/descontos header.
                    If Opcao = "CALC_ADIANTA_RECIBO" Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(12) & "VERBA   DESCRICAO" & Space(33) & "QUANTIDADE          VALOR"
                    ElseIf Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(12) & "VERBA   DESCRICAO" & Space(44) & "QUANTIDADE         PROVENTOS          DESCONTOS"
                    End If

                    Linha_I_noFinal("S", 0, 128, "N")

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_II_126
                    ' In monthly slips the separator gets the control tag, except for the bottom
                    ' slip (s not 0) when two slips share a sheet.
                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        'SD3443
                        If Frm400x.chk407.Checked = False Then
                            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "07BLACK   RET=235"
                        Else
                            If s = 0 Then
                                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "07BLACK   RET=235"
                            End If
                        End If
                    End If


                    Qtd_Linhas_Esta_Pagina += 3

                    wTemVerba = 0
                    If Opcao = "CALC_ADIANTA_RECIBO" Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = "|" & Space(126) & "|"
                        ' One line per slot with a positive amount: the verb number from Str (with
                        ' its leading space), the name padded to 40, and the amount right-aligned
                        ' in 30. A 15-character name gets 25 spaces, and an 8-character amount
                        ' gets 22.
                        For n1 = 1 To 4
                            If mValor(n1) > 0 Then
                                Pontua(mValor(n1), 2)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(12) & Str(mVerba(n1)) & _
                                                         "    " & RTrim(mNomeVerba(n1)) & Space(40 - Len(RTrim(mNomeVerba(n1)))) & Space(30 - Len(wwsNew(1))) & wwsNew(1)

                                Linha_I_noFinal("S", 0, 128, "N")
                                Qtd_Linhas_Esta_Pagina += 1
                            End If

                        Next n1

                        ' The rule and the net line appear only when one of slots 2 to 4 was
                        ' configured. The net is Vri3, made positive earlier.
                        If mVerba(2) > 0 Or mVerba(3) > 0 Or mVerba(4) > 0 Then
                            Pontua(ContraCheque_Vri3, 2)
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & Space(48) & Space(20) & "-----------"
                            Linha_I_noFinal("S", 0, 128, "N")

                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & Space(48) & Space(30 - Len(wwsNew(1))) & wwsNew(1)
                            Linha_I_noFinal("S", 0, 128, "N")
                        End If

                        Nova_Linha()
                        mLinhas(ELmLinhas) = "|" & Space(126) & "|"

                        Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos_II_126
                        Qtd_Linhas_Esta_Pagina += 3
                        '
                    ElseIf Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE" Then
                        '
                        p1 = 1954
                        ' Pass 1 prints credit verbs ("+" at position 66) and pass 2 debit verbs
                        ' ("-"). p1 holds 1954 until a row of this employee and sequence is found,
                        ' so p1 = 1954 after both passes means no movement matched.
                        For n2 = 1 To 2
                            For n3 = 0 To xTabMOV.Rows.Count - 1

                                xRow_MOV = xTabMOV.Rows(n3)
                                If (Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" And n2 = 1) Or (Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" And n2 = 2) Then
                                    ' Rows of other employees are skipped. Because xTabMOV is
                                    ' ordered by registro, the first higher registro ends the
                                    ' pass.
                                    If xRow_MOV("registro") = Acesso_TabCAD And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then

                                        p1 = 0

                                        ELIncluir = 0
                                        'ATENCAO: QUANDO ADIANTA PEGA ADIANTA. QUANDO PROCESSO PEGA PROCESSO.
                                        If Opcao = "RELATO_CONTRACHEQUE" And ((FolhaUSU_Tipo = "A" And xRow_MOV("folhatipo") = "A") Or (FolhaUSU_Tipo = "1" And xRow_MOV("folhatipo") = "1")) Then ELIncluir = 1

                                        ' The empty Then branch means "A" and "1" runs count only
                                        ' rows of their own type. Other runs take N, F or R rows
                                        ' in slips and only F rows in holiday receipts.
                                        If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                                        Else
                                            If Opcao = "RELATO_CONTRACHEQUE" And (xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "F" Or xRow_MOV("folhatipo") = "R") And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then ELIncluir = 1

                                            If Opcao = "RELATO_CONTRACHEQUE_FERIAS" And xRow_MOV("folhatipo") = "F" Then ELIncluir = 1
                                        End If

                                        If ELIncluir = 1 Then
                                            ' Zero and negative values print nothing and leave
                                            ' wTemVerba and the line counters unchanged.
                                            If xRow_MOV("valor") > 0 Then

                                                'SD3505
                                                SR_EvitaDUP.EvitaDUP_Imprimir_QTD_do_TABMOV()

                                                ' The quantity text is read from wwsNew(1) as left
                                                ' by the call above and right-aligned to 10
                                                ' characters. Text of 10 or more characters is
                                                ' replaced by blanks.
                                                wwsNew(10) = wwsNew(1)

                                                If Len(wwsNew(10)) < 10 Then
                                                    wwsNew(10) = Space(10 - Len(RTrim(wwsNew(10)))) & wwsNew(10)
                                                Else
                                                    wwsNew(10) = Space(10)
                                                End If

                                                ' Pontua overwrites wwsNew(1) with the formatted
                                                ' value. The sign puts it in the credit column
                                                ' (wwsNew(11)) or the debit column (wwsNew(12)).
                                                Pontua(xRow_MOV("valor"), 2)

                                                If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                                    wwsNew(11) = wwsNew(1)
                                                    wwsNew(12) = ""
                                                ElseIf Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                                    wwsNew(11) = ""
                                                    wwsNew(12) = wwsNew(1)
                                                End If

                                                Nova_Linha()
                                                Qtd_Linhas_Esta_Pagina += 1

                                                'SD1287
                                                'SD1319
                                                If xRow_MOV("origem") = "F" And xRow_MOV("usuario") > 0 Then
                                                    ' Rows with origem "F" and a user value use the
                                                    ' short name padded to 21 plus an installment.
                                                    ' usuario 312 becomes "0312" and prints "Parcela:
                                                    ' 03/12". A leading "00" prints 14 blanks instead,
                                                    ' and the "V" flag at position 65 blanks the
                                                    ' quantity.
                                                    wwsNew(31) = RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 20)) & Space((20 + 1) - Len(RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 20))))

                                                    ZeroAntes(xRow_MOV("usuario"), 4)
                                                    If Mid(CampoZero, 1, 2) = "00" Then
                                                        wwsNew(31) = wwsNew(31) & Space(14)
                                                    Else
                                                        wwsNew(31) = wwsNew(31) & "Parcela: " & Mid(CampoZero, 1, 2) & "/" & Mid(CampoZero, 3, 2)
                                                    End If

                                                    If Mid(mVerbas(xRow_MOV("verba")), 65, 1) = "V" Then
                                                        wwsNew(10) = Space(10)
                                                    End If

                                                ElseIf xRow_MOV("complemento") = 0 Then
                                                    ' Rows without a complement use the name at
                                                    ' positions 5-44. In an "N" run, holiday-type rows
                                                    ' switch to the name at positions 45-64 with "
                                                    ' (Férias)" appended.
                                                    wwsNew(31) = RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 40))

                                                    If FolhaUSU_Tipo = "N" And xRow_MOV("folhatipo") = "F" Then
                                                        wwsNew(31) = RTrim(Mid(mVerbas(xRow_MOV("verba")), 45, 20)) & " (Férias)"
                                                    End If

                                                ElseIf FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 1 Then
                                                    wwsNew(31) = "Pensão Alimenticia do Adiantamento"
                                                Else
                                                    'SD2310 - Ajuste nome verba de Pensão Alimenticia
                                                    For ELaux = 1 To ELselVerbasComplemento
                                                        ' Complement 11 always gets the fixed holiday
                                                        ' prefix. Other complements are matched against the
                                                        ' first six characters of each mVerbasComplemento
                                                        ' entry, whose label sits at positions 10-29.
                                                        If xRow_MOV("complemento") = 11 Then
                                                            wwsNew(31) = RTrim("Compl.Ferias") & " " & RTrim(Mid(mVerbas(xRow_MOV("verba")), 45, 20))
                                                            Exit For
                                                        ElseIf Val(Mid(mVerbasComplemento(ELaux), 1, 6)) = xRow_MOV("complemento") Then
                                                            wwsNew(31) = RTrim(Mid(mVerbasComplemento(ELaux), 10, 20)) & " " & RTrim(Mid(mVerbas(xRow_MOV("verba")), 45, 20))
                                                            Exit For
                                                        End If
                                                    Next ELaux
                                                End If

                                                ' CampoZero becomes the four-digit verb code printed
                                                ' in the verb column: verba 18 gives "0018". It is
                                                ' also the number tested in the list below.
                                                ZeroAntes(xRow_MOV("verba"), 4)

                                                'SD3057-C
                                                If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                                                    ' In "A" and "1" runs, a "(MEDIA)" prefix is added
                                                    ' unless the verb is one of the listed codes, its
                                                    ' code at position 91 ("A") or 94 ("1") is "CAL", or
                                                    ' it is verb 12 under F10CliN 430. An "ULT" code
                                                    ' there gives an empty prefix instead.
                                                    If (Val(CampoZero) <> 4) And Val(CampoZero) <> 11 And Val(CampoZero) <> 17 And Val(CampoZero) <> 18 And Val(CampoZero) <> 101 And Val(CampoZero) <> 120 And Val(CampoZero) <> 281 And Val(CampoZero) <> 282 And Val(CampoZero) <> 283 And Val(CampoZero) <> 1220 Then
                                                        If (FolhaUSU_Tipo = "1" And (Mid(mVerbas(Val(CampoZero)), 94, 3) = "CAL")) Or (FolhaUSU_Tipo = "A" And (Mid(mVerbas(Val(CampoZero)), 91, 3) = "CAL")) Then
                                                        Else
                                                            If xRow_MOV("verba") = 12 And F10CliN = 430 Then
                                                            Else
                                                                'SD1779
                                                                w1s = "(MEDIA)"
                                                                If FolhaUSU_Tipo = "A" And Mid(mVerbas(xRow_MOV("verba")), 91, 3) = "ULT" Then w1s = ""
                                                                If FolhaUSU_Tipo = "1" And Mid(mVerbas(xRow_MOV("verba")), 94, 3) = "ULT" Then w1s = ""
                                                                wwsNew(31) = w1s & wwsNew(31)

                                                            End If
                                                        End If
                                                    End If
                                                End If

                                                'SD939 - limitando a 40 a descrição das verbas
                                                If Len(RTrim(wwsNew(31))) > 40 Then
                                                    ' The description is cut to 40 characters so it fits
                                                    ' the 41-column field in the line below.
                                                    wwsNew(31) = RTrim((Mid(wwsNew(31), 1, 40)))
                                                End If

                                                ' Columns: 12 blanks, the four-digit verb, 4 blanks,
                                                ' the description padded to 41, then the quantity,
                                                ' credit and debit right-aligned in 18, 21 and 19. A
                                                ' 30-character description gets 11 pad spaces.
                                                mLinhas(ELmLinhas) = Space(12) & CampoZero & "    " & RTrim(wwsNew(31)) & _
                                                                     Space(41 - Len(RTrim(wwsNew(31)))) & _
                                                                     Space(18 - Len(wwsNew(10))) & wwsNew(10) & _
                                                                     Space(21 - Len(wwsNew(11))) & wwsNew(11) & _
                                                                     Space(19 - Len(wwsNew(12))) & wwsNew(12)

                                                'SD3411 - retira o espaço do final
                                                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas))

                                                Linha_I_noFinal("S", 0, 128, "N")

                                                If Frm400x.chk407.Checked = True Then
                                                    wwImprimir = wwImprimir + 1
                                                End If

                                                wTemVerba = 1
                                                ' ww1(14) counts the body lines of the slip. It is
                                                ' stored in mWW2 when the slip ends and decides
                                                ' whether a slip can share a sheet.
                                                ww1(14) += 1
                                            End If
                                        End If

                                    ElseIf xRow_MOV("registro") > Acesso_TabCAD Then
                                        Exit For
                                    End If
                                End If
                                'SD2403
                                If Frm400x.chk407.Checked = True Then
                                    ' Refreshed for every row scanned: wwsNew(51) holds the sheet
                                    ' slot as one digit and wwsNew(52) the verb line count as two.
                                    ZeroAntes(s, 1)
                                    wwsNew(51) = CampoZero
                                    ZeroAntes(wwImprimir, 2)
                                    wwsNew(52) = CampoZero
                                End If
                            Next n3

                            'SD2403
                            If wwImprimir > 11 Then
                                ' Checked after each pass. The line just before the slip's first
                                ' line gets the ". ." marker at column 121, s moves to the bottom
                                ' slot, and the page count restarts.
                                mLinhas(Linha1Reg - 1) = Space(120) & ". ."
                                s = 1
                                Qtd_Linhas_Esta_Pagina = 0
                            End If

                        Next n2

                        'SD2943 - Reunir as verbas para emitir proventos, descontos e liquidos
                        If wTemVerba = 1 Or p1 = 1954 Then

                            ' Accumulators for this slip: 110 holiday net, 111 net of the run
                            ' type, 112 credits, 113 debits, 114 IRRF base, 115 FGTS base (type
                            ' "F" only), 116 FGTS, 120 rescission net. They are only reset when a
                            ' verb was printed or no movement was found.
                            For n1 = 110 To 120
                                ' These accumulators are reset only when this block runs, that is
                                ' when a verb line was printed or no movement matched.
                                ww1(n1) = 0
                            Next n1

                            ' Walks this employee's totals. Slips take rows of the run type, plus
                            ' F and R rows unless the run is "A" or "1". Holiday receipts take
                            ' only F rows.
                            For n1 = 0 To xTabTOTAL.Rows.Count - 1
                                xRow_TOTAL = xTabTOTAL.Rows(n1)

                                'ISD2536
                                If (Opcao = "RELATO_CONTRACHEQUE" And (xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Or ((xRow_TOTAL("folhatipo") = "F" Or xRow_TOTAL("folhatipo") = "R") And FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1"))) _
                                Or (Opcao = "RELATO_CONTRACHEQUE_FERIAS" And xRow_TOTAL("folhatipo") = "F") Then

                                    ' The net of the run type comes from the last matching row,
                                    ' since each match overwrites it.
                                    If xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Then ww1(111) = xRow_TOTAL("valor_liquido")

                                    If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then
                                        If Opcao = "RELATO_CONTRACHEQUE" Then
                                            'SD2943
                                            If (xRow_TOTAL("folhatipo") = "F" Or xRow_TOTAL("folhatipo") = "R") Then
                                                ' In monthly runs, holiday (F) and rescission (R)
                                                ' nets, IRRF base and FGTS add up across rows. The
                                                ' FGTS base is added only for F rows.
                                                If xRow_TOTAL("folhatipo") = "F" Then ww1(110) = ww1(110) + xRow_TOTAL("valor_liquido")
                                                If xRow_TOTAL("folhatipo") = "R" Then ww1(120) = ww1(120) + xRow_TOTAL("valor_liquido")
                                                ww1(114) = ww1(114) + xRow_TOTAL("valor_base_irrf")
                                                'FGTS so pega qdo e "F"
                                                If xRow_TOTAL("folhatipo") = "F" Then ww1(115) = ww1(115) + xRow_TOTAL("valor_base_fgts")
                                                ww1(116) = ww1(116) + xRow_TOTAL("valor_fgts")
                                            End If
                                        End If
                                    End If

                                    ' Credits and debits are summed over every row except types
                                    ' "1" and "A" in "N" runs. "A" and "1" runs sum only their own
                                    ' type.
                                    If (FolhaUSU_Tipo = "N" And xRow_TOTAL("folhatipo") <> "1" And xRow_TOTAL("folhatipo") <> "A") Or (FolhaUSU_Tipo = "A" And xRow_TOTAL("folhatipo") = "A") Or (FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") = "1") Then

                                        'SD2536
                                        ww1(112) = ww1(112) + xRow_TOTAL("valor_proventos")
                                        ww1(113) = ww1(113) + xRow_TOTAL("valor_descontos")

                                    End If

                                End If

                                If Opcao = "RELATO_CONTRACHEQUE" Then
                                    'SD939
                                    If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                                        ' "A" and "1" slips stop at their first own-type row,
                                        ' which then stays in xRow_TOTAL for the lines below.
                                        If FolhaUSU_Tipo = xRow_TOTAL("folhatipo") Then Exit For
                                    End If

                                End If
                            Next n1

                            'SD2976 - Transferir apontamento para o próximo mês
                            If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then

                                ' When there is no rescission net and more than one totals row,
                                ' this loop leaves xRow_TOTAL on the first "N" row. The FGTS notes
                                ' below then read that row.
                                If Opcao = "RELATO_CONTRACHEQUE" And ww1(120) = 0 And xTabTOTAL.Rows.Count > 1 Then

                                    For n1 = 0 To xTabTOTAL.Rows.Count - 1
                                        xRow_TOTAL = xTabTOTAL.Rows(n1)
                                        If xRow_TOTAL("folhatipo") = "N" Then Exit For
                                    Next n1

                                End If
                            End If


                            'SD2976 - Transferir apontamento para o próximo mês
                            If (Opcao = "RELATO_CONTRACHEQUE" And (FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1")) Then

                                ' Holiday and rescission nets already paid are shown as separate
                                ' lines, right-aligned in 56 columns after the fixed label. Each
                                ' also adds to the debit total below.
                                If ww1(110) > 0 Then
                                    Nova_Linha()
                                    Qtd_Linhas_Esta_Pagina += 1
                                    Pontua(ww1(110), 2)
                                    mLinhas(ELmLinhas) = Space(12) & "0000    Liquido pago nas Férias ..................." & Space(56 - Len(wwsNew(1))) & wwsNew(1)
                                    Linha_I_noFinal("S", 0, 128, "N")
                                    ww1(14) += 1
                                End If

                                If ww1(120) > 0 Then

                                    Nova_Linha()
                                    Qtd_Linhas_Esta_Pagina += 1
                                    Pontua(ww1(120), 2)
                                    mLinhas(ELmLinhas) = Space(12) & "0000    Liquido pago na Rescisão..................." & Space(56 - Len(wwsNew(1))) & wwsNew(1)

                                    Linha_I_noFinal("S", 0, 128, "N")

                                    ww1(14) += 1
                                End If

                            End If

                            'SD1954
                            If p1 = 1954 And xRow_TOTAL("valor_base_fgts_acidente") > 0 Then
                                ' Reached only when no movement line matched (p1 still 1954). The
                                ' FGTS accident base is read from whichever row the loops above
                                ' left in xRow_TOTAL.
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(12) & "Nenhum Lançamento encontrado mas o funcionário tem direito a FGTS devido a Afastamento por Acidente"
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "|" & Space(126) & "|"

                            End If

                            If p1 = 1954 And xRow_TOTAL("valor09") > 0 Then
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(12) & "Nenhum Lançamento encontrado mas o funcionário tem direito a FGTS devido a Afastamento por Serviço Militar"
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "|" & Space(126) & "|"
                            End If
                            ' The dashes sit under the credit and debit columns. Their widths
                            ' match the padding of the totals line that follows.
                            wwsNew(11) = "------------"
                            Nova_Linha() : Qtd_Linhas_Esta_Pagina += 1
                            mLinhas(ELmLinhas) = Space(80) & Space(20 - Len(wwsNew(11))) & wwsNew(11) & _
                                                             Space(19 - Len(wwsNew(11))) & wwsNew(11)
                            Linha_I_noFinal("S", 0, 128, "N")

                            ' Holiday receipts print the credits, debits and net of the last
                            ' totals row reached. Monthly slips use the sums gathered above.
                            If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                                Pontua(xRow_TOTAL("valor_proventos"), 2)
                                wwsNew(11) = wwsNew(1)
                            End If
                            If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                                Pontua(xRow_TOTAL("valor_descontos"), 2)
                                wwsNew(12) = wwsNew(1)
                            End If
                            'SD2403
                            If Opcao = "RELATO_CONTRACHEQUE" Then
                                'SD2943
                                Pontua(ww1(112), 2) ' Provento
                                wwsNew(11) = wwsNew(1)
                            End If

                            'SD2403
                            If Opcao = "RELATO_CONTRACHEQUE" Then
                                'SD2943
                                Pontua(ww1(113) + ww1(110) + ww1(120), 2) ' Desconto
                                ' Debits include the holiday and rescission nets already paid.
                                ' Example: 200000 debits + 150000 holiday + 0 rescission shows
                                ' 350000.
                                wwsNew(12) = wwsNew(1)
                            End If

                            Nova_Linha()
                            Qtd_Linhas_Esta_Pagina += 1
                            mLinhas(ELmLinhas) = Space(81) & Space(19 - Len(wwsNew(11))) & wwsNew(11) & _
                                                             Space(19 - Len(wwsNew(12))) & wwsNew(12)
                            Linha_I_noFinal("S", 0, 128, "N")

                            If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                                Pontua(xRow_TOTAL("valor_liquido"), 2)
                                wwsNew(12) = wwsNew(1)
                            End If
                            If Opcao = "RELATO_CONTRACHEQUE" Then
                                'SD2943
                                Pontua(ww1(111), 2) ' Liquido
                                wwsNew(12) = wwsNew(1)
                            End If

                            Nova_Linha()
                            'SD751
                            Qtd_Linhas_Esta_Pagina += 1
                            mLinhas(ELmLinhas) = Space(14) & ">>>>> VALOR LIQUIDO: R$ " & wwsNew(12) & " <<<<<"
                            Linha_I_noFinal("S", 0, 128, "N")
                            'SD3317
                            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "10"
                            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(209 - Len(RTrim(mLinhas(ELmLinhas)))) & "B"
                            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(223 - Len(RTrim(mLinhas(ELmLinhas)))) & "CONTROL"

                            Nova_Linha()
                            mLinhas(ELmLinhas) = Linha_Tracos_II_126
                            'SD751
                            Qtd_Linhas_Esta_Pagina += 1

                            ' ww1(99) marks the buffer end, so the lines added by the bases/totals
                            ' routine are counted for the slip.
                            ww1(99) = ELmLinhas
                            Imprimir_Linha_com_Bases_Totais(0, FolhaCALC, "N", "S", 12, "A", "S", 126)
                            Qtd_Linhas_Esta_Pagina += (ELmLinhas - ww1(99))
                        End If
                        '
                    End If

                    'SD2777 - Férias reduzida quando funcionário tem faltas no período aquisitivo
                    If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                        ' xRow_REG is still the holiday row matched in the loop above, which
                        ' exited on that row. ref1 holds the days lost to absences.
                        If wAchouFerias = 1 AndAlso xRow_REG("ref1") > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(13) & "FÉRIAS REDUZIDA EM " & Str(xRow_REG("ref1")) & " DIAS DEVIDO A FALTAS ENCONTRADAS NO PERÍODO AQUISITIVO"
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Linha_Tracos_II_126
                        End If
                    End If

                    ' chk406 adds how the employee is paid. A bank number of 0 prints a cash-style
                    ' line whose text depends on F10CliN. Otherwise every xTabBanco row with that
                    ' number prints a bank line.
                    If Frm400x.chk406.Checked = True Then
                        If xRow_CAD("banco_numerow") = 0 Then
                            '
                            Nova_Linha()
                            If F10CliN = 1018 Then
                                mLinhas(ELmLinhas) = Space(12) & "Depósito Conta Corrente Bradesco"
                            Else
                                mLinhas(ELmLinhas) = Space(12) & "Recebimento no caixa da empresa"

                            End If

                            Linha_I_noFinal("S", 0, 128, "N")
                            Qtd_Linhas_Esta_Pagina += 1
                            ww1(14) += 1

                        Else

                            If xTabBanco.Rows.Count > 0 Then
                                For n3 = 0 To xTabBanco.Rows.Count - 1
                                    xRow_Banco = xTabBanco.Rows(n3)
                                    If xRow_Banco("banco_numero") = xRow_CAD("banco_numerow") Then
                                        Nova_Linha()
                                        ' Account type codes 1 to 3 pick the label. Any other code
                                        ' keeps whatever wTipoConta held from an earlier employee.
                                        If xRow_CAD("banco_tipocontaw") = "1" Then wTipoConta = "Conta Corrente"
                                        If xRow_CAD("banco_tipocontaw") = "2" Then wTipoConta = "Conta Salario"
                                        If xRow_CAD("banco_tipocontaw") = "3" Then wTipoConta = "Conta Poupança"

                                        mLinhas(ELmLinhas) = Space(12) + "Banco: " + xRow_CAD("banco_numerow") + "-" + _
                                                                   RTrim(xRow_Banco("banco_nome")) + _
                                                                   "  Agencia: " + xRow_CAD("banco_agenciaw") + _
                                                                   "  " + wTipoConta + ": " + xRow_CAD("banco_contaw") + "-" + xRow_CAD("banco_contadac")

                                        Linha_I_noFinal("S", 0, 128, "N")
                                        Qtd_Linhas_Esta_Pagina += 1
                                        ww1(14) += 1
                                    End If
                                Next n3
                            End If

                        End If
                    End If

                    '
                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        Leitura_Unica_TABREG = 0
                        'SD3652 - Listar Férias recebidas
                        If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then

                            ' mselREG_Ferias is searched in ascending order and the search stops
                            ' at a higher registro. In mFeriasDatas, positions 1-8 are the start,
                            ' 9-16 the end and 45-46 the days lost.
                            If ELselREG_FERIAS > 0 Then
                                wAchouFerias = 0
                                For n2 = 1 To ELselREG_FERIAS
                                    If mselREG_Ferias(n2) = xRow_CAD("registro") Then
                                        wAchouFerias = 1
                                        'SD3655
                                        Nova_Linha()
                                        Qtd_Linhas_Esta_Pagina += 1
                                        BarraData(Mid(mFeriasDatas(n2), 1, 8), "I")
                                        wwsNew(11) = wd
                                        BarraData(Mid(mFeriasDatas(n2), 9, 8), "I")
                                        wwsNew(12) = wd
                                        wwsNew(13) = ""
                                        If Val(Mid(mFeriasDatas(n2), 45, 2)) > 0 Then
                                            ' With days lost, the printed end is moved back by
                                            ' that many days. Ten days lost shows an end date ten
                                            ' days earlier, plus the loss note.
                                            Data_Xdias_Data(Mid(mFeriasDatas(n2), 9, 8), Val(Mid(mFeriasDatas(n2), 45, 2)) * -1, "I")
                                            BarraData(wd, "I")
                                            wwsNew(12) = wd
                                            wwsNew(13) = ".  Perda de " & Mid(mFeriasDatas(n2), 45, 2) & " dias devido a Faltas"
                                        End If
                                        mLinhas(ELmLinhas) = Space(12) & "**** FERIAS: " & wwsNew(11) & " a " & wwsNew(12) & RTrim(wwsNew(13))
                                        Linha_I_noFinal("S", 0, 128, "N")
                                        ww1(14) = ww1(14) + 2
                                        Exit For
                                    ElseIf mselREG_Ferias(n2) > xRow_CAD("registro") Then
                                        Exit For

                                    End If
                                Next n2
                                '
                            Else
                                Qtd_Linhas_Esta_Pagina += 1
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Linha_Tracos_II_126

                            End If

                            ' Restores the current employee as the lookup key before the absence
                            ' check reads their records.
                            Acesso_TabCAD = xRow_CAD("registro")

                            If QtdAfasta > 0 Then
                                wAchouAfasta = 0
                                'SD2403
                                For n2 = 1 To QtdAfasta
                                    'SD3577
                                    If mselREG_AFASTA(n2) = xRow_CAD("registro") Then
                                        wAchouAfasta = 1
                                        Exit For
                                    ElseIf mselREG_AFASTA(n2) > xRow_CAD("registro") Then
                                        Exit For
                                    End If
                                Next n2
                                '
                                If wAchouAfasta = 1 Then
                                    'SD2403
                                    Leitura_Unica_TABREG = 0
                                    ' Re-reads this employee's absences for FolhaCALC. In
                                    ' mAFastaMotivo, positions 4-11 hold the start and 12-19 the
                                    ' return, and a return of "99/99/9999" means no return is
                                    ' recorded.
                                    Verifica_AFASTAMENTO(FolhaCALC_DataI, FolhaCALC_DataF, "II")
                                    If QtdDiasAfastaTotal > 0 Then
                                        For n2 = 1 To ELafasta

                                            Nova_Linha()
                                            Qtd_Linhas_Esta_Pagina += 1

                                            BarraData(Mid(mAFastaMotivo(n2), 4, 8), "I")
                                            wwsNew(11) = wd
                                            BarraData(Mid(mAFastaMotivo(n2), 12, 8), "I")
                                            wwsNew(12) = wd

                                            If wd = "99/99/9999" Then
                                                mLinhas(ELmLinhas) = Space(12) & "**** AFASTAMENTO: " & wwsNew(11) & " e sem retorno registrado"
                                            Else
                                                mLinhas(ELmLinhas) = Space(12) & "**** AFASTAMENTO: " & wwsNew(11) & " e retornou em " & wwsNew(12)
                                            End If

                                            Linha_I_noFinal("S", 0, 128, "N")
                                            ww1(14) = ww1(14) + 1
                                        Next n2
                                    End If
                                End If
                            End If
                        End If

                        'MENSAGEM 
                        'SD2152 MENSAGENS - Limitar em 3 maximo de mensagens 
                        w6 = 0
                        ' First pass: up to three type-11 messages tied to this employee and
                        ' FolhaUSU. k drops to 0 when one is printed, so the rule-based pass below
                        ' runs only when none was.
                        nTabREG = 0
                        k = 1
                        For n1 = 0 To xTabREG2.Rows.Count - 1
                            w7 = 0
                            w8 = 0

                            xRow_REG2 = xTabREG2.Rows(n1)
                            If xRow_REG2("registro") = xRow_CAD("registro") And xRow_REG2("folha") = FolhaUSU Then

                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(12) + "Mensagem: " + xRow_REG2("comentario")
                                Linha_I_noFinal("S", 0, 128, "N")
                                'SD2549
                                ww1(14) += 1

                                Qtd_Linhas_Esta_Pagina += 1

                                w6 = w6 + 1
                                k = 0
                                'SD2152 Limitar em 3 mensagens 
                                If w6 >= 3 Then Exit For

                            End If
                        Next n1

                        'SD1681
                        SR_EvitaDUP.EvitaDUP_ContraCheque_Mensagens()

                        If k = 1 And xTabREG2.Rows.Count > 0 Then
                            For n1 = 0 To xTabREG2.Rows.Count - 1

                                w7 = 0
                                w8 = 0

                                xRow_REG2 = xTabREG2.Rows(n1)

                                ' Rule-based messages need ref1 not below FolhaCALC. Targeting: a
                                ' registro must match the employee; campotxt16 "0" with ref2 0
                                ' reaches everyone; both set must match cost centre and workplace;
                                ' one set must match that one.
                                If xRow_REG2("ref1") >= FolhaCALC Then

                                    w7 = 0

                                    If xRow_REG2("registro") > 0 Then
                                        If xRow_REG2("registro") = xRow_CAD("registro") Then w7 = 1
                                    ElseIf (RTrim(xRow_REG2("campotxt16")) = "0" And xRow_REG2("ref2") = 0) Then
                                        w7 = 1
                                    ElseIf RTrim(xRow_REG2("campotxt16")) <> "0" And xRow_REG2("ref2") <> 0 Then
                                        'SD1572 - Centro de custo e local de trabalho
                                        If RTrim(xRow_REG2("campotxt16")) = RTrim(xRow_CAD("centrocustow")) And xRow_REG2("ref2") = RTrim(xRow_CAD("localtrabalhow")) Then
                                            w7 = 1
                                        End If
                                    Else
                                        If RTrim(xRow_REG2("campotxt16")) <> "0" Then
                                            If RTrim(xRow_REG2("campotxt16")) = RTrim(xRow_CAD("centrocustow")) Then w7 = 1
                                        End If
                                        If xRow_REG2("ref2") <> 0 Then
                                            If xRow_REG2("ref2") = RTrim(xRow_CAD("localtrabalhow")) Then w7 = 1
                                        End If
                                    End If

                                    If w7 = 1 Then

                                        'SD2963
                                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "01" Then w8 = 1

                                        'Tipo 02 Baseia no mês da data de nascimento da ficha cadastral do funcionário
                                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "02" Then
                                            ' Str(FolhaCALC) starts with a space, so positions 6-7
                                            ' are the month digits. They are compared with the
                                            ' birth month at positions 5-6 of datanascimento.
                                            If Mid(Str(FolhaCALC), 6, 2) = Mid(xRow_CAD("datanascimento"), 5, 2) Then w8 = 1
                                        End If

                                        'Tipo 03 Baseia no mês da data de admissão da ficha cadastral do funcionário
                                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "03" Then
                                            ' The admission test compares year and month, so type
                                            ' 03 shows only in the admission month itself.
                                            If FolhaCALC = Val(Mid(xRow_CAD("dataadmissao"), 1, 6)) Then
                                                w8 = 1
                                            End If
                                        End If

                                        'Tipo 04 Baseia com as datas das faltas apontadas
                                        If Mid(xRow_REG2("campotxt24"), 1, 2) = "04" Then

                                            'SD939 - Mostrar observacao de afastamento
                                            nTabREG = 0
                                            ' Type 04 shows when an absence with motive O1, O2 or
                                            ' O3 has its return month (positions 12-17) equal to
                                            ' FolhaCALC.
                                            Acesso_TabCAD = xRow_CAD("registro")
                                            '
                                            Verifica_AFASTAMENTO(FolhaCALC_DataI, FolhaCALC_DataF, "II")
                                            If ELafasta > 0 Then
                                                For n2 = 1 To ELafasta
                                                    If Mid(mAFastaMotivo(n2), 1, 2) = "O1" Or Mid(mAFastaMotivo(n2), 1, 2) = "O2" Or Mid(mAFastaMotivo(n2), 1, 2) = "O3" Then
                                                        If Val(Mid(mAFastaMotivo(n2), 12, 6)) = FolhaCALC Then w8 = 1
                                                    End If
                                                Next n2
                                            End If
                                        End If

                                    End If

                                    ' This pass shares w6 with the first pass and stops at three
                                    ' messages.
                                    If w7 = 1 And w8 = 1 Then

                                        Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(12) + "Mensagem: " + xRow_REG2("comentario")
                                        Linha_I_noFinal("S", 0, 128, "N")
                                        ww1(14) += 1

                                        Qtd_Linhas_Esta_Pagina = Qtd_Linhas_Esta_Pagina + 1
                                        w6 = w6 + 1
                                        'SD2152 Limitar em 3 mensagens 
                                        If w6 >= 3 Then Exit For

                                    End If
                                End If
                            Next n1
                        End If

                        Verifica_Outras_Fontes()

                        ' Total is read after Verifica_Outras_Fontes. A positive value prints the
                        ' other-income note with the formatted amount.
                        If Total > 0 Then
                            'SD2153
                            Pontua(Total, 2)
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & "Observação: Funcionário com Outras Fontes neste mes no valor de R$ " & wwsNew(1)
                            Linha_I_noFinal("S", 0, 128, "N")
                        End If

                        'SD583
                        If Mid(Frm400x.lbl414b.Text, 1, 1) = "3" And wwTemCabec2 = 1 Then

                            ' The address goes in wwsNew(11) for the PDF handler. The button is
                            ' shown only around PerformClick, since WinForms raises the click only
                            ' for a control that can be selected.
                            wwsNew(11) = wwCABEC2

                            Frm400x.cmdPDF.Visible = True
                            Frm400x.cmdPDF.PerformClick()
                            Frm400x.cmdPDF.Visible = False
                        End If

                    End If

                    ' The closing separator after messages is added only when at least one message
                    ' was printed.
                    If w6 > 0 Then Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126

                    'SD3273
                    If Frm400x.chk407.Checked = False Then

                        Nova_Linha()
                        mLinhas(ELmLinhas) = "|" & Space(126) & "|"
                    End If

                    'SD3438
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(12) & "Declaro ter recebido a importancia liquida acima discriminada neste recibo"
                    Linha_I_noFinal("S", 0, 128, "N")

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "|" & Space(126) & "|"


                    'SD2411
                    If Frm400x.chk411.Checked = True Then

                        Nova_Linha()
                        mLinhas(ELmLinhas) = ""

                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(5) & "A remuneração correspondente as férias, será paga até o 5º dia útil do mês subsequente ao início do gozo das"
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(5) & "férias, nos termos do art.9º da Medida Provisória nº 927/2020."
                        Nova_Linha()
                        mLinhas(ELmLinhas) = ""

                        'SD2411 - 1/3 de férias a ser pago em JAN2021
                        nTabMOV = 2
                        ' Reads verb 42 for a fixed period into xTabMOV2. A lote below 999999 is
                        ' taken as YYYYMM and gets "01" appended, otherwise it is padded to 8
                        ' digits. The first six digits must equal FolhaUSU for the line to print.
                        Leitura_TABMOV(0, _
                                       0, _
                                       xRow_CAD("registro"), _
                                       "202012", "202012", _
                                       "42", "N", 0, "", -1, "")

                        If xTabMOV2.Rows.Count > 0 Then

                            For n2 = 0 To xTabMOV2.Rows.Count - 1
                                xRow_MOV2 = xTabMOV2.Rows(n2)

                                If xRow_MOV2("lote") < 999999 Then
                                    ZeroAntes(xRow_MOV2("lote"), 6)
                                    CampoZero = CampoZero + "01"
                                Else
                                    ZeroAntes(xRow_MOV2("lote"), 8)
                                End If

                                If Val(Mid(CampoZero, 1, 6)) = FolhaUSU Then
                                    Pontua(xRow_MOV2("valor"), 2)
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(5) & "1/3 das Férias Previsto para 12/2020.  Valor R$ " & wwsNew(1)

                                End If
                            Next n2
                        End If

                        nTabMOV = 0

                    End If


                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        Nova_Linha()
                        ' The calculation number comes from xRow_Folha. The line then gets a
                        ' control tag at column 200.
                        mLinhas(ELmLinhas) = Space(100) & "Cálculo Número: " & Str(xRow_Folha("calculo_qtd"))
                        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "05" & Space(21) & "CONTROL"
                    Else                'SD2403
                        Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                    End If

                    Linha_Assinatura("FUNCIONARIO", 2, 12, "1", "S", 128)

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "|" & Space(126) & "|"

                    'SD3204 - Emitir Contra Cheques em A4
                    Nova_Linha()
                    mLinhas(ELmLinhas) = "|" & Space(126) & "|"
                    'SD3425
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_II_126

                    ' Single-slip mode ends every slip with the ". ." marker at column 121 and
                    ' stores its body line count in column 1 of mWW2.
                    If Frm400x.chk407.Checked = False Then
                        'SD3428 - Emitir Contra Cheque em A4
                        Contador_ContraCheque1 = Contador_ContraCheque1 + 1

                        mWW2(Contador_ContraCheque1, 1) = Str(ww1(14))
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(120) & ". ."
                    Else
                        s = s + 1
                        ' The second slip of a pair stores its count in column 2 and closes the
                        ' sheet.
                        If s = 2 Then
                            'SD3428 - Emitir Contra Cheque em A4
                            Contador_ContraCheque1 = Contador_ContraCheque1 + 1
                            mWW2(Contador_ContraCheque1, 2) = Str(ww1(14))
                            'SD3425
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(120) & ". ."
                            s = 0
                            Qtd_Linhas_Esta_Pagina = 0
                        Else

                            'SD3428 - Emitir Contra Cheque em A4
                            Contador_ContraCheque1 = Contador_ContraCheque1 + 1
                            mWW2(Contador_ContraCheque1, 1) = Str(ww1(14))
                            ww1(39) = 0

                            'SD3425
                            If s = 1 And Linha_Atual_Pagina > Int(Qtd_Linhas_Papel / 2) Then
                                ' A first slip that already runs past half the page closes the
                                ' sheet at once, as does one with more than 11 body lines.
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(120) & ". ."
                                s = 0
                                Qtd_Linhas_Esta_Pagina = 0
                            Else
                                If mWW2(Contador_ContraCheque1, 1) > 11 Then
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(120) & ". ."
                                    s = 0
                                    'SD3425
                                    Qtd_Linhas_Esta_Pagina = 0
                                Else
                                    'SD3425 - Contra cheque curto completa a meia pagina
                                    For n2 = Linha_Atual_Pagina To Qtd_Linhas_Papel / 2
                                        ww1(39) = ww1(39) + 1
                                        Nova_Linha() : mLinhas(ELmLinhas) = ""
                                    Next n2
                                End If
                            End If
                        End If
                    End If

                    'SD4128 - Repete o contracheque na mesma folha
                    If Frm400x.chk408.Checked = True Then
                        ' Repeats the slip on the same sheet by copying up to 51 buffer lines from
                        ' Linha1Reg onward. A slip longer than 51 lines is only partly repeated.
                        ' Linha_Atual_Pagina is reset first so the copy counts as a fresh page.
                        wLinhaInicio = ELmLinhas - ww1(39) + 1
                        Linha_Atual_Pagina = 0
                        ' The copy starts at the slip's first line, so it includes any half-page
                        ' padding and the end marker already written. The loop stops early at
                        ' ELmLinhas.
                        For ELx = Linha1Reg To Math.Min(Linha1Reg + 50, ELmLinhas)
                            Nova_Linha()
                            mLinhas(ELmLinhas) = mLinhas(ELx)
                        Next ELx
                        s = 0
                        Qtd_Linhas_Esta_Pagina = 0
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(120) & ". ."
                    End If

                    ' Marks that this employee's slip was printed, for the mailing below.
                    ELIncluir = 1
                End If

                'SD2153 - Email RH
                If wTotalFuncionarios = 1 And ELIncluir = 1 Then
                    ' Mailing needs chk411 and an included slip. The address lookup must leave
                    ' wwsNew(11) neither "***" nor "0", and wwsNew(1) must be longer than 6
                    ' characters after trimming.
                    EL = 0

                    Leitura_Unica_TABREG6 = 2
                    nTabREG = 6
                    Linha_Endereco_Tabreg(0)
                    nTabREG = 0
                    wUltimaLinha = ELmLinhas

                    If wwsNew(11) <> "***" And wwsNew(11) <> "0" And Len(Trim(wwsNew(1))) > 6 Then

                        ' Copies this employee's part of the buffer into mWW. The range starts just
                        ' after ELFim, which was taken before this employee's header was written.
                        For z = ELFim + 1 To wUltimaLinha
                            ' Each copied line is cut to 130 characters for the mail body, and the
                            ' subject takes month and year from FolhaUSU_DataF.
                            EL = EL + 1
                            mWW(EL) = Mid(mLinhas(z), 1, 130)
                        Next z

                        'SD1897
                        eMail_Envio("ContraCheque - " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4), wwsNew(11))

                    Else
                        'SD2153 - Email RH
                        wUltimaLinha = ELmLinhas - ELFim
                    End If
                End If

            Next i

        End If


        If Frm400x.chk407.Checked = True Then

            w1 = 0
            w2 = 0

            For i = 1 To ELmLinhas
                If Mid(mLinhas(i), 121, 3) = ". ." Then
                    If w1 = 0 Then
                        w1 = i
                    Else
                        w2 = i
                        If w2 - w1 < 10 Then
                            mLinhas(w1) = Space(150) & "NAO"
                        End If
                        w1 = i
                    End If
                End If
            Next i

        End If


        ' Clears the busy flag and notice set at the start, then closes the database connections.
        db_Flag = 0
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")

        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        BANCODADOS_FECHAR_2022("S", "S", "N")

        ' Clearing the selection count makes the next run include all employees unless a new
        ' selection is made.
        nTabREG = 0
        ELselREG = 0
        ELcc = 0
        ELFilial = 0
        ELVinc = 0


        wwsNew(20) = wTitulo
        ' Slips and receipts leave the buffer for the caller to print. Holiday receipts go either
        ' to the PDF save, named by the title, or to the print form here.
        If Opcao = "RELATO_CONTRACHEQUE" Or Opcao = "CALC_ADIANTA_RECIBO" Then
        Else
            ' Frm400 is hidden by now (and its box with it): the box offered and checked is read.
            If Frm400x.chkPDF.Checked = True Then
                'SD3967 - "Salvar Impressão" PDF por Nome de Arquivo
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                Call Impressora_PDF_Salvar(wTitulo)
            Else
                Preenche_FrmPrint(1, 0, "S", "S", "S", wTitulo, "SSSSSSS")
            End If
        End If

        ' Restores FolhaCALC, which may have been changed to the label's period, and clears the
        ' marker 9900 (the receipt leaves it set, and Leitura_TABMOV would then read every verba).
        FolhaCALC = FolhaUSU
        p1 = 0
        FrmPRINTx.Text = "Lannelor - Recibo de Pagamento"

        ' Pops the trace entry pushed at entry, never going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
