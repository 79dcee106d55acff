' Builds a printable payroll summary in the shared mLinhas buffer from three sources, read in
' turn: contributor rows from tabcim, movement rows from tabmov and per-employee totals from
' tabtotal. Each source feeds local Long totals kept in hundredths. The tabmov pass fills per-slot
' value, count and quantity arrays, and these print as one line per verba and complement. The
' tabtotal pass derives net pay and the FGTS and INSS bases, then prints the INSS,
' special-retirement, family and maternity, FGTS and income-tax blocks. The helpers hand back
' results through shared globals: PONTUA through wwsNew(1), Texto_NumeroTotal through CampoNumero
' and Calculo_ValorTotal_Verba_IndicadorT through Total, so each result must be copied before the
' next call. The database is closed before the optional check file is written, and p1 and the
' trace depth are reset both on the cancel path and at the normal end.
Partial Module SR_Imprimir

    ''' <summary>
    ''' Builds the monthly payroll summary into mLinhas: totals per pay item and complement, net
    ''' pay, INSS withheld and owed, family and maternity deductions, FGTS and income tax. When p1
    ''' is 120905 it also writes the short eSocial check file. Amounts are Long values in hundredths
    ''' and are formatted with PONTUA(x, 2), so 123456 prints as 1.234,56.
    ''' </summary>
    Public Sub Imprimir_Resuminho_eSocial(ByVal wCC As String,
                                   ByVal wLT As String,
                                   ByVal Vez1_Gestor As Short,
                                   ByVal wFilial As String)
        ' Pushes this routine onto the ELLocal/LocalPro trace stack. Every exit must pop it again,
        ' both the early cancel near the filial-risk check and the end of the sub, or the stack
        ' depth drifts.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Resuminho"

        ' QV counts the distinct verbas met in the tabmov pass. Slots 1..QV of mVerba hold their
        ' codes, and the same slot number indexes MMOVV, MMOVq and mVerbaQ, so the printing loop
        ' walks slots rather than verba codes.
        Dim QV As Integer
        ' mVerba maps a slot number to a verba code. QV is incremented before each store, so slot
        ' 0 is never filled and slot 999 is the last one the array can hold.
        Dim mVerba(999) As Integer
        ' mVerbaQ(slot, complemento) counts the rows whose valor is positive. It feeds the count
        ' column of each printed line, while the quantity column comes from MMOVq.
        Dim mVerbaQ(999, 99) As Integer
        ReDim mVerba(999)
        ReDim mVerbaQ(999, 99)
        ' KV is the keep flag for the row being read: 1 includes it and 0 skips it. In the tabmov
        ' pass the lbl406b option 1 and 2 filters reset it from scratch, so they override the
        ' company check made before them.
        Dim KV As Short
        ' Vez1 and Vez3 are set for each tabcim row by the cost-centre and filial filters. Outside
        ' the eSocial mode, both must be 1 for the row to count.
        Dim Vez1 As Short = 0
        Dim Vez2 As Short = 0
        Dim Vez3 As Short = 0

        ' wV(1) and wV(2) collect the 8% regular and GRRF deposits. wV(3) and wV(4) collect the 2%
        ' regular and GRRF deposits of the vinculo 12 and 13 bases. Index 0 is not used.
        Dim wV(4) As Long

        ' wParcela5 holds the left label of an INSS line, ending in "= ". The right-aligned amount
        ' is appended after it when the line is written.
        Dim wParcela5 As String = ""
        Dim wParcela6 As String = ""
        ' w is the row index shared by every table loop in this routine. It is reused in turn for
        ' xTabMOV, xtabcim, xTabTOTAL and xTabMOV12, and for writing the file lines.
        Dim w As Long
        Dim I As Integer
        ' KQ indexes the complement columns in the clearing and printing loops and is also reused
        ' for the mRegCAD and LinhaWC scans. I1 walks the complement name list.
        Dim KQ, I1 As Short
        ' Achei_Reg81 becomes 1 only when register 81 returns a row. While it stays 0, no tabtotal
        ' row feeds the special-retirement bases, so the 3.x rows of the report show zero.
        Dim Achei_Reg81 As Integer
        ' FlagF is the first character of the tabtotal flag, or empty when the column is null. The
        ' dismissal checks below may promote it from F to G, and the vacation and dismissal FGTS
        ' routing reads the promoted value.
        Dim FlagF As String = ""
        ' Flag_G is recomputed for each flagged row. It decides whether an A or 1 row goes to the
        ' GRRF bases or to the regular ones.
        Dim Flag_G As Short = 0
        ' LinhaOK1 and LinhaOK bound the registro numbers accepted in the tabmov pass. The
        ' tabtotal pass does not check this range.
        Dim LinhaOK1, LinhaOK As Integer

        ' wTOTAIS carries formatted figures to the check file: 1 company INSS base, 2 withheld
        ' INSS, 3 family pay, 4 maternity, 5 FGTS base, 6 reduced-rate FGTS base and 7 income tax.
        ' Entry 8 holds maternity as plain digits from CStr.
        Dim wTOTAIS(99) As String

        ' Sums the values of verba 161 among the kept tabmov rows, counting negative values as
        ' well as positive ones.
        Dim Val_Verba_161 As Long = 0
        ' Total_Incidencia is a signed sum. Verbas of the summary's own folhatipo that carry the
        ' incidence flag add or subtract according to their sign.
        Dim Total_Incidencia As Long = 0
        ' The _05 bases take each row's valor05 apart from valor_base_fgts. Each pair prints on
        ' separate lines and is added back together in the FGTS totals.
        Dim Base_FGTS_Normal, Base_FGTS_Ferias, Base_FGTS_Acidente, Base_FGTS_GRRF_Total, Base_FGTS_Rescisao, Base_FGTS_Rescisao_05, Base_FGTS_GRRF, Base_FGTS_GRRF_05 As Long
        Dim Total_Aux As Long = 0
        ' The _MA variables mirror the regular FGTS bases for rows with vinculo 12 or 13, which
        ' are charged at 2% instead of 8%.
        Dim FGTS_Normal, FGTS_Ferias, Base_FGTS_MA, Base_FGTS_Ferias_MA, Base_FGTS_Acidente_MA, Base_FGTS_GRRF_Total_MA, Base_FGTS_Rescisao_MA, Base_FGTS_Rescisao_05_MA As Long
        ' Total_Base_FGTS collects the regular bases and Total_Base_FGTS_GRRF the GRRF bases. The
        ' two are added for the 4.T line and for the check-file FGTS base.
        Dim Base_FGTS_GRRF_MA, Base_FGTS_GRRF_05_MA, Total_Base_FGTS_MA, Total_Base_FGTS, Total_Base_FGTS_GRRF As Long
        ' Base_INSS_Empresa takes the tabtotal rows of every vinculo other than 80 and 81, and
        ' Base_INSS_Empregadores takes those two. Base_INSS_Contrib_Indiv and Val_Transportador
        ' take the tabcim valor.
        Dim Base_INSS_Empresa, Base_INSS_Empregadores, Base_INSS_Contrib_Indiv, Val_Transportador As Long
        ' Each special-retirement base has a Q_ counter. The counter counts the rows added to that
        ' base and is printed in the Q= field.
        Dim Base_Apos25 As Long = 0
        Dim Base_Apos20 As Long = 0
        Dim Base_Apos15 As Long = 0
        Dim Base_Apos_Aux As Long = 0
        Dim Q_Apos25 As Short = 0
        Dim Q_Apos20 As Short = 0
        Dim Q_Apos15 As Short = 0
        ' The four withheld INSS sums are added, together with the SEST/SENAT charge, into
        ' Total_INSS_Retido for the 1.T line.
        Dim Total_Descontos, INSS_Retido_Contrib_Indiv, INSS_Retido_Empregadores, INSS_Retido_Funcionarios, INSS_Retido_Transportador, Total_INSS_Retido As Long
        ' Total_INSS_Pagar gathers withheld amounts while the tables are read. In the full block
        ' it is later rebuilt from the withheld, company and special-retirement totals minus the
        ' family and maternity deductions.
        Dim Total_INSS_Empresa, Total_Apos_Especial, Val_Salario_Familia, Val_Salario_Maternidade, Val_Terceiros, Total_INSS_Pagar As Long
        Dim Val_Deducao_Retido As Long = 0
        Dim Val_Ajuste_Maternidade As Integer = 0
        Dim Total_Aux2 As Long = 0
        Dim Total_Base_INSS_Empresa As Long = 0
        ' IR_Contrib_Indiv and IR_Transportador sum valorir from the tabcim rows, split by whether
        ' the category is 15.
        Dim IR_Contrib_Indiv As Long = 0
        Dim IR_Transportador As Long = 0
        ' Income tax is split by payroll type. Net pay is split into the matching payroll rows, F
        ' rows and R rows. Total_Proventos and Total_Descontos sum every kept tabtotal row.
        Dim IR_Folha, IR_Ferias, IR_Rescisao, Total_IR, Liquido_Folha, Liquido_Ferias, Liquido_Rescisao, Total_Proventos As Long
        Dim Val_Prolabore As Long = 0
        ' Q_Verba42_Rescisao and Val_Verba42_Rescisao count and sum the verba 42 rows of folhatipo
        ' R, so that part can be shown on its own line and taken out of the main verba 42 line.
        Dim Q_Verba42_Rescisao As Short = 0
        Dim Val_Verba42_Rescisao As Long = 0
        Dim wVerba, wRegistro As Integer
        ' wFolhaTipo(1..3) list payroll types. The verba 42 dismissal check looks for "R" among
        ' them.
        Dim wFolhaTipo(4) As String

        ' Db_Flag marks the database as in use. Both the cancel path and the normal end reset it
        ' to 0 right after closing.
        Db_Flag = 1

        ' Registro range for the summary, both ends inclusive. The defaults 1 and 999999 take
        ' every employee and suppress both notices.
        LinhaOK1 = 1
        LinhaOK = 999999

        ' Each bound that differs from its default shows its own notice before any reading begins.
        If LinhaOK1 <> 1 Then
            MsgBox("Atenção:  Resumo começando no Registro " & Str(LinhaOK1), vbInformation, "AVISO 12765:  RESUMO ESPECIFICO")
        End If
        If LinhaOK <> 999999 Then
            MsgBox("Atenção:  Resumo ATÉ o Registro " & Str(LinhaOK), vbInformation, "AVISO 12765:  RESUMO ESPECIFICO")
        End If

        ' Q_ZZZ sums the per-filial risk amounts in hundredths. While it stays 0, the 2.2 line
        ' uses the single rate taken from the company or from the filial register.
        Dim Q_ZZZ As Integer = 0
        ' LinhaWC entries are matched by the filial code in characters 1-6. Characters 7-12 hold a
        ' factor that is read as a number and divided by 10000. X99 sets how many entries are
        ' scanned.
        Dim LinhaWC(99) As String
        Dim X99 As Short
        ' Val_CP_Extra sums the verba 29 rows returned by the read below. It is subtracted from
        ' the company INSS base and quoted in the verba 0029 note.
        Dim Val_CP_Extra As Integer = 0

        ' nTabMOV 0 directs Leitura_TABMOV to fill xTabMOV, the table scanned right after. It is
        ' switched to 12 only around the maternity adjustment and restored there.
        nTabMOV = 0
        ' Sums the movement rows returned for this verba read. The total is later taken off the
        ' company INSS base and quoted on the verba 0029 note.
        Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 29, "", 0, "", -1, "acesso")
        ' An empty result leaves Val_CP_Extra at 0, so no verba 0029 note is printed later.
        If xTabMOV.Rows.Count > 0 Then
            For w = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(w)
                ' Each row's valor is added as read, so a negative valor lowers the sum.
                Val_CP_Extra = Val_CP_Extra + xRow_MOV.Item("valor")
            Next
        End If

        ' The busy notice shown here is taken down by the (2, "") call made just before the
        ' database closes, on either exit.
        If p1 = 120905 Then
            EvitaDUP_Aviso_em_Processamento(1, "Preparando o Resuminho para você conferir o F10 x eSocial")
        End If

        ' wwsNew(1) is a shared text slot. The message is stored here first, and every later
        ' PONTUA call overwrites it with its formatted result.
        wwsNew(1) = "Preparando RESUMO da FOLHA"

        ' The progress message is shown only when chkTodasEmpresas is not checked.
        If Frm400x.chkTodasEmpresas.Checked = False Then
            Frm200_Mensagem1(wwsNew(1))
        End If

        '____________________________ ZERO DOS ACUMULADORES da FOLHA

        For I = 1 To MaiorVerba
            ' Only complement columns 0..11 are cleared and printed, and they are indexed by slot
            ' (position in mVerba), not by verba code.
            For KQ = 0 To 11
                ' These module arrays keep their contents between calls, so they are zeroed before
                ' the tabmov pass adds into them. MMOVo is cleared to an empty string.
                mselMovAcesso(I, KQ) = 0
                MMOVV(I, KQ) = 0
                MMOVq(I, KQ) = 0
                MMOVo(I, KQ) = ""
            Next
        Next
        Preenche_Matriz_TABCAD_Selecionando("901")

        QV = 0
        wVerba = 0

        ' Leitura_TABCAD takes no arguments, so its query is placed in the shared SQLTEXTO first.
        ' The query takes all employees, ordered by cost centre and registro.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow, registro"
        Leitura_TABCAD()
        ' The verba count and the verba table are loaded only while they are still empty, so a
        ' load from an earlier call is reused.
        If MaiorVerba = 0 Then Verifica_MaiorVerba()
        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()
        ' The header takes characters 15-54 of the current-payroll label, trimmed, after the
        ' "RESUMO - " prefix.
        Cabec1 = "RESUMO - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40))
        ' For payroll types other than A and 1, Cabecalho_TipoFolha adjusts the header before the
        ' tomador suffix is added.
        If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then Cabecalho_TipoFolha()
        Leitura_tabci(0)
        ' With chk414 checked, the header names the tomador taken from lbl414b. The 110-character
        ' cut below can shorten that name.
        If Frm400x.chk414.Checked Then Cabec1 = Cabec1 & " Tomador:" & RTrim(Frm400x.lbl414b.Text)
        ' The header is cut to 110 characters to fit the printed line.
        If Len(RTrim(Cabec1)) > 110 Then Cabec1 = Mid(Cabec1, 1, 110)

        wFolhaTipo(1) = ""
        wFolhaTipo(2) = ""
        wFolhaTipo(3) = ""
        wFolhaTipo(4) = ""
        ELselFolhaTipo = 0
        ' wFolhaTipo is filled only for types A and 1. For any other payroll type all entries stay
        ' empty.
        If FolhaUSU_Tipo = "A" Then
            wFolhaTipo(1) = "A"
            wFolhaTipo(2) = ""
            wFolhaTipo(3) = ""
        End If
        If FolhaUSU_Tipo = "1" Then
            wFolhaTipo(1) = "1"
            wFolhaTipo(2) = ""
            wFolhaTipo(3) = ""
        End If

        ' Contributor rows are read in the eSocial mode, or when lbl406b starts with T or N.
        If p1 = 120905 Or (Mid(Frm400x.lbl406b.Text, 1, 1) = "T" Or Mid(Frm400x.lbl406b.Text, 1, 1) = "N") Then
            ' Types A and 1 skip the contributor rows entirely, so their INSS totals have no
            ' tabcim part.
            If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then
                ' Only tabcim rows of this payroll that are not marked D and have cnpj '0' are
                ' read. The filial name is quoted by doubling apostrophes.
                SQLTEXTO = "SELECT * FROM tabcim WHERE folha = " & Str(FolhaUSU) & " and situacao <> 'D' and cnpj = '0'"
                ' mPara1(1) = "S" turns on filiais. With chk432 also checked, the query is
                ' narrowed to wFilial. Otherwise it is the same as the default query.
                If UCase(mPara1(1)) = "S" Then
                    If Frm400x.chk432.Checked Then
                        SQLTEXTO = "SELECT * FROM tabcim WHERE folha = " & Str(FolhaUSU) & " and situacao <> 'D' and cnpj = '0' and filial = '" & Replace(wFilial, "'", "''") & "'"
                    Else
                        SQLTEXTO = "SELECT * FROM tabcim WHERE folha = " & Str(FolhaUSU) & " and situacao <> 'D' and cnpj = '0'"
                    End If
                End If
                SQLTEXTO &= " ORDER BY registro"
                ' ACCESS_DATASET runs SQLTEXTO and fills the shared xtabcim table that the loop
                ' reads.
                ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")
                If xtabcim.Rows.Count > 0 Then
                    For w = 0 To xtabcim.Rows.Count - 1
                        xRow_CIm = xtabcim.Rows(w)
                        ' ww1(90) holds the row's category and is reset for each row, so a failed
                        ' tabci lookup leaves it at 0.
                        ww1(90) = 0
                        Vez1 = 1
                        ' With a cost-centre selection, the row counts only if its trimmed
                        ' centrocusto equals one of mselCC(1..ELselCC).
                        If ELselCC > 0 Then
                            Vez1 = 0
                            For I = 1 To ELselCC
                                If RTrim(xRow_CIm("centrocusto")) = RTrim(mselCC(I)) Then
                                    Vez1 = 1
                                    Exit For
                                End If
                            Next
                        End If
                        If Not Frm400x.chk432.Checked Then
                            Vez3 = 1
                        Else
                            Vez3 = 0
                            ' With chk432 checked, each pass compares the row's filial with the
                            ' first six characters of wFilial. When ELselFilial is 0 the loop does
                            ' not run, so Vez3 stays 0 and the row counts only in the eSocial
                            ' mode.
                            For I = 1 To ELselFilial
                                If RTrim(xRow_CIm("filial")) = RTrim(Mid(wFilial, 1, 6)) Then
                                    Vez3 = 1
                                    Exit For
                                End If
                            Next
                        End If
                        ' And binds tighter than Or, so this reads p1 = 120905 Or (Vez1 = 1 And
                        ' Vez3 = 1). In the eSocial mode every contributor row is counted whatever
                        ' its cost centre or filial.
                        If p1 = 120905 Or Vez1 = 1 And Vez3 = 1 Then
                            ' A tabcim row with categoria 0 takes its category from the
                            ' contributor record in tabci. Category 15 sends the row to the
                            ' transporter totals and any other category to the individual
                            ' contributors.
                            If xRow_CIm("categoria") = 0 Then
                                ' If tabci has no row for this registro, ww1(90) stays 0 and the
                                ' row is booked with the individual contributors.
                                Leitura_tabci(xRow_CIm("registro"))
                                If xtabci.Rows.Count > 0 Then
                                    xRow_CI = xtabci.Rows(0)
                                    ww1(90) = xRow_CI("categoria")
                                End If
                            Else
                                ww1(90) = xRow_CIm("categoria")
                            End If
                            If ww1(90) = 15 Then
                                ' Transporter rows add their INSS to both the withheld and the
                                ' payable totals. Their valor becomes the freight from which the
                                ' 20% bases are taken.
                                INSS_Retido_Transportador = INSS_Retido_Transportador + xRow_CIm("valorinss")
                                Total_INSS_Pagar = Total_INSS_Pagar + xRow_CIm("valorinss")
                                Val_Transportador = Val_Transportador + xRow_CIm("valor")
                                IR_Transportador = IR_Transportador + xRow_CIm("valorir")
                            Else
                                ' Individual contributor rows add their valor to the contributor
                                ' INSS base, which the 2.5 company share is charged on.
                                INSS_Retido_Contrib_Indiv = INSS_Retido_Contrib_Indiv + xRow_CIm("valorinss")
                                Total_INSS_Pagar = Total_INSS_Pagar + xRow_CIm("valorinss")
                                Base_INSS_Contrib_Indiv = Base_INSS_Contrib_Indiv + xRow_CIm("valor")
                                IR_Contrib_Indiv = IR_Contrib_Indiv + xRow_CIm("valorir")
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' This query is ordered by verba, so slots are created in ascending verba order and the
        ' printed list comes out sorted by verba code.
        If Opcao = "RELATO_RESUMO" Then
            ZeroAntes(xRow_EMP("codigo"), 4)
            SQLTEXTO = "SELECT * FROM tabmov WHERE situacao = 'A' AND folha = " & Str(FolhaUSU) & " AND folhaseq = " & Str(FolhaUSU_SEQ)
            SQLTEXTO &= " ORDER BY verba"
        End If
        ' The tabmov rows are loaded into xTabMOV with the query held in SQLTEXTO.
        ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")

        If xTabMOV.Rows.Count > 0 Then
            ' ContadorMAX sizes the progress bar, and Pbar1_Rotina advances it once per row.
            ContadorMAX = xTabMOV.Rows.Count
            Pbar1_Prepara(ContadorMAX)
            For w = 0 To xTabMOV.Rows.Count - 1
                Pbar1_Rotina()
                xRow_MOV = xTabMOV.Rows(w)
                ' KV starts at 1 for every row. The company check, the lbl406b options, the
                ' folhatipo rule and the registro range then decide whether the row is kept.
                KV = 1
                ' Movements of company 0 or the current company count. For any other company, KV
                ' comes from Empresa_Diferente_TabMOV_TabTOTAL through w1.
                If xRow_MOV("empresa") = 0 Or xRow_MOV("empresa") = xRow_EMP("codigo") Then
                Else
                    KV = 0
                    Empresa_Diferente_TabMOV_TabTOTAL("TABMOV")
                    KV = w1
                End If
                ' Option "1" keeps only employees dismissed in this payroll month. Option "2"
                ' keeps only those dismissed in earlier months.
                If Mid(Frm400x.lbl406b.Text, 1, 1) = "1" Then
                    ' Leitura_TABCAD_1REG loads xRow_CAD for the row's registro. Only the first
                    ' six characters of datademissao are compared with the payroll start date, so
                    ' year and month decide.
                    Leitura_TABCAD_1REG(xRow_MOV("registro"))
                    KV = 0
                    If xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then KV = 1
                End If
                If Mid(Frm400x.lbl406b.Text, 1, 1) = "2" Then
                    Leitura_TABCAD_1REG(xRow_MOV("registro"))
                    KV = 0
                    ' The six-character prefixes compare as strings, so an earlier month sorts
                    ' lower.
                    If xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 6) < Mid(FolhaUSU_DataI, 1, 6) Then KV = 1
                End If
                If KV = 1 Then
                    If KV = 1 Then
                        ' Verba 42 dismissal rows are tallied before the folhatipo rule and the
                        ' registro range are applied, so the tally ignores both of those filters.
                        If xRow_MOV("verba") = 42 And xRow_MOV("folhatipo") = "R" Then
                            ' The sum is taken when chk406 is unchecked, or when "R" is listed in
                            ' wFolhaTipo.
                            If Not Frm400x.chk406.Checked Or wFolhaTipo(1) = "R" Or wFolhaTipo(2) = "R" Or wFolhaTipo(3) = "R" Then
                                Val_Verba42_Rescisao = Val_Verba42_Rescisao + xRow_MOV("valor")
                                If xRow_MOV("valor") > 0 Then Q_Verba42_Rescisao += 1
                            End If
                        End If
                        ' The advance payroll (type 1) and all other types are mutually exclusive
                        ' here.
                        If FolhaUSU_Tipo = "1" Then
                            If xRow_MOV("folhatipo") <> "1" Then KV = 0
                        Else
                            If xRow_MOV("folhatipo") = "1" Then KV = 0
                        End If
                    End If
                    wRegistro = xRow_MOV("registro")
                    ' Rows outside LinhaOK1..LinhaOK are dropped here, after the verba 42 tally
                    ' has already seen them.
                    If xRow_MOV("registro") < LinhaOK1 Or xRow_MOV("registro") > LinhaOK Then KV = 0
                    If KV = 1 Then
                        ' OK holds the slot found for the verba. 0 means the verba has not been
                        ' seen yet.
                        OK = 0
                        ' Linear lookup of the slot for this verba. A verba seen for the first
                        ' time takes the next free slot, up to 999.
                        For I = 1 To QV
                            If xRow_MOV("verba") = mVerba(I) Then
                                OK = I
                                Exit For
                            End If
                        Next
                        ' A new verba takes slot QV+1, so slot numbers follow the order of first
                        ' appearance.
                        If OK = 0 Then
                            QV += 1
                            OK = QV
                            mVerba(QV) = xRow_MOV("verba")
                        End If
                        ' Verba 161 is summed only from rows that passed every filter.
                        If xRow_MOV("verba") = 161 Then Val_Verba_161 = Val_Verba_161 + xRow_MOV("valor")
                        ' Values are accumulated per slot OK, not per verba code, and per
                        ' complemento. complemento must stay within 0..99 for mVerbaQ, but only
                        ' columns 0..11 are printed. Quantity 999999 means no quantity and is left
                        ' out of MMOVq.
                        If xRow_MOV("valor") > 0 Then mVerbaQ(OK, xRow_MOV("complemento")) += 1
                        If xRow_MOV("qtd") <> 999999 Then MMOVq(OK, xRow_MOV("complemento")) = MMOVq(OK, xRow_MOV("complemento")) + xRow_MOV("qtd")
                        ' MMOVV adds every value, negative ones included. A slot can therefore net
                        ' to zero or below, and it is then left out of the printout.
                        MMOVV(OK, xRow_MOV("complemento")) = MMOVV(OK, xRow_MOV("complemento")) + xRow_MOV("valor")
                        wVerba = xRow_MOV("verba")
                        ' Only rows of the summary's own folhatipo reach Total_Incidencia.
                        If xRow_MOV("folhatipo") = FolhaUSU_Tipo Then
                            ' Column 75 flags INSS incidence and column 66 holds the sign, so "+"
                            ' adds to Total_Incidencia and "-" subtracts.
                            If Mid(mVerbas(xRow_MOV("verba")), 75, 1) = "S" Then
                                If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                    ' Verba 42 on a dismissal (folhatipo R) never enters
                                    ' Total_Incidencia. Its value and count are taken off the
                                    ' verba 42 line below and shown on a separate line.
                                    If xRow_MOV("verba") = 42 And xRow_MOV("folhatipo") = "R" Then
                                    Else
                                        Total_Incidencia = Total_Incidencia + xRow_MOV("valor")
                                    End If
                                ElseIf Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                    Total_Incidencia = Total_Incidencia - xRow_MOV("valor")
                                End If
                            End If
                        End If
                        ' Column 101 of the verba record marks INSS withheld. Verba 102 is booked
                        ' as employers' withholding, and every other flagged verba as employees'
                        ' withholding. Both add to the INSS payable.
                        If Mid(mVerbas(xRow_MOV("verba")), 101, 1) = "S" And xRow_MOV("verba") <> 102 Then
                            INSS_Retido_Funcionarios = INSS_Retido_Funcionarios + xRow_MOV("valor")
                            Total_INSS_Pagar = Total_INSS_Pagar + xRow_MOV("valor")
                        ElseIf Mid(mVerbas(xRow_MOV("verba")), 101, 1) = "S" Then
                            INSS_Retido_Empregadores = INSS_Retido_Empregadores + xRow_MOV("valor")
                            Total_INSS_Pagar = Total_INSS_Pagar + xRow_MOV("valor")
                        End If
                        ' Column 106 flags income tax. Its value is split by the first letter of
                        ' folhatipo: N or 1 payroll, F vacation, R dismissal.
                        If Mid(mVerbas(xRow_MOV("verba")), 106, 1) = "S" Then
                            ' Only the first letter of folhatipo is checked. A rows, and any
                            ' letter other than N, 1, F or R, add to no income-tax total.
                            If Mid(xRow_MOV("folhatipo"), 1, 1) = "N" Or Mid(xRow_MOV("folhatipo"), 1, 1) = "1" Then
                                IR_Folha = IR_Folha + xRow_MOV("valor")
                            ElseIf Mid(xRow_MOV("folhatipo"), 1, 1) = "F" Then
                                IR_Ferias = IR_Ferias + xRow_MOV("valor")
                            ElseIf Mid(xRow_MOV("folhatipo"), 1, 1) = "R" Then
                                IR_Rescisao = IR_Rescisao + xRow_MOV("valor")
                            End If
                        End If
                        If FolhaUSU > 202104 Then
                            ' Verba 29 lowers the INSS payable only when FolhaUSU is past the
                            ' value compared here.
                            If xRow_MOV("verba") = 29 Then Total_INSS_Pagar = Total_INSS_Pagar - xRow_MOV("valor")
                        End If
                    End If
                End If
            Next
            ' The second progress bar runs over the QV slots found in the first pass.
            Pbar1_Prepara(QV)
            For I = 1 To QV
                Pbar1_Rotina()
                ' Each slot prints one line for each complement column 0..11 whose accumulated
                ' value is positive. Zero or negative totals are left out.
                For KQ = 0 To 11
                    If MMOVV(I, KQ) > 0 Then
                        Nova_Linha()
                        ' ZeroAntes pads the code to four digits in CampoZero, so verba 42 prints
                        ' as 0042.
                        ZeroAntes(mVerba(I), 4)
                        mLinhas(ELmLinhas) = CampoZero & " - "
                        ' Complement 0 prints the verba description from characters 5-44. Other
                        ' complements print the complement name and the short name from characters
                        ' 45-64.
                        If KQ = 0 Then
                            ' The description is padded to 41 characters so the count column
                            ' starts in the same place on every line.
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(Mid(mVerbas(mVerba(I)), 5, 40)) & Space(41 - Len(RTrim(Mid(mVerbas(mVerba(I)), 5, 40))))
                        Else
                            ' Verba 18 with complement 1 on an advance payroll has a fixed label.
                            If FolhaUSU_Tipo = "1" And mVerba(I) = 18 And KQ = 1 Then
                                wwsNew(31) = "Pensão Alimenticia do Adiantamento"
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(wwsNew(31))
                                ' k is one less than the label length, so the padding below gives
                                ' this label the same column width as the others.
                                k = Len(RTrim(wwsNew(31))) - 1
                            Else
                                ' The complement list is scanned in order. The first entry that
                                ' has code 11 or matches KQ decides the label, so a code-11 entry
                                ' ahead of the match makes the line read Compl.Ferias.
                                For I1 = 1 To ELselVerbasComplemento
                                    If Val(Mid(mVerbasComplemento(I1), 1, 6)) = 11 Then
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim("Compl.Ferias") & " " & RTrim(Mid(mVerbas(mVerba(I)), 45, 20))
                                        k = Len(RTrim(Mid(mVerbas(mVerba(I)), 45, 20))) + Len(RTrim("Compl.Ferias"))
                                        Exit For
                                    End If
                                    ' The first five characters of each complement entry hold its
                                    ' code and characters 10-29 hold its name. k carries the
                                    ' printed length so the column can be padded to 40.
                                    If Val(Mid(mVerbasComplemento(I1), 1, 6)) = KQ Then
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(Mid(mVerbasComplemento(I1), 10, 20)) & " " & RTrim(Mid(mVerbas(mVerba(I)), 45, 20))
                                        k = Len(RTrim(Mid(mVerbas(mVerba(I)), 45, 20))) + Len(RTrim(Mid(mVerbasComplemento(I1), 10, 20)))
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Space raises an error on a negative count, so the label length k
                            ' must not exceed 40.
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(40 - k)
                        End If
                        If mVerba(I) = 42 And KQ = 0 Then
                            ' The verba 42 count and value exclude the dismissal part, which the
                            ' extra "(Valores Rescisão sem INSS)" line built further down reports
                            ' on its own.
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(12 - Len(Str(mVerbaQ(I, KQ) - Q_Verba42_Rescisao))) & Str(mVerbaQ(I, KQ) - Q_Verba42_Rescisao)
                        Else
                            ' The count is right-aligned in a 12-character field. Str adds a
                            ' leading space to non-negative numbers.
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(12 - Len(Str(mVerbaQ(I, KQ)))) & Str(mVerbaQ(I, KQ))
                        End If
                        ' Column 65 sets the quantity unit. For H (hours) the decimal comma is
                        ' replaced by "h", so "8,50" prints as "8h50". D and verba 9 print the raw
                        ' quantity, and everything else prints blanks.
                        If Mid(mVerbas(mVerba(I)), 65, 1) = "H" Then
                            ' PONTUA formats the quantity with two decimals into wwsNew(1), and
                            ' the next line reshapes that text.
                            PONTUA(MMOVq(I, KQ), 2)
                            ' For "8,50" Len is 4. Characters 1 to 1 give "8", then "h" is added,
                            ' then the two characters from position 3 give "50".
                            wwsNew(11) = Mid(wwsNew(1), 1, Len(wwsNew(1)) - 3) & "h" & Mid(wwsNew(1), Len(wwsNew(1)) - 1, 2)
                        ElseIf Mid(mVerbas(mVerba(I)), 65, 1) = "D" Then
                            ' Day counts print as plain integers through Str, with its leading
                            ' space.
                            wwsNew(11) = Str(MMOVq(I, KQ))
                        Else
                            ' The first four characters of the verba record hold its code, so this
                            ' test picks verba 9.
                            If Val(Mid(mVerbas(mVerba(I)), 1, 4)) = 9 Then
                                wwsNew(11) = Str(MMOVq(I, KQ))
                            Else
                                ' Seventeen spaces fill the field exactly, so the padding in the
                                ' next step adds nothing.
                                wwsNew(11) = Space(17)
                            End If
                        End If
                        ' The quantity is right-aligned in a 17-character field.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(17 - Len(wwsNew(11))) & wwsNew(11)
                        ' The value is formatted once here. For verba 42 it is formatted again net
                        ' of the dismissal part, which overwrites wwsNew(1).
                        PONTUA(MMOVV(I, KQ), 2)
                        If mVerba(I) = 42 And KQ = 0 Then
                            ' Example: a verba 42 total of 150000 with 50000 from dismissals
                            ' prints 1.000,00 on this line.
                            If Val_Verba42_Rescisao > 0 Then PONTUA(MMOVV(I, KQ) - Val_Verba42_Rescisao, 2)
                        End If
                        ' A verba whose sign column is neither + nor - prints blank in both value
                        ' columns.
                        wwsNew(12) = ""
                        wwsNew(13) = ""
                        ' The sign in column 66 decides whether the value lands in the earnings or
                        ' the deductions column.
                        If Mid(mVerbas(mVerba(I)), 66, 1) = "+" Then
                            wwsNew(12) = wwsNew(1)
                            wwsNew(13) = ""
                        ElseIf Mid(mVerbas(mVerba(I)), 66, 1) = "-" Then
                            wwsNew(12) = ""
                            wwsNew(13) = wwsNew(1)
                        End If
                        ' Earnings and deductions each take a right-aligned 20-character column.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(20 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                        If mVerba(I) = 42 And KQ = 0 Then
                            If Val_Verba42_Rescisao > 0 Then
                                PONTUA(Val_Verba42_Rescisao, 2)
                                wwsNew(12) = wwsNew(1)
                                wwsNew(13) = ""
                                ' ELmLinhas is advanced directly instead of through Nova_Linha,
                                ' and the new line is built from the line just written.
                                ELmLinhas += 1
                                ' The extra line reuses the first 47 characters (code and name) of
                                ' the line above it.
                                mLinhas(ELmLinhas) = RTrim(Mid(mLinhas(ELmLinhas - 1), 1, 47)) & " (Valores Rescisão sem INSS)"
                                ' The dismissal count is right-aligned in 15 characters after the
                                ' trimmed label. The value is right-aligned in 37, which places it
                                ' under the earnings column.
                                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(15 - Len(Str(Q_Verba42_Rescisao))) & Str(Q_Verba42_Rescisao)
                                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(37 - Len(wwsNew(12))) & wwsNew(12)
                            End If
                        End If
                    End If
                Next
            Next
        End If

        ' Only the presence of a register 81 row matters here. Its contents are not read.
        Leitura_TabREG(0, 1, 81, "0", "0", "0", "0", "0", "0", "0", "0", "", "data1i")
        If xTabREG.Rows.Count > 0 Then Achei_Reg81 = 1
        ' Loads the per-employee totals for this payroll and sequence, ordered by registro, into
        ' xTabTOTAL.
        SQLTEXTO = "SELECT * FROM tabtotal WHERE folha = " & Str(FolhaUSU) & " AND folhaseq = " & Str(FolhaUSU_SEQ)
        SQLTEXTO &= " ORDER BY registro"
        ACCESS_DATASET(SQLTEXTO, "tabtotal", "FOLHAnnn")

        ' With no tabtotal rows for this payroll, a short INSS summary is built from the tabmov
        ' and tabcim totals alone, and only when some INSS is payable.
        If xTabTOTAL.Rows.Count = 0 Then
            ' With no INSS payable, no part of the INSS block prints. The income-tax total below
            ' is still computed.
            If Total_INSS_Pagar > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(50) & ">>>  RESUMO DO INSS  <<<"
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                PONTUA(INSS_Retido_Empregadores, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                ' Each amount is right-aligned in 16 characters after the dotted label, matching
                ' the layout of the full block.
                mLinhas(ELmLinhas) = Space(15) & "1.2 = INSS Retido Empregadores .................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                PONTUA(INSS_Retido_Contrib_Indiv, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "1.3 = INSS Retido Contribuintes Individuais ....................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                PONTUA(INSS_Retido_Transportador, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "1.4 = INSS Retido Transportador ................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                ' The transporter INSS base is 20% of the freight value, and SEST/SENAT is 2.5% of
                ' that base. Example: 500000 gives a base of 100000 and a charge of 2500.
                ' PONTUA(250, 2) only prints the 2,50 rate.
                PONTUA(Int(Val_Transportador * 0.2), 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(250, 2)
                wwsNew(13) = wwsNew(1)
                ' w1 now holds the SEST/SENAT amount, which is added into Total_INSS_Retido below.
                w1 = Int(Val_Transportador * 0.2)
                w1 = Int(w1 * 25 / 1000)
                PONTUA(w1, 2)
                wwsNew(14) = wwsNew(1)
                ' The base text is padded to 13 characters and the rate to 5. The whole bracket is
                ' then padded to 33 so that the "= " lines up.
                w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                wParcela5 = "1.5 = SEST / SENAT (Retido)...." & w1s & Space(33 - Len(w1s)) & "= "
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                Total_INSS_Retido = INSS_Retido_Funcionarios + INSS_Retido_Empregadores + INSS_Retido_Contrib_Indiv + INSS_Retido_Transportador + w1
                wwsNew(12) = "--------->"
                wwsNew(12) = ""
                PONTUA(Total_INSS_Retido, 2)
                wwsNew(13) = wwsNew(1)
                ' wTOTAIS(2) takes the withheld total for the check file.
                wTOTAIS(2) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "1.T = TOTAL DO INSS RETIDO .....................................= " & Space(18 - Len(wwsNew(12))) & wwsNew(12) & Space(18 - Len(wwsNew(13))) & wwsNew(13)
                Nova_Linha()
                mLinhas(ELmLinhas) = ""
                ' The MEI line charges 3% of Base_INSS_Empresa. Example: a base of 100000 gives
                ' 3000.
                If xRow_EMP("simples") = "3" Then
                    PONTUA(Int(Base_INSS_Empresa * 0.03), 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(3, 2)
                    wwsNew(13) = wwsNew(1)
                    w1 = Int(Base_INSS_Empresa * 3 / 100)
                    Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + w1
                    Total_INSS_Empresa = Total_INSS_Empresa + w1
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "2.7 = INSS EMPRESA MEI (3%     " & w1s & Space(33 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                End If
                ' Companies outside simples codes 2 and 3 get the full set of employer INSS
                ' calculations.
                If xRow_EMP("Simples") <> "2" And xRow_EMP("Simples") <> "3" Then
                    PONTUA(Base_INSS_Empresa, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(xRow_EMP("gps_fpasper"), 2)
                    wwsNew(13) = wwsNew(1)
                    ' gps_fpasper is a rate in hundredths of a percent. Example: 2000 is 20,00%,
                    ' so a base of 100000 gives 20000.
                    w1 = Int(Base_INSS_Empresa * xRow_EMP("gps_fpasper") / 10000)
                    ' Total_INSS_Empresa is assigned here, not added to, so the FPAS amount starts
                    ' the company total.
                    Total_INSS_Empresa = w1
                    Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Base_INSS_Empresa
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "2.1 = INSS EMPRESA(FPAS)......." & w1s & Space(33 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    ' risco is stored in hundredths of a percent, so a value of 200 gives w2 = 2
                    ' percent.
                    w2 = xRow_EMP("risco") / 100
                    ' fap_codigo scales the risk rate in ten-thousandths, and 10000 leaves it
                    ' unchanged. Example: risco 200 and fap_codigo 15000 give w2 = 3, printed as
                    ' 3,0000 through PONTUA(w2 × 10000, 4).
                    If xRow_EMP("fap_codigo") <> 10000 Then w2 = w2 * xRow_EMP("fap_codigo") / 10000
                    PONTUA(w2 * 10000, 4)
                    wwsNew(13) = wwsNew(1)
                    ' Example: a base of 100000 with w2 = 3 gives 3000.
                    w1 = Int(Base_INSS_Empresa * w2 / 100)
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    ' When the per-filial share Q_ZZZ was accumulated, it replaces the single-rate
                    ' risk amount on the 2.2 line and in the company total.
                    If Q_ZZZ > 0 Then
                        w1 = Q_ZZZ
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                    End If
                    Total_INSS_Empresa = Total_INSS_Empresa + w1
                    ' The rate field is 7 wide here because a four-decimal rate such as 3,0000 is
                    ' longer than the two-decimal rates.
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(7 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "2.2 = INSS EMPRESA(RISCO)......" & w1s & Space(33 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    ' Calculo_Total_Terceiros leaves its rate in the shared Total_Terceiros.
                    Calculo_Total_Terceiros()
                    PONTUA(Total_Terceiros, 2)
                    wwsNew(13) = wwsNew(1)
                    ' Total_Terceiros uses the same scale as gps_fpasper. Example: 580 on a base
                    ' of 100000 gives 5800.
                    Val_Terceiros = Int(Base_INSS_Empresa * Total_Terceiros / 10000)
                    Total_INSS_Empresa = Total_INSS_Empresa + Val_Terceiros
                    PONTUA(Val_Terceiros, 2)
                    wwsNew(14) = wwsNew(1)
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "2.3 = INSS EMPRESA(TERCEIROS)  " & w1s & Space(33 - Len(w1s)) & "= "
                    PONTUA(Base_INSS_Empregadores, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(xRow_EMP("gps_fpasper"), 2)
                    wwsNew(13) = wwsNew(1)
                    ' The employers' base uses the same FPAS rate. Example: 50000 at 2000 gives
                    ' 10000.
                    w1 = Int(Base_INSS_Empregadores * xRow_EMP("gps_fpasper") / 10000)
                    ' Simples codes 2 and 3 charge no employer rate on the employers' base. The
                    ' base still counts in Total_Base_INSS_Empresa.
                    If xRow_EMP("simples") = "2" Or xRow_EMP("simples") = "3" Then
                        w1 = 0
                        wwsNew(13) = "0,00"
                    End If
                    Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Base_INSS_Empregadores
                    Total_INSS_Empresa = Total_INSS_Empresa + w1
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "2.4 = INSS EMPRESA-EMPREGADORES" & w1s & Space(33 - Len(w1s)) & "= "
                    PONTUA(Base_INSS_Contrib_Indiv, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(xRow_EMP("gps_fpasper"), 2)
                    wwsNew(13) = wwsNew(1)
                    ' Example: a contributor base of 200000 at 2000 gives 40000.
                    w1 = Int(Base_INSS_Contrib_Indiv * xRow_EMP("gps_fpasper") / 10000)
                    Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Base_INSS_Contrib_Indiv
                    Total_INSS_Empresa = Total_INSS_Empresa + w1
                    ' In this branch, the company share on individual contributors is also added
                    ' to the INSS payable.
                    Total_INSS_Pagar = Total_INSS_Pagar + w1
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "2.5 = INSS EMPRESA-CONTRIB.INDV" & w1s & Space(33 - Len(w1s)) & "= "
                    ' Texto_NumeroTotal parses the formatted wTOTAIS(1) back into CampoNumero so
                    ' that further bases can be added to it.
                    Texto_NumeroTotal(wTOTAIS(1))
                    ww1(0) = Val(CampoNumero) + Base_INSS_Empregadores + Base_INSS_Contrib_Indiv
                    PONTUA(ww1(0), 2)
                    wTOTAIS(1) = wwsNew(1)
                    ' The transporter calculation runs only when freight was found in tabcim.
                    If Val_Transportador > 0 Then
                        PONTUA(Int(Val_Transportador * 0.2), 2)
                        wwsNew(12) = wwsNew(1)
                        PONTUA(2000, 2)
                        wwsNew(13) = wwsNew(1)
                        w1 = Int(Val_Transportador * 10 / 100)
                        ' The employer part on transporters is 20% of the 20% base. Example:
                        ' 500000 of freight gives a base of 100000 and 20000 due.
                        w1 = Int(Val_Transportador * 0.2)
                        w1 = Int(w1 * 20 / 100)
                        ' Only the 20% base, not the full freight, enters the eSocial total base.
                        Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Int(Val_Transportador * 0.2)
                        Total_INSS_Empresa = Total_INSS_Empresa + w1
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.6 = INSS EMPRESA-TRANSPORTAD." & w1s & Space(33 - Len(w1s)) & "= "
                    End If
                    wwsNew(12) = "--------->"
                    wwsNew(12) = ""
                    PONTUA(Total_INSS_Empresa, 2)
                    wwsNew(13) = wwsNew(1)
                    PONTUA(Total_Base_INSS_Empresa, 2)
                    ' The 2.T label carries the total base just formatted.
                    wParcela5 = "2.T = TOTAL INSS EMPRESA ......(Base=R$ " & Space(13 - Len(wwsNew(1))) & wwsNew(1) & "(eSocial)  = "
                    PONTUA(Total_Base_INSS_Empresa, 2)
                    wTOTAIS(1) = wwsNew(1)
                ElseIf xRow_EMP("simples") = "2" Then
                    wwsNew(12) = "--------->"
                    wwsNew(12) = ""
                    wwsNew(13) = "0,00"
                    PONTUA(Total_Base_INSS_Empresa, 2)
                    wParcela5 = "2.T = TOTAL INSS EMPRESA ......(Base=R$ " & Space(13 - Len(wwsNew(1))) & wwsNew(1) & "(eSocial)  "
                    wTOTAIS(1) = wwsNew(1)
                ElseIf xRow_EMP("simples") = "3" Then
                    PONTUA(Total_Base_INSS_Empresa, 2)
                    wParcela5 = "2.T = TOTAL INSS EMPRESA ......(Base=R$ " & Space(13 - Len(wwsNew(1))) & wwsNew(1) & "(eSocial)  "
                    PONTUA(Total_Base_INSS_Empresa, 2)
                    wTOTAIS(1) = wwsNew(1)
                End If
                Nova_Linha()
                mLinhas(ELmLinhas) = ""
                Nova_Linha()
                mLinhas(ELmLinhas) = ""
                ' T.T shows the payable as it was accumulated during the reads, plus the 2.5
                ' share, right-aligned in 36 characters.
                PONTUA(Total_INSS_Pagar, 2)
                wwsNew(12) = wwsNew(1)
                wParcela5 = "T.T = TOTAL INSS A PAGAR........................................= "
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(36 - Len(wwsNew(12))) & wwsNew(12)
                ' Payable below Terceiros is floored at Terceiros for display.
                If Total_INSS_Pagar < Val_Terceiros Then
                    PONTUA(Val_Terceiros, 2)
                    wwsNew(12) = wwsNew(1)
                    wParcela5 = "T.M = MINIMO A PAGAR = TERCEIROS ...............................= "
                End If
            End If
            ' Total_IR sums payroll, vacation and dismissal tax, then adds contributor and
            ' transporter tax when positive. Example: 1000 + 200 + 0 + 300 + 0 gives 1500, stored
            ' as 15,00 in wTOTAIS(7).
            PONTUA(IR_Folha, 2)
            wwsNew(13) = wwsNew(1)
            Total_IR = IR_Folha
            PONTUA(IR_Ferias, 2)
            wwsNew(13) = wwsNew(1)
            Total_IR = Total_IR + IR_Ferias
            PONTUA(IR_Rescisao, 2)
            wwsNew(13) = wwsNew(1)
            Total_IR = Total_IR + IR_Rescisao
            PONTUA(IR_Folha + IR_Ferias + IR_Rescisao, 2)
            wwsNew(13) = wwsNew(1)
            If IR_Contrib_Indiv > 0 Then
                PONTUA(IR_Contrib_Indiv, 2)
                wwsNew(13) = wwsNew(1)
                Total_IR = Total_IR + IR_Contrib_Indiv
            End If
            If IR_Transportador > 0 Then
                PONTUA(IR_Transportador, 2)
                wwsNew(13) = wwsNew(1)
                Total_IR = Total_IR + IR_Transportador
            End If
            PONTUA(Total_IR, 2)
            wwsNew(13) = wwsNew(1)
            wTOTAIS(7) = wwsNew(1)
        End If

        ' Main pass over the per-employee totals. It feeds net pay, the FGTS bases, the INSS bases
        ' and special retirement, and then prints the INSS, FGTS and income tax summary.
        If xTabTOTAL.Rows.Count > 0 Then
            ContadorMAX = xTabTOTAL.Rows.Count
            Pbar1_Prepara(ContadorMAX)
            For w = 0 To xTabTOTAL.Rows.Count - 1
                Pbar1_Rotina()
                xRow_TOTAL = xTabTOTAL.Rows(w)
                ' A null flag is kept as an empty FlagF, which matches none of the F or G tests
                ' below.
                If xRow_TOTAL.IsNull("flag") Then
                    FlagF = ""
                Else
                    FlagF = Mid(xRow_TOTAL("flag"), 1, 1)
                End If
                KV = 0
                ' OK is the company verdict for this row. The helper's answer arrives in w1.
                OK = 1
                ' Rows of company 0 or of the current company count. For any other company,
                ' Empresa_Diferente_TabMOV_TabTOTAL decides through w1.
                If xRow_TOTAL("empresa") = 0 Or xRow_TOTAL("empresa") = xRow_EMP("codigo") Then
                Else
                    OK = 0
                    Empresa_Diferente_TabMOV_TabTOTAL("TABTOTAL")
                    OK = w1
                End If
                If OK = 1 Then
                    KV = 1
                    ' An N summary leaves out advance rows (folhatipo 1), and an advance summary
                    ' keeps only them.
                    If FolhaUSU_Tipo = "N" And xRow_TOTAL("folhatipo") = "1" Then KV = 0
                    If FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") <> "1" Then KV = 0
                    If KV = 1 Then
                        ' Earnings and deductions are summed for every kept row, whatever its
                        ' folhatipo.
                        Total_Proventos = Total_Proventos + xRow_TOTAL("valor_proventos")
                        Total_Descontos = Total_Descontos + xRow_TOTAL("valor_descontos")
                        If xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "A" Or xRow_TOTAL("folhatipo") = "1" Then
                            ' Accident-leave FGTS takes valor_base_fgts_acidente plus valor09
                            ' whenever either is positive. This happens before, and apart from,
                            ' the flag routing below.
                            If xRow_TOTAL("valor_base_fgts_acidente") > 0 Or xRow_TOTAL("valor09") > 0 Then
                                ' Vinculo 12 and 13 use the separate _MA bases, which are charged
                                ' at 2% instead of 8% and printed under "Menor Apr".
                                If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                    Base_FGTS_Acidente_MA = Base_FGTS_Acidente_MA + xRow_TOTAL("valor_base_fgts_acidente") + xRow_TOTAL("valor09")
                                Else
                                    Base_FGTS_Acidente = Base_FGTS_Acidente + xRow_TOTAL("valor_base_fgts_acidente") + xRow_TOTAL("valor09")
                                End If
                            End If
                            ' For N, A and 1 rows with a null flag, the whole valor_base_fgts goes
                            ' to the regular base.
                            If xRow_TOTAL.IsNull("flag") Then
                                If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                    Base_FGTS_MA = Base_FGTS_MA + xRow_TOTAL("valor_base_fgts")
                                Else
                                    Base_FGTS_Normal = Base_FGTS_Normal + xRow_TOTAL("valor_base_fgts")
                                End If
                            Else
                                Flag_G = 0
                                ' FGTS routing by flag. A null flag goes to the normal base. Flag
                                ' "G" goes to GRRF. Flag "F" becomes "G" when the employee was
                                ' dismissed in this payroll month with motivodemissao other than
                                ' 10, 14 or 21.
                                If Mid(xRow_TOTAL("flag"), 1, 1) = "G" Then Flag_G = 1
                                If Mid(xRow_TOTAL("flag"), 1, 1) = "F" Then
                                    Leitura_TABCAD_1REG(xRow_TOTAL("registro"))
                                    ' Assumes the registro exists in tabcad. An empty result fails
                                    ' on Rows(0).
                                    xRow_CAD = xTabCAD.Rows(0)
                                    If xRow_CAD("situacao") = "D" Then
                                        ' This test uses the payroll end date, while the vacation
                                        ' test below uses the start date. Both compare
                                        ' six-character prefixes.
                                        If Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataF, 1, 6) Then
                                            If xRow_CAD("motivodemissao") <> 10 And xRow_CAD("motivodemissao") <> 14 And xRow_CAD("motivodemissao") <> 21 Then
                                                If FlagF = "F" Then
                                                    FlagF = "G"
                                                    Flag_G = 1
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' Only advance rows (folhatipo A or 1) with Flag_G go to GRRF. An
                                ' N row flagged G still counts in the normal FGTS base.
                                If (xRow_TOTAL("folhatipo") = "A" Or xRow_TOTAL("folhatipo") = "1") And Flag_G = 1 Then
                                    If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                        ' Example: an A row flagged G with a base of 100000 and
                                        ' valor05 of 20000 adds 100000 to the GRRF base and 20000
                                        ' to its 13th-salary part.
                                        Base_FGTS_GRRF_MA = Base_FGTS_GRRF_MA + xRow_TOTAL("valor_base_fgts")
                                        Base_FGTS_GRRF_05_MA = Base_FGTS_GRRF_05_MA + xRow_TOTAL("valor05")
                                    Else
                                        Base_FGTS_GRRF = Base_FGTS_GRRF + xRow_TOTAL("valor_base_fgts")
                                        Base_FGTS_GRRF_05 = Base_FGTS_GRRF_05 + xRow_TOTAL("valor05")
                                    End If
                                Else
                                    If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                        Base_FGTS_MA = Base_FGTS_MA + xRow_TOTAL("valor_base_fgts")
                                    Else
                                        Base_FGTS_Normal = Base_FGTS_Normal + xRow_TOTAL("valor_base_fgts")
                                    End If
                                End If
                            End If
                        ElseIf xRow_TOTAL("folhatipo") = "F" Then
                            ' ww1(0) marks the vacation-plus-dismissal case for this row. 0 means
                            ' an ordinary vacation.
                            ww1(0) = 0
                            ' The loop stops at the mRegCAD entry whose first six characters equal
                            ' the registro, which leaves KQ at that index.
                            For KQ = 1 To ELCAD
                                If xRow_TOTAL("registro") = Val(Mid(mRegCAD(KQ), 1, 6)) Then
                                    Exit For
                                End If
                            Next
                            ' Characters 7-12 of mRegCAD hold the employee's month, compared with
                            ' the payroll month. A vacation in the same month as a dismissal
                            ' (motivo not 31) is marked 2014 in ww1(0). Its FGTS then moves to
                            ' GRRF instead of the vacation base.
                            If Mid(mRegCAD(KQ), 7, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                                Leitura_TABCAD_1REG(Val(Mid(mRegCAD(KQ), 1, 6)))
                                If xRow_CAD("situacao") = "D" And xRow_CAD("motivodemissao") <> 31 Then
                                    ' The notice is shown once for each matching vacation row.
                                    MsgBox("Funcionário " & Mid(mRegCAD(KQ), 1, 6) & " teve Férias e depois foi Demitido nesta Folha" & vbLf & vbLf & "FGTS dessas Férias considerados como quitados numa GRRF", vbInformation, "Aviso: 10440:  IMPORTANTE:  Férias + Rescisão")
                                    ww1(0) = 2014
                                End If
                            End If
                            ' An F row whose flag is null, or neither F nor G, and that is not
                            ' marked 2014 adds to no FGTS base.
                            If FlagF = "F" And ww1(0) = 0 Then
                                If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                    Base_FGTS_Ferias_MA = Base_FGTS_Ferias_MA + xRow_TOTAL("valor_base_fgts")
                                Else
                                    Base_FGTS_Ferias = Base_FGTS_Ferias + xRow_TOTAL("valor_base_fgts")
                                End If
                            ElseIf FlagF = "G" Or ww1(0) = 2014 Then
                                If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                    Base_FGTS_GRRF_MA = Base_FGTS_GRRF_MA + xRow_TOTAL("valor_base_fgts")
                                Else
                                    Base_FGTS_GRRF = Base_FGTS_GRRF + xRow_TOTAL("valor_base_fgts")
                                End If
                            End If
                        ElseIf xRow_TOTAL("folhatipo") = "R" Then
                            ' Dismissal rows with a null flag add to no FGTS base. Flag "F" feeds
                            ' the dismissal bases and "G" feeds GRRF, each with its valor05 part
                            ' kept apart.
                            If Not xRow_TOTAL.IsNull("flag") Then
                                If FlagF = "F" Then
                                    If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                        Base_FGTS_Rescisao_MA = Base_FGTS_Rescisao_MA + xRow_TOTAL("valor_base_fgts")
                                        Base_FGTS_Rescisao_05_MA = Base_FGTS_Rescisao_05_MA + xRow_TOTAL("valor05")
                                    Else
                                        Base_FGTS_Rescisao = Base_FGTS_Rescisao + xRow_TOTAL("valor_base_fgts")
                                        Base_FGTS_Rescisao_05 = Base_FGTS_Rescisao_05 + xRow_TOTAL("valor05")
                                    End If
                                ElseIf FlagF = "G" Then
                                    If xRow_TOTAL("vinculo") = 12 Or xRow_TOTAL("vinculo") = 13 Then
                                        Base_FGTS_GRRF_MA = Base_FGTS_GRRF_MA + xRow_TOTAL("valor_base_fgts")
                                        Base_FGTS_GRRF_05_MA = Base_FGTS_GRRF_05_MA + xRow_TOTAL("valor05")
                                    Else
                                        Base_FGTS_GRRF = Base_FGTS_GRRF + xRow_TOTAL("valor_base_fgts")
                                        Base_FGTS_GRRF_05 = Base_FGTS_GRRF_05 + xRow_TOTAL("valor05")
                                    End If
                                End If
                            End If
                        End If
                        ' Payroll net pay counts only rows whose type matches the summary type.
                        ' Vacation and dismissal net pay are always added.
                        If (xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "A" Or xRow_TOTAL("folhatipo") = "1") And FolhaUSU_Tipo = xRow_TOTAL("folhatipo") Then Liquido_Folha = Liquido_Folha + xRow_TOTAL("valor_liquido")
                        If xRow_TOTAL("folhatipo") = "F" Then Liquido_Ferias = Liquido_Ferias + xRow_TOTAL("valor_liquido")
                        If xRow_TOTAL("folhatipo") = "R" Then Liquido_Rescisao = Liquido_Rescisao + xRow_TOTAL("valor_liquido")
                        ' Vacation rows (F) never enter the INSS bases. Vinculo 80 and 81 go to
                        ' the employers' base and every other vinculo to the company base.
                        If xRow_TOTAL("folhatipo") <> "F" Then
                            If xRow_TOTAL("vinculo") = 80 Or xRow_TOTAL("vinculo") = 81 Then
                                Base_INSS_Empregadores = Base_INSS_Empregadores + xRow_TOTAL("valor_base_inss2") + xRow_TOTAL("valor03")
                            Else
                                Base_INSS_Empresa = Base_INSS_Empresa + xRow_TOTAL("valor_base_inss2") + xRow_TOTAL("valor03")
                            End If
                            ' Special-retirement bases are collected only when register 81 exists.
                            ' Agentenocivo 2/6 counts toward 15 years, 3/7 toward 20 and 4/8
                            ' toward 25, and each row adds one to the matching Q_ counter.
                            If Achei_Reg81 = 1 Then
                                If Not xRow_TOTAL.IsNull("agentenocivo") Then
                                    If xRow_TOTAL("agentenocivo") > 0 Then
                                        If xRow_TOTAL("agentenocivo") = 2 Or xRow_TOTAL("agentenocivo") = 6 Then
                                            Base_Apos15 = Base_Apos15 + xRow_TOTAL("valor_base_inss2") + xRow_TOTAL("valor03")
                                            Q_Apos15 += 1
                                        End If
                                        If xRow_TOTAL("agentenocivo") = 3 Or xRow_TOTAL("agentenocivo") = 7 Then
                                            Base_Apos20 = Base_Apos20 + xRow_TOTAL("valor_base_inss2") + xRow_TOTAL("valor03")
                                            Q_Apos20 += 1
                                        End If
                                        If xRow_TOTAL("agentenocivo") = 4 Or xRow_TOTAL("agentenocivo") = 8 Then
                                            Base_Apos25 = Base_Apos25 + xRow_TOTAL("valor_base_inss2") + xRow_TOTAL("valor03")
                                            Q_Apos25 += 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' With filiais on and no filial selected, each non-vacation row adds its
                        ' share of the filial risk to Q_ZZZ.
                        If mPara1(1) = "S" And ELselFilial = 0 And xRow_TOTAL("folhatipo") <> "F" Then
                            Leitura_TABCAD_1REG(xRow_TOTAL("registro"))
                            ' Vinculo 80 and 81 rows are left out of the filial risk, as they are
                            ' left out of the company base.
                            If xRow_CAD("vinculo") <> 80 And xRow_CAD("vinculo") <> 81 Then
                                For KQ = 1 To X99
                                    ' End stops the whole program at once, so nothing after it
                                    ' runs, including the database close.
                                    If xRow_TOTAL.IsNull("filial") Then
                                        CampoZero = Format(xRow_CAD("registro"), "000000")
                                        MsgBox("Campo FILIAL na base TABTOTAL esta em Branco" & vbCrLf & "Entre em contato com Nosso Suporte", vbInformation, "ERRO 12632: Funcionário = " & CampoZero)
                                        End
                                    End If
                                    If RTrim(Mid(LinhaWC(KQ), 1, 6)) = RTrim(xRow_TOTAL("filial")) Then
                                        ' Example: characters 7-12 reading 015000 give w1 = 1.5.
                                        w1 = Val(Mid(LinhaWC(KQ), 7, 6)) / 10000
                                        w2 = xRow_TOTAL("valor_base_inss2") + xRow_TOTAL("valor03")
                                        If FolhaUSU > 202011 And Not (F10Cliente = 338) Then w2 -= Val_Salario_Maternidade
                                        ' Per-filial risk share. The rate is characters 7-12 of
                                        ' the matching LinhaWC entry divided by 10000, and the sum
                                        ' is rounded half up. Example: base 100000, risco 200 and
                                        ' rate 15000 give 100000 × 0.02 × 1.5 = 3000.
                                        Q_ZZZ = Int(Q_ZZZ + w2 * (xRow_EMP("risco") / 10000) * w1 + 0.5)
                                    End If
                                Next
                            End If
                        End If
                        ' For F10CliN 689 on an N summary, the same employee's F row is read into
                        ' xTabTOTAL2 and its INSS bases, special-retirement bases included, are
                        ' taken back out. nTabTOTAL is set back to 0 afterwards so later reads use
                        ' the main table.
                        If F10CliN = 689 And RTrim(Frm400x.lbl406b.Text) = "N" Then
                            nTabTOTAL = 2
                            Leitura_TabTotal(xRow_TOTAL("registro"), FolhaUSU, FolhaUSU_SEQ, "F", "registro")
                            If xTabTOTAL2.Rows.Count > 0 Then
                                xRow_TOTAL2 = xTabTOTAL2.Rows(0)
                                OK = 1
                                If xRow_TOTAL2("empresa") = 0 Or xRow_TOTAL2("empresa") = xRow_EMP("codigo") Then
                                Else
                                    OK = 0
                                    Empresa_Diferente_TabMOV_TabTOTAL("TABTOTAL2")
                                    OK = w1
                                End If
                                If OK = 1 Then
                                    If xRow_TOTAL2("vinculo") = 80 Or xRow_TOTAL2("vinculo") = 81 Then
                                        Base_INSS_Empregadores = Base_INSS_Empregadores - xRow_TOTAL2("valor_base_inss2") - xRow_TOTAL2("valor03")
                                    Else
                                        Base_INSS_Empresa = Base_INSS_Empresa - xRow_TOTAL2("valor_base_inss2") - xRow_TOTAL2("valor03")
                                    End If
                                    If Achei_Reg81 = 1 Then
                                        If Not xRow_TOTAL2.IsNull("agentenocivo") Then
                                            If xRow_TOTAL2("agentenocivo") > 0 Then
                                                If xRow_TOTAL2("agentenocivo") = 2 Or xRow_TOTAL2("agentenocivo") = 6 Then Base_Apos15 = Base_Apos15 - xRow_TOTAL2("valor_base_inss2") - xRow_TOTAL2("valor03")
                                                If xRow_TOTAL2("agentenocivo") = 3 Or xRow_TOTAL2("agentenocivo") = 7 Then Base_Apos20 = Base_Apos20 - xRow_TOTAL2("valor_base_inss2") - xRow_TOTAL2("valor03")
                                                If xRow_TOTAL2("agentenocivo") = 4 Or xRow_TOTAL2("agentenocivo") = 8 Then Base_Apos25 = Base_Apos25 - xRow_TOTAL2("valor_base_inss2") - xRow_TOTAL2("valor03")
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            nTabTOTAL = 0
                        End If
                    End If
                End If
            Next
            ' The INSS (chk408) and FGTS (chk409) check views take the dismissal verba 42 out of
            ' earnings and out of the net.
            If Frm400x.chk408.Checked Or Frm400x.chk409.Checked Then
                ' In the check views, the totals line also shows the net after " = ":
                ' Total_Proventos minus Total_Descontos minus the dismissal verba 42 amount.
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                PONTUA(Total_Proventos - Val_Verba42_Rescisao, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(Total_Descontos, 2)
                wwsNew(13) = wwsNew(1)
                PONTUA(Total_Proventos - Total_Descontos - Val_Verba42_Rescisao, 2)
                wwsNew(14) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(47) & "TOTAIS = " & Space(23) & Space(18 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13) & " = " & wwsNew(14)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                ' The annual option skips the incidence notes.
                If Opcao <> "RELATO_RESUMO_ANUAL" Then
                    ' If both boxes are checked, the FGTS label wins because it is set last.
                    If Frm400x.chk408.Checked Then wwsNew(1) = "INSS"
                    If Frm400x.chk409.Checked Then wwsNew(1) = "FGTS"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(30) & "RESUMO PARA CONFERENCIA:   APENAS VERBAS COM INCIDENCIA PARA " & wwsNew(1)
                    If Val_Prolabore > 0 Then
                        PONTUA(Val_Prolabore, 2)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(30) & "Atenção:  Valor do Prolabore NÃO considerado na Soma " & wwsNew(1)
                    End If
                    ' The note appears only when dismissal verba 42 rows were found.
                    If Val_Verba42_Rescisao > 0 Then
                        PONTUA(Val_Verba42_Rescisao, 2)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(30) & "Atenção:  Valor 1/3 Férias das Rescisões NÃO considerado na Soma " & wwsNew(1)
                    End If
                End If
            Else
                ' Outside the check views, the full totals follow, then net pay and the INSS, FGTS
                ' and income-tax blocks.
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                PONTUA(Total_Proventos, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(Total_Descontos, 2)
                wwsNew(13) = wwsNew(1)
                PONTUA(Total_Proventos - Total_Descontos, 2)
                wwsNew(14) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(47) & "TOTAIS = " & Space(23) & Space(18 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                PONTUA(Liquido_Folha, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "Valor Liquido da Folha .........................................= " & Space(36 - Len(wwsNew(12))) & wwsNew(12)
                PONTUA(Liquido_Ferias, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "Valor Liquido das Ferias .......................................= " & Space(36 - Len(wwsNew(12))) & wwsNew(12)
                PONTUA(Liquido_Rescisao, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "Valor Liquido das Rescisoes ....................................= " & Space(36 - Len(wwsNew(12))) & wwsNew(12)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                ' Example: net pay of 500000 for the payroll, 80000 for vacations and 120000 for
                ' dismissals gives a total of 700000.
                PONTUA(Liquido_Folha + Liquido_Ferias + Liquido_Rescisao, 2)
                wwsNew(12) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "Total dos Liquidos .............................................= " & Space(36 - Len(wwsNew(12))) & wwsNew(12)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                PONTUA(Total_Proventos, 2)
                wwsNew(12) = wwsNew(1)
                ' Example: earnings of 900000 against deductions of 200000 plus net pay of 700000
                ' give matching 9.000,00 columns.
                PONTUA(Total_Descontos + Liquido_Folha + Liquido_Ferias + Liquido_Rescisao, 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                ' The accounting check pairs total earnings against deductions plus all net pay.
                ' With consistent data both columns match.
                mLinhas(ELmLinhas) = Space(15) & "Totais Contabilidade ...........................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                ' Type A prints a notice instead of the INSS block. The FGTS and tax blocks still
                ' follow.
                If FolhaUSU_Tipo = "A" Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(28) & ">>>  RESUMO DO INSS  = Folha de Adiantamento de 13o. Salário NÃO desconta INSS"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Else
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(50) & ">>>  RESUMO DO INSS  <<<"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                    ' Withheld employee INSS is shown net of Val_Deducao_Retido, and as 0,00 if
                    ' the deduction is larger.
                    PONTUA(INSS_Retido_Funcionarios - Val_Deducao_Retido, 2)
                    wwsNew(12) = wwsNew(1)
                    If Val_Deducao_Retido > INSS_Retido_Funcionarios Then wwsNew(12) = "0,00"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "1.1 = INSS Retido dos Funcionários .............................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                    PONTUA(INSS_Retido_Empregadores, 2)
                    wwsNew(12) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "1.2 = INSS Retido Empregadores .................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                    PONTUA(INSS_Retido_Contrib_Indiv, 2)
                    wwsNew(12) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "1.3 = INSS Retido Contribuintes Individuais ....................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                    PONTUA(INSS_Retido_Transportador, 2)
                    wwsNew(12) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "1.4 = INSS Retido Transportador ................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12)
                    ' The SEST/SENAT figures repeat the calculation of the no-tabtotal path, so
                    ' both paths show the same amount.
                    PONTUA(Int(Val_Transportador * 0.2), 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(250, 2)
                    wwsNew(13) = wwsNew(1)
                    w1 = Int(Val_Transportador * 0.2)
                    w1 = Int(w1 * 25 / 1000)
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "1.5 = SEST / SENAT (Retido)...." & w1s & Space(33 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    Total_INSS_Retido = INSS_Retido_Funcionarios + INSS_Retido_Empregadores + INSS_Retido_Contrib_Indiv + INSS_Retido_Transportador + w1
                    wwsNew(12) = "--------->"
                    wwsNew(12) = ""
                    PONTUA(Total_INSS_Retido, 2)
                    wwsNew(13) = wwsNew(1)
                    wTOTAIS(2) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "1.T = TOTAL DO INSS RETIDO .....................................= " & Space(18 - Len(wwsNew(12))) & wwsNew(12) & Space(18 - Len(wwsNew(13))) & wwsNew(13)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = ""
                    ' wTOTAIS(1) first takes the company base before any maternity or extra
                    ' reduction. Later branches overwrite it.
                    PONTUA(Base_INSS_Empresa, 2)
                    wTOTAIS(1) = wwsNew(1)
                    If xRow_EMP("simples") = "3" Then
                        PONTUA(Int(Base_INSS_Empresa * 0.03), 2)
                        wwsNew(12) = wwsNew(1)
                        PONTUA(3, 2)
                        wwsNew(13) = wwsNew(1)
                        w1 = Int(Base_INSS_Empresa * 3 / 100)
                        Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + w1
                        Total_INSS_Empresa = Total_INSS_Empresa + w1
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.7 = INSS EMPRESA MEI (3%     " & w1s & Space(33 - Len(w1s)) & "= "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    End If
                    ' The maternity sum is fetched through indicator 2. The fourth argument varies
                    ' with chk414, chk407/chk432 and the filial or cost-centre selection. With
                    ' chk414 checked, ELww is set to 1 and every argument begins with 1.
                    If Not Frm400x.chk414.Checked Then
                        If Frm400x.chk407.Checked Or Frm400x.chk432.Checked Then
                            If ELselFilial > 0 Or ELselCC > 0 Then
                                If wCC = "TODOS" Then
                                    ' ELcc is cleared for the all-cost-centres call and restored
                                    ' afterwards, so the caller's cost-centre count survives.
                                    y = ELcc
                                    ELcc = 0
                                    wCCw = wCC
                                    Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "0")
                                    ELcc = y
                                Else
                                    ' wCCw carries the cost centre to the helper only when cost
                                    ' centres are selected.
                                    If ELselCC > 0 Then wCCw = wCC
                                    Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "012022")
                                End If
                            Else
                                Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "0")
                            End If
                        Else
                            Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "0")
                        End If
                    Else
                        ELww = 1
                        If Frm400x.chk407.Checked Or Frm400x.chk432.Checked Then
                            If ELselFilial > 0 Or ELselCC > 0 Then
                                If wCC = "TODOS" Then
                                    Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "100000")
                                Else
                                    If ELselCC > 0 Then wCCw = wCC
                                    Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "112022")
                                End If
                            Else
                                Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "1")
                            End If
                        Else
                            Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "1")
                        End If
                    End If
                    ' Calculo_ValorTotal_Verba_IndicadorT returns its sum in the shared Total. The
                    ' value must be read right after the call, before anything else calls it
                    ' again.
                    Val_Salario_Maternidade = Total
                    ' wTOTAIS(8) keeps the unformatted maternity value from before the adjustment
                    ' below.
                    wTOTAIS(8) = CStr(Val_Salario_Maternidade)
                    ' For F10Cliente 2186, rows from the verba read into xTabMOV12 that belong to
                    ' employees of eSocial category 722 come off maternity pay. nTabMOV is saved
                    ' in k and restored so the main table pointer is unchanged.
                    If F10Cliente = 2186 Then
                        k = nTabMOV
                        nTabMOV = 12
                        ' With nTabMOV at 12, Leitura_TABMOV fills xTabMOV12 for the verba read
                        ' here and leaves xTabMOV untouched.
                        Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 4, "", 0, "", -1, "acesso")
                        If xTabMOV12.Rows.Count > 0 Then
                            For w = 0 To xTabMOV12.Rows.Count - 1
                                xRow_MOV12 = xTabMOV12.Rows(w)
                                Leitura_TABCAD_1REG(xRow_MOV12("registro"))
                                ' Each matching row's valor comes off the maternity sum, with one
                                ' registro lookup per row.
                                If xRow_CAD("esocial_tab01_categoriaw") = 722 Then Val_Salario_Maternidade = Val_Salario_Maternidade - xRow_MOV12("valor")
                            Next
                        End If
                        nTabMOV = k
                    End If
                    ' This block prints report rows 2.1 to 2.6 for companies outside simples 2 and
                    ' 3.
                    If xRow_EMP("Simples") <> "2" And xRow_EMP("Simples") <> "3" Then
                        If FolhaUSU >= 202011 And Not (F10Cliente = 338) Then
                            ' Maternity pay comes off the company base first, floored at 0, and
                            ' then Val_CP_Extra comes off. A negative result is shown and kept as
                            ' 0. Example: base 100000, maternity 30000 and extra 80000 give 0,00.
                            ' F10Cliente 338 skips this reduction and gets the note line instead.
                            Base_INSS_Empresa = Base_INSS_Empresa - Val_Salario_Maternidade
                            If Base_INSS_Empresa < 0 Then Base_INSS_Empresa = 0
                            Base_INSS_Empresa = Base_INSS_Empresa - Val_CP_Extra
                            PONTUA(Base_INSS_Empresa, 2)
                            wTOTAIS(1) = wwsNew(1)
                            If Base_INSS_Empresa < 0 Then
                                Base_INSS_Empresa = 0
                                wTOTAIS(1) = "0,00"
                            End If
                        End If
                        ' The note replaces the reduction only when there is maternity pay to
                        ' mention.
                        If FolhaUSU >= 202011 And F10Cliente = 338 And Val_Salario_Maternidade > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(15) & "ESPECIAL CONSELHO DE FARMACIA:  Sem reduzir o Salário Marternidade na Base INSS da Empresa"
                        End If
                        PONTUA(Base_INSS_Empresa, 2)
                        wwsNew(12) = wwsNew(1)
                        PONTUA(xRow_EMP("gps_fpasper"), 2)
                        wwsNew(13) = wwsNew(1)
                        w1 = Int(Base_INSS_Empresa * xRow_EMP("gps_fpasper") / 10000)
                        ' This is an assignment, not an addition, so the FPAS amount restarts
                        ' Total_INSS_Empresa.
                        Total_INSS_Empresa = w1
                        Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Base_INSS_Empresa
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.1 = INSS EMPRESA(FPAS)......." & w1s & Space(33 - Len(w1s)) & "= "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                        ' w2 starts as the company risk in percent. It is then scaled by either
                        ' the filial register factor or fap_codigo, never both.
                        w2 = xRow_EMP("risco") / 100
                        ' With filiais enabled and one selected, the risk factor comes from that
                        ' filial's register 34 for the payroll year. The newest record comes
                        ' first, so Rows(0) is the latest.
                        If mPara1(1) = "S" And ELselFilial > 0 Then
                            Leitura_TabREG("0", "34", RTrim(wFilial), "", "", "", "", "", "", "", "", Mid(FolhaUSU_DataI, 1, 4), "acesso DESC")
                            If xTabREG.Rows.Count > 0 Then
                                xRow_REG = xTabREG.Rows(0)
                                ' campotxt24 scales the risk in the same way as fap_codigo: 10000
                                ' leaves it unchanged and 15000 multiplies it by 1.5.
                                If xRow_REG("campotxt24") <> 10000 Then w2 = w2 * xRow_REG("campotxt24") / 10000
                            Else
                                ' A missing filial risk cancels the whole summary. mLinhas is
                                ' reset to the single notice line, the database is closed, and the
                                ' trace stack is popped before leaving. This mirrors the normal
                                ' cleanup at the end of the sub.
                                MsgBox("Risco (INSS) NÃO encontrado para Filial " & wFilial & " para ano de " & Mid(FolhaUSU_DataI, 1, 4), vbInformation, "ERRO 15001: Resumo vai ser CANCELADO")
                                ELmLinhas = 0
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "RESUMO CANCELADO POIS NÃO FOI INFORMADO RISCO DA FILIAL " & wFilial & " - Vá pelo Menu 1-7-2-6"
                                EvitaDUP_Aviso_em_Processamento(2, "")
                                ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
                                BANCODADOS_FECHAR_2022("S", "S", "N")
                                Db_Flag = 0
                                p1 = 0
                                ELLocal -= 1
                                If ELLocal < 0 Then ELLocal = 0
                                Exit Sub
                            End If
                        Else
                            If xRow_EMP("fap_codigo") <> 10000 Then w2 = w2 * xRow_EMP("fap_codigo") / 10000
                        End If
                        PONTUA(w2 * 10000, 4)
                        wwsNew(13) = wwsNew(1)
                        ' Example: a base of 100000 with w2 = 2 gives 2000.
                        w1 = Int(Base_INSS_Empresa * w2 / 100)
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                        If Q_ZZZ > 0 Then
                            w1 = Q_ZZZ
                            PONTUA(w1, 2)
                            wwsNew(14) = wwsNew(1)
                        End If
                        Total_INSS_Empresa = Total_INSS_Empresa + w1
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(7 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.2 = INSS EMPRESA(RISCO)......" & w1s & Space(33 - Len(w1s)) & "= "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                        Calculo_Total_Terceiros()
                        PONTUA(Total_Terceiros, 2)
                        wwsNew(13) = wwsNew(1)
                        ' Example: a Total_Terceiros of 580 on a base of 200000 gives 11600.
                        Val_Terceiros = Int(Base_INSS_Empresa * Total_Terceiros / 10000)
                        Total_INSS_Empresa = Total_INSS_Empresa + Val_Terceiros
                        PONTUA(Val_Terceiros, 2)
                        wwsNew(14) = wwsNew(1)
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.3 = INSS EMPRESA(TERCEIROS)  " & w1s & Space(33 - Len(w1s)) & "= "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                        PONTUA(Base_INSS_Empregadores, 2)
                        wwsNew(12) = wwsNew(1)
                        PONTUA(xRow_EMP("gps_fpasper"), 2)
                        wwsNew(13) = wwsNew(1)
                        w1 = Int(Base_INSS_Empregadores * xRow_EMP("gps_fpasper") / 10000)
                        If xRow_EMP("simples") = "2" Or xRow_EMP("simples") = "3" Then
                            w1 = 0
                            wwsNew(13) = "0,00"
                        End If
                        Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Base_INSS_Empregadores
                        Total_INSS_Empresa = Total_INSS_Empresa + w1
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.4 = INSS EMPRESA-EMPREGADORES" & w1s & Space(33 - Len(w1s)) & "= "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                        PONTUA(Base_INSS_Contrib_Indiv, 2)
                        wwsNew(12) = wwsNew(1)
                        PONTUA(xRow_EMP("gps_fpasper"), 2)
                        wwsNew(13) = wwsNew(1)
                        w1 = Int(Base_INSS_Contrib_Indiv * xRow_EMP("gps_fpasper") / 10000)
                        Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Base_INSS_Contrib_Indiv
                        Total_INSS_Empresa = Total_INSS_Empresa + w1
                        PONTUA(w1, 2)
                        wwsNew(14) = wwsNew(1)
                        w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                        wParcela5 = "2.5 = INSS EMPRESA-CONTRIB.INDV" & w1s & Space(33 - Len(w1s)) & "= "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                        Texto_NumeroTotal(wTOTAIS(1))
                        ' wTOTAIS(1) is rebuilt from its own printed text with Texto_NumeroTotal,
                        ' so each step adds onto the figure already formatted.
                        ww1(0) = Val(CampoNumero) + Base_INSS_Empregadores + Base_INSS_Contrib_Indiv - If(FolhaUSU >= 202011 And Not (F10Cliente = 338), 0, Val_Salario_Maternidade)
                        PONTUA(ww1(0), 2)
                        wTOTAIS(1) = wwsNew(1)
                        If Val_Transportador > 0 Then
                            ' The 20% transporter base is added to the eSocial base text before
                            ' the 2.6 line is built.
                            ww1(0) = ww1(0) + Int(Val_Transportador * 0.2)
                            PONTUA(ww1(0), 2)
                            wTOTAIS(1) = wwsNew(1)
                            PONTUA(Int(Val_Transportador * 0.2), 2)
                            wwsNew(12) = wwsNew(1)
                            PONTUA(2000, 2)
                            wwsNew(13) = wwsNew(1)
                            w1 = Int(Val_Transportador * 10 / 100)
                            w1 = Int(Val_Transportador * 0.2)
                            w1 = Int(w1 * 20 / 100)
                            Total_Base_INSS_Empresa = Total_Base_INSS_Empresa + Int(Val_Transportador * 0.2)
                            Total_INSS_Empresa = Total_INSS_Empresa + w1
                            PONTUA(w1, 2)
                            wwsNew(14) = wwsNew(1)
                            w1s = "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                            wParcela5 = "2.6 = INSS EMPRESA-TRANSPORTAD." & w1s & Space(33 - Len(w1s)) & "= "
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                        End If
                        wwsNew(12) = "--------->"
                        wwsNew(12) = ""
                        PONTUA(Total_INSS_Empresa, 2)
                        wwsNew(13) = wwsNew(1)
                        PONTUA(Total_Base_INSS_Empresa, 2)
                        wParcela5 = "2.T = TOTAL INSS EMPRESA ......(Base=R$ " & Space(13 - Len(wwsNew(1))) & wwsNew(1) & "(eSocial)  = "
                        Nova_Linha()
                        ' The total amount sits in the second, 20-wide column. The first column
                        ' stays blank because wwsNew(12) is empty.
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    ElseIf xRow_EMP("simples") = "2" Then
                        wwsNew(12) = "--------->"
                        wwsNew(12) = ""
                        wwsNew(13) = "0,00"
                        Nova_Linha()
                        ' Simples 2 prints a zero company total.
                        mLinhas(ELmLinhas) = Space(15) & "2.T = TOTAL DO INSS EMPRESA (Optante pelo SIMPLES)..............= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    ElseIf xRow_EMP("simples") = "3" Then
                        wParcela5 = "2.T = TOTAL INSS EMPRESA (MEI) ................................ = "
                        Nova_Linha()
                        ' wwsNew(14) still holds the 2.7 MEI amount, because simples 3 always runs
                        ' that block first.
                        mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16) & Space(20 - Len(wwsNew(14))) & wwsNew(14)
                    End If
                    ' Fallback when no branch filled wTOTAIS(1). Simples 2 also adds MMOVV slot 6,
                    ' complement 0.
                    If Trim(wTOTAIS(1)) = "" Then
                        PONTUA(Total_Base_INSS_Empresa, 2)
                        If xRow_EMP("simples") = "2" Then PONTUA(Total_Base_INSS_Empresa + MMOVV(6, 0), 2)
                        wTOTAIS(1) = wwsNew(1)
                    End If
                    ' For simples 2, the check-file base adds the employers' and contributors'
                    ' bases to the figure already in wTOTAIS(1).
                    If xRow_EMP("simples") = "2" Then
                        Texto_NumeroTotal(wTOTAIS(1))
                        ww1(0) = Val(CampoNumero) + Base_INSS_Empregadores + Base_INSS_Contrib_Indiv
                        PONTUA(ww1(0), 2)
                        wTOTAIS(1) = wwsNew(1)
                    End If
                    ' This note and the verba 0029 note appear only for FolhaUSU not below the
                    ' compared value.
                    If Not (FolhaUSU < 202011) Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & "(*) A partir de 11/2020 Base de Cálculo do INSS da Empresa NÃO inclui o Salário Maternidade"
                        ' The verba 0029 note appears only when those rows had a positive total.
                        If Val_CP_Extra > 0 Then
                            PONTUA(Val_CP_Extra, 2)
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(15) & "(*) Base de Cálculo do INSS da Empresa NÃO inclui a Verba 0029. (+R$ " & wwsNew(1) & ")"
                        End If
                    End If
                    Nova_Linha()
                    mLinhas(ELmLinhas) = ""
                    PONTUA(Base_Apos25, 2)
                    wwsNew(12) = wwsNew(1)
                    wwsNew(13) = "6"
                    ' Special-retirement rates are 6%, 9% and 12% of the 25, 20 and 15 year bases.
                    ' Int truncates, so 12345 at 6% gives 740.
                    w1 = Int(Base_Apos25 * 6 / 100)
                    Total_Apos_Especial = w1
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    ' Counts above 999 print as ??? so the three-character Q= field keeps its
                    ' width.
                    If Q_Apos25 > 999 Then
                        CampoZero = "???"
                    Else
                        ZeroAntes(Q_Apos25, 3)
                    End If
                    ' The Q= field shows the count zero-padded to three digits.
                    w1s = "Q=" & CampoZero & "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    ' Padding to 39 keeps the "= " aligned with the other INSS rows despite the Q=
                    ' prefix.
                    wParcela5 = "3.1 = Aposent.25anos( 6%)" & w1s & Space(39 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    PONTUA(Base_Apos20, 2)
                    wwsNew(12) = wwsNew(1)
                    wwsNew(13) = "9"
                    ' Example: a base of 100000 at 9% gives 9000.
                    w1 = Int(Base_Apos20 * 9 / 100)
                    Total_Apos_Especial = Total_Apos_Especial + w1
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    If Q_Apos20 > 999 Then
                        CampoZero = "???"
                    Else
                        ZeroAntes(Q_Apos20, 3)
                    End If
                    w1s = "Q=" & CampoZero & "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "3.2 = Aposent.20anos( 9%)" & w1s & Space(39 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    PONTUA(Base_Apos15, 2)
                    wwsNew(12) = wwsNew(1)
                    wwsNew(13) = "12"
                    ' Example: a base of 100000 at 12% gives 12000.
                    w1 = Int(Base_Apos15 * 12 / 100)
                    Total_Apos_Especial = Total_Apos_Especial + w1
                    PONTUA(w1, 2)
                    wwsNew(14) = wwsNew(1)
                    If Q_Apos15 > 999 Then
                        CampoZero = "???"
                    Else
                        ZeroAntes(Q_Apos15, 3)
                    End If
                    w1s = "Q=" & CampoZero & "(Base=R$" & Space(13 - Len(wwsNew(12))) & wwsNew(12) & " X " & Space(5 - Len(wwsNew(13))) & wwsNew(13) & "%)"
                    wParcela5 = "3.3 = Aposent.15anos(12%)" & w1s & Space(39 - Len(w1s)) & "= "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & wParcela5 & Space(16 - Len(wwsNew(14))) & wwsNew(14)
                    wwsNew(12) = "--------->"
                    wwsNew(12) = ""
                    PONTUA(Total_Apos_Especial, 2)
                    wwsNew(13) = wwsNew(1)
                    Nova_Linha()
                    ' 3.T adds the three truncated amounts. It does not apply a rate to the
                    ' combined base.
                    mLinhas(ELmLinhas) = Space(15) & "3.T = TOTAL DO INSS APOSENTADORIA ESPECIAL .....................= " & Space(18 - Len(wwsNew(12))) & wwsNew(12) & Space(18 - Len(wwsNew(13))) & wwsNew(13)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = ""
                    ELselREG = 0
                    If wCC = "TODOS" Then
                        wCCw = "TODOS"
                        Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "000000")
                    ElseIf wCC = "CC-TODOS-SEL" Then
                        ww1(93) = 0
                        For I = 1 To ELselCC
                            wCCw = mselCC(I)
                            Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "010000")
                            ww1(93) = ww1(93) + Total
                        Next
                        Total = ww1(93)
                    Else
                        If Not Frm400x.chk414.Checked Then
                            If Frm400x.chk407.Checked Or Frm400x.chk432.Checked Then
                                If ELselFilial > 0 Or ELselCC > 0 Then
                                    If wCC = "TODOS" Then
                                        ' The filial and cost-centre selection counts are parked
                                        ' in ww1(191) and ww1(192) around the call and restored
                                        ' afterwards. The helper is steered through these globals.
                                        ww1(191) = ELselFilial
                                        ww1(192) = ELselCC
                                        ELselCC = 0
                                        Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "000000")
                                        ELselFilial = ww1(191)
                                        ELselCC = ww1(192)
                                    Else
                                        If ELselCC > 0 Then wCCw = wCC
                                        ELselREG = 0
                                        ww1(191) = ELselFilial
                                        ww1(192) = ELselCC
                                        ' ELselCC is forced to 1 for the single cost centre in
                                        ' wCCw and restored after the call.
                                        ELselCC = 1
                                        Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "012022")
                                        ELselFilial = ww1(191)
                                        ELselCC = ww1(192)
                                    End If
                                Else
                                    Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "0")
                                End If
                            Else
                                Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "0")
                            End If
                        Else
                            ELww = 1
                            If Frm400x.chk407.Checked Or Frm400x.chk432.Checked Then
                                If ELselFilial > 0 Or ELselCC > 0 Then
                                    If wCC = "TODOS" Then
                                        Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "100000")
                                    Else
                                        If ELselCC > 0 Then wCCw = wCC
                                        Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "112022")
                                    End If
                                Else
                                    Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "1")
                                End If
                            Else
                                Calculo_ValorTotal_Verba_IndicadorT(10, 1, "S", "1")
                            End If
                        End If
                    End If
                    ' Total is read right after the last helper call, before anything else can
                    ' change it.
                    Val_Salario_Familia = Total
                    PONTUA(Val_Salario_Familia, 2)
                    wwsNew(14) = wwsNew(1)
                    wTOTAIS(3) = wwsNew(1)
                    wParcela5 = "4.1 = Redução do Salário Familia (-)" & Space(28) & "= "
                    ww1(99) = 0
                    ' For simples 1, deductions larger than company plus withheld INSS leave only
                    ' Terceiros payable. Otherwise payable is withheld + company + special
                    ' retirement − family − maternity. Example: 50000 + 80000 + 6000 − 10000 − 0 =
                    ' 126000.
                    If xRow_EMP("simples") = "1" Then
                        ' Example: family 10000 plus maternity 150000 exceed company 100000 plus
                        ' withheld 50000, so only Terceiros is payable.
                        If Val_Salario_Familia + Val_Salario_Maternidade > Total_INSS_Empresa + Total_INSS_Retido Then
                            Total_INSS_Pagar = Val_Terceiros
                            ww1(99) = 1
                        Else
                            Total_INSS_Pagar = Total_INSS_Retido + Total_INSS_Empresa + Total_Apos_Especial - Val_Salario_Familia - Val_Salario_Maternidade
                        End If
                    Else
                        ' For other regimes, the comparison is against the running
                        ' Total_INSS_Pagar, and an excess sets the payable to 0. ww1(99) = 1
                        ' records that the deduction was capped, so the note line is added.
                        If Val_Salario_Familia + Val_Salario_Maternidade > Total_INSS_Pagar Then
                            Total_INSS_Pagar = 0
                            ww1(99) = 1
                        Else
                            Total_INSS_Pagar = Total_INSS_Retido + Total_INSS_Empresa + Total_Apos_Especial - Val_Salario_Familia - Val_Salario_Maternidade
                        End If
                    End If
                    If ww1(99) = 0 Then
                        ' When the deduction is not capped, wwsNew(15) holds the full combined
                        ' reduction.
                        PONTUA(Val_Salario_Maternidade - Val_Ajuste_Maternidade + Val_Salario_Familia, 2)
                        wwsNew(15) = wwsNew(1)
                    Else
                        ' When the deduction was capped, the reduction shown is what could
                        ' actually be absorbed: withheld + company − Terceiros.
                        PONTUA(Total_INSS_Retido + Total_INSS_Empresa - Val_Terceiros, 2)
                        wwsNew(15) = wwsNew(1)
                    End If
                    wParcela5 = "4.2 = Redução do Salário Maternidade (-)" & Space(24) & "= "
                    PONTUA(Val_Salario_Maternidade - Val_Ajuste_Maternidade, 2)
                    wwsNew(14) = wwsNew(1)
                    PONTUA(Val_Salario_Maternidade + Val_Salario_Familia - Val_Ajuste_Maternidade, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(Val_Salario_Maternidade - Val_Ajuste_Maternidade, 2)
                    ' wTOTAIS(4) is the maternity amount for the check file. The file step also
                    ' uses it for the simples 2 base.
                    wTOTAIS(4) = wwsNew(1)
                    wParcela5 = "4.M = TOTAL REDUÇÃO SALÁRIO FAMILIA + MATERNIDADE ..............= "
                    If ww1(99) = 1 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(15) & "Observe que reduzimos o desconto do Salário Familia + Maternidade"
                    End If
                    ww1(123) = 0
                    If FolhaUSU_Tipo = "N" Then
                        ' Register 27 ref1 values for this payroll are summed as a compensation
                        ' base, credited at 11% (3,5% for F10CliN 2220). Terceiros is taken out
                        ' together with that credit and the result floored at 0. Example: ref1
                        ' total 100000 gives a credit of 11000.
                        Leitura_TabREG("0", "27", "1", "", "", "", "", "", "", "", "", "", "folha")
                        If xTabREG.Rows.Count > 0 Then
                            ww1(123) = 0
                            For I = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(I)
                                ' The read may return rows of other payrolls, so each row is
                                ' checked against FolhaUSU before being added.
                                If xRow_REG("folha") = FolhaUSU Then ww1(123) = ww1(123) + xRow_REG("ref1")
                            Next
                            ' The credit block also runs when NrandomN is positive, even with no
                            ' register 27 total.
                            If ww1(123) > 0 Or NrandomN > 0 Then
                                w1 = 0.11
                                If F10CliN = 2220 Then w1 = 0.035
                                If wCC = "CC-TODOS-SEL" And NrandomN > 0 Then
                                    PONTUA(NrandomN, 2)
                                    wwsNew(12) = wwsNew(1)
                                    PONTUA(Int(NrandomN * w1), 2)
                                    wwsNew(13) = wwsNew(1)
                                Else
                                    PONTUA(ww1(123), 2)
                                    wwsNew(12) = wwsNew(1)
                                    PONTUA(Int(ww1(123) * w1), 2)
                                    wwsNew(13) = wwsNew(1)
                                End If
                                Total_INSS_Pagar = Total_INSS_Pagar - Val_Terceiros - Int(ww1(123) * w1)
                                If Total_INSS_Pagar < 0 Then Total_INSS_Pagar = 0
                            End If
                        End If
                    End If
                    If FolhaUSU_Tipo = "N" Then
                        Leitura_TabREG("0", "164", "1", "", "", "", "", "", "", "", "", "", "folha")
                        If xTabREG.Rows.Count > 0 Then
                            ww1(124) = 0
                            For I = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(I)
                                If xRow_REG("folha") = FolhaUSU Then ww1(124) = ww1(124) + xRow_REG("ref1")
                            Next
                            If ww1(124) > 0 Or NrandomN > 0 Then
                                PONTUA(ww1(124), 2)
                                wwsNew(12) = wwsNew(1)
                                ' A register 164 credit larger than the payable is cut down to
                                ' what was used. Example: payable 5000 and credit 8000 give a
                                ' credit of 5000 and a payable of 0.
                                Total_INSS_Pagar = Total_INSS_Pagar - NrandomN - ww1(124)
                                If Total_INSS_Pagar < 0 Then
                                    ww1(124) = ww1(124) + Total_INSS_Pagar
                                    Total_INSS_Pagar = 0
                                End If
                                PONTUA(Int(ww1(124)), 2)
                                wwsNew(13) = wwsNew(1)
                            End If
                        End If
                    End If
                    ' Terceiros is added back after the register 27 credit only if something is
                    ' still payable, so the credit never eats into Terceiros.
                    If Total_INSS_Pagar > 0 And ww1(123) > 0 Then Total_INSS_Pagar = Total_INSS_Pagar + Val_Terceiros
                    PONTUA(Total_INSS_Pagar + Val_Ajuste_Maternidade, 2)
                    wwsNew(12) = wwsNew(1)
                    ' The amount shown as payable never drops below Terceiros. The label switches
                    ' to the minimum line when it would.
                    If Total_INSS_Pagar < Val_Terceiros Then
                        PONTUA(Val_Terceiros, 2)
                        wwsNew(12) = wwsNew(1)
                        wParcela5 = "T.M = MINIMO A PAGAR = TERCEIROS ...............................= "
                    End If
                End If
                Nova_Linha()
                Nova_Linha()
                ' The FGTS block prints for every payroll type in this branch, A included.
                mLinhas(ELmLinhas) = Space(50) & ">>>  RESUMO DO FGTS  <<<"
                PONTUA(Base_FGTS_Normal, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(Int(Base_FGTS_Normal * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                ' FGTS is 8% of each base, truncated. Example: 12345 gives 987. wV(1) holds the
                ' regular deposit and wV(2) the GRRF deposit.
                FGTS_Normal = Int(Base_FGTS_Normal * 0.08)
                ' wV(1) collects the deposit from each regular base in turn. Each base is
                ' truncated separately, so the total can differ from 8% of the summed base.
                wV(1) = Int(Base_FGTS_Normal * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.3 = FGTS Folha Normal ........................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                PONTUA(Base_FGTS_Ferias, 2)
                wwsNew(12) = wwsNew(1)
                Base_FGTS_Ferias = Base_FGTS_Ferias
                PONTUA(Int(Base_FGTS_Ferias * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                FGTS_Ferias = Int(Base_FGTS_Ferias * 0.08)
                wV(1) = wV(1) + Int(Base_FGTS_Ferias * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.4 = FGTS Ferias ..............................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                ' Int on a Long base leaves it unchanged. Only the 8% amount is truncated on each
                ' line.
                PONTUA(Int(Base_FGTS_Acidente), 2)
                wwsNew(12) = wwsNew(1)
                Total_Base_FGTS = Total_Base_FGTS + Base_FGTS_Acidente
                PONTUA(Int(Base_FGTS_Acidente * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                FGTS_Normal = FGTS_Normal + Int(Base_FGTS_Acidente * 0.08)
                wV(1) = wV(1) + Int(Base_FGTS_Acidente * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.5 = FGTS Afastados por Acidente de Trabalho ..................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                PONTUA(Int(Base_FGTS_Rescisao), 2)
                wwsNew(12) = wwsNew(1)
                Total_Base_FGTS = Total_Base_FGTS + Base_FGTS_Rescisao
                PONTUA(Int(Base_FGTS_Rescisao * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                FGTS_Normal = FGTS_Normal + Int(Base_FGTS_Rescisao * 0.08)
                wV(1) = wV(1) + Int(Base_FGTS_Rescisao * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.6 = FGTS Rescisoes (Pagas nesta Folha) .......................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                ' The _05 part of dismissals prints on its own 13th-salary line and is charged at
                ' the same 8%.
                PONTUA(Int(Base_FGTS_Rescisao_05), 2)
                wwsNew(12) = wwsNew(1)
                Total_Base_FGTS = Total_Base_FGTS + Base_FGTS_Rescisao_05
                PONTUA(Int(Base_FGTS_Rescisao_05 * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                FGTS_Normal = FGTS_Normal + Int(Base_FGTS_Rescisao_05 * 0.08)
                wV(1) = wV(1) + Int(Base_FGTS_Rescisao_05 * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.7 = FGTS Rescisoes (Pagas nesta Folha) 13.Salario ............= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                ' Replaces the sum built up in the lines above with the five regular bases. GRRF
                ' bases stay apart in Total_Base_FGTS_GRRF.
                Total_Base_FGTS = Base_FGTS_Normal + Base_FGTS_Ferias + Base_FGTS_Rescisao + Base_FGTS_Rescisao_05 + Base_FGTS_Acidente
                PONTUA(Total_Base_FGTS, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(wV(1), 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                ' 4.8 pairs the summed regular base with wV(1).
                mLinhas(ELmLinhas) = Space(15) & "4.8 = TOTAL DO FGTS DESTA FOLHA ................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                PONTUA(Base_FGTS_GRRF, 2)
                wwsNew(12) = wwsNew(1)
                ' Base_FGTS_GRRF_Total gathers the two GRRF bases line by line.
                Base_FGTS_GRRF_Total = Base_FGTS_GRRF
                PONTUA(Int(Base_FGTS_GRRF * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                ' Example: a GRRF base of 50000 gives a deposit of 4000.
                wV(2) = Int(Base_FGTS_GRRF * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.9 = FGTS Rescisao (Pagas na GRRF) ............................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                PONTUA(Base_FGTS_GRRF_05, 2)
                wwsNew(12) = wwsNew(1)
                Base_FGTS_GRRF_Total = Base_FGTS_GRRF_Total + Base_FGTS_GRRF_05
                PONTUA(Int(Base_FGTS_GRRF_05 * 0.08), 2)
                wwsNew(13) = wwsNew(1)
                wV(2) = wV(2) + Int(Base_FGTS_GRRF_05 * 0.08)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.10= FGTS Rescisao (Pagas na GRRF) 13.Salario .................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                Total_Base_FGTS_GRRF = Base_FGTS_GRRF + Base_FGTS_GRRF_05
                PONTUA(Total_Base_FGTS_GRRF, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(wV(2), 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.11= TOTAL DO FGTS NA GRRF ....................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                ' Example: a regular base of 100000 and a GRRF base of 50000 give a 150000 base
                ' and a 12000 deposit.
                PONTUA(Total_Base_FGTS + Total_Base_FGTS_GRRF, 2)
                wwsNew(12) = wwsNew(1)
                PONTUA(wV(1) + wV(2), 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(15) & "4.T = TOTAL DO FGTS ............................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                ' Half of the total FGTS deposit, regular plus GRRF. Example: 8000 + 2000 gives
                ' 5000.
                ww1(80) = Int((wV(1) + wV(2)) / 2)
                ' wTOTAIS(5) is the combined FGTS base text, regular plus GRRF, as written to the
                ' eSocial check file.
                wTOTAIS(5) = wwsNew(12)
                ' The reduced-rate block only runs when one of these _MA bases is positive.
                ' Otherwise wTOTAIS(6) stays empty in the check file.
                If Base_FGTS_MA > 0 Or Base_FGTS_Ferias_MA > 0 Or Base_FGTS_GRRF_MA > 0 Or Base_FGTS_GRRF_05_MA > 0 Then
                    PONTUA(Base_FGTS_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    Total_Base_FGTS_MA = Base_FGTS_MA
                    ' Vinculo 12 and 13 bases pay 2% instead of 8%. Example: 100000 gives 2000.
                    PONTUA(Int(Base_FGTS_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    ' wV(3) sums the 2% deposits of each reduced-rate regular base, truncated line
                    ' by line.
                    wV(3) = Int(Base_FGTS_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.22= FGTS Folha Normal (Menor Aprendiz 2%) ....................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Base_FGTS_Ferias_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    Base_FGTS_Ferias_MA = Base_FGTS_Ferias_MA
                    PONTUA(Int(Base_FGTS_Ferias_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    wV(3) = wV(3) + Int(Base_FGTS_Ferias_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.23= FGTS Ferias (Menor Aprendiz) .............................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Int(Base_FGTS_Acidente_MA), 2)
                    wwsNew(12) = wwsNew(1)
                    ' Total_Base_FGTS also picks up the reduced-rate bases here, after wTOTAIS(5)
                    ' has already been taken.
                    Total_Base_FGTS = Total_Base_FGTS + Base_FGTS_Acidente_MA
                    PONTUA(Int(Base_FGTS_Acidente_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    wV(3) = wV(3) + Int(Base_FGTS_Acidente_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.24= FGTS Acidente de Trabalho (Menor Apr) ....................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Int(Base_FGTS_Rescisao_MA), 2)
                    wwsNew(12) = wwsNew(1)
                    Total_Base_FGTS = Total_Base_FGTS + Base_FGTS_Rescisao_MA
                    PONTUA(Int(Base_FGTS_Rescisao_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    wV(3) = wV(3) + Int(Base_FGTS_Rescisao_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.25= FGTS Rescisoes (Pagas nesta Folha) (Menor Apr) ...........= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Int(Base_FGTS_Rescisao_05_MA), 2)
                    wwsNew(12) = wwsNew(1)
                    Total_Base_FGTS = Total_Base_FGTS + Base_FGTS_Rescisao_05_MA
                    PONTUA(Int(Base_FGTS_Rescisao_05_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    wV(3) = wV(3) + Int(Base_FGTS_Rescisao_05_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.26= FGTS Rescisoes (Pagas nesta Folha) 13.Salario (Menor Apr) = " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    Total_Base_FGTS_MA = Base_FGTS_MA + Base_FGTS_Ferias_MA + Base_FGTS_GRRF_Total_MA + Base_FGTS_Rescisao_MA + Base_FGTS_Rescisao_05_MA + Base_FGTS_Acidente_MA
                    PONTUA(Total_Base_FGTS_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(wV(3), 2)
                    wwsNew(13) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.27= TOTAL DO FGTS DESTA FOLHA (Menor Apr) ....................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Base_FGTS_GRRF_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    Base_FGTS_GRRF_Total_MA = Base_FGTS_GRRF_MA
                    PONTUA(Int(Base_FGTS_GRRF_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    ' wV(4) collects the 2% GRRF deposits of the reduced-rate rows.
                    wV(4) = Int(Base_FGTS_GRRF_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.28= FGTS Rescisao (GRRF) (Menor Apr) .........................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Base_FGTS_GRRF_05_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    Base_FGTS_GRRF_Total_MA = Base_FGTS_GRRF_Total_MA + Base_FGTS_GRRF_05_MA
                    PONTUA(Int(Base_FGTS_GRRF_05_MA * 0.02), 2)
                    wwsNew(13) = wwsNew(1)
                    wV(4) = wV(4) + Int(Base_FGTS_GRRF_05_MA * 0.02)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.29= FGTS Rescisao (GRRF) 13.Salario (Menor Apr) ..............= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    PONTUA(Base_FGTS_GRRF_Total_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(wV(4), 2)
                    wwsNew(13) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.30= TOTAL DO FGTS NA GRRF (Menor Apr) ........................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    ' 4.T2 adds the reduced-rate regular total and both reduced-rate GRRF bases,
                    ' paired with wV(3) + wV(4).
                    PONTUA(Total_Base_FGTS_MA + Base_FGTS_GRRF_MA + Base_FGTS_GRRF_05_MA, 2)
                    wwsNew(12) = wwsNew(1)
                    PONTUA(wV(3) + wV(4), 2)
                    wwsNew(13) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(15) & "4.T2= TOTAL DO FGTS (Menor Apr) ................................= " & Space(16 - Len(wwsNew(12))) & wwsNew(12) & Space(20 - Len(wwsNew(13))) & wwsNew(13)
                    ' wTOTAIS(6) takes the combined reduced-rate base text for the check file.
                    wTOTAIS(6) = wwsNew(12)
                End If
                ' The income-tax total is rebuilt in the same way as in the no-tabtotal path,
                ' ending in wTOTAIS(7).
                PONTUA(IR_Folha, 2)
                wwsNew(13) = wwsNew(1)
                Total_IR = IR_Folha
                PONTUA(IR_Ferias, 2)
                wwsNew(13) = wwsNew(1)
                Total_IR = Total_IR + IR_Ferias
                PONTUA(IR_Rescisao, 2)
                wwsNew(13) = wwsNew(1)
                Total_IR = Total_IR + IR_Rescisao
                PONTUA(IR_Folha + IR_Ferias + IR_Rescisao, 2)
                wwsNew(13) = wwsNew(1)
                If IR_Contrib_Indiv > 0 Then
                    PONTUA(IR_Contrib_Indiv, 2)
                    wwsNew(13) = wwsNew(1)
                    Total_IR = Total_IR + IR_Contrib_Indiv
                End If
                If IR_Transportador > 0 Then
                    PONTUA(IR_Transportador, 2)
                    wwsNew(13) = wwsNew(1)
                    Total_IR = Total_IR + IR_Transportador
                End If
                PONTUA(Total_IR, 2)
                wwsNew(13) = wwsNew(1)
                wTOTAIS(7) = wwsNew(1)
            End If
        End If

        ' The database is closed before the file step, and p1 and the trace stack are reset at the
        ' end. The file is written only in the eSocial mode.
        EvitaDUP_Aviso_em_Processamento(2, "")
        ' The close comes after every read. The file step uses only values already in memory.
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")
        Db_Flag = 0

        ' Arquivo_Texto stays Nothing unless Flag_Resuminho_Imprimir is 1, and only in that case
        ' is it written and closed.
        Dim Arquivo_Texto As System.IO.StreamWriter = Nothing
        If p1 = 120905 Then
            ' The file name takes the year from the first four characters of FolhaUSU_DataF and
            ' the month from the next two.
            Dim Nome_Arquivo As String = "C:\001\F10_eSocial_Resumo_Conferencia_Mes_" & Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & ".txt"
            ' The folder is created when missing, so the writer below can open the file.
            If Not System.IO.Directory.Exists("C:\001") Then System.IO.Directory.CreateDirectory("C:\001")
            ' An existing file is deleted and rewritten only when Flag_Resuminho_Imprimir is 1.
            ' Otherwise nothing is opened, and the lines are only assembled.
            If Not System.IO.File.Exists(Nome_Arquivo) Then
            Else
                ' Kill deletes the old file before the writer opens a fresh one.
                If Flag_Resuminho_Imprimir = 1 Then Kill(Nome_Arquivo)
            End If
            ' OpenTextFileWriter with append set to False starts the file empty.
            If Flag_Resuminho_Imprimir = 1 Then Arquivo_Texto = My.Computer.FileSystem.OpenTextFileWriter(Nome_Arquivo, False)
            ' w1s now holds the separator line for the file, reusing the label buffer.
            w1s = "---------------------------------------------------------------------------------"
            ' EL restarts at 0, so the file lines overwrite the first entries of mLinhas while
            ' ELmLinhas keeps its count.
            EL = 0
            EL += 1
            ' The title uses characters 5-6 of FolhaUSU_DataF as the month and characters 1-4 as
            ' the year.
            mLinhas(EL) = Empresa_Atual & " - Resuminho F10 x eSocial   Mes " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = ""
            ' For simples 2, the INSS base in the file is the company base minus maternity pay.
            If xRow_EMP("simples") = "2" Then
                ' Example: a base text of 1.000,00 and maternity of 300,00 give 700,00.
                Texto_NumeroTotal(wTOTAIS(1))
                w1 = Val(CampoNumero)
                Texto_NumeroTotal(wTOTAIS(4))
                w2 = Val(CampoNumero)
                PONTUA(w1 - w2, 2)
                wTOTAIS(1) = wwsNew(1)
            End If
            EL += 1
            ' Each figure is right-aligned in a 14-character field after the dotted label.
            mLinhas(EL) = "INSS - BASE DA EMPRESA ................ = " & Space(14 - Len(wTOTAIS(1))) & wTOTAIS(1)
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = "INSS - RETIDO  ........................ = " & Space(14 - Len(wTOTAIS(2))) & wTOTAIS(2)
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = "SALÁRIO FAMILIA ....................... = " & Space(14 - Len(wTOTAIS(3))) & wTOTAIS(3)
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = "SALÁRIO MATERNIDADE ................... = " & Space(14 - Len(wTOTAIS(4))) & wTOTAIS(4)
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = w1s
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = "FGTS - BASE ........................... = " & Space(14 - Len(wTOTAIS(5))) & wTOTAIS(5)
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            ' When no reduced-rate base existed, wTOTAIS(6) is empty and the field prints as 14
            ' spaces.
            mLinhas(EL) = "FGTS - BASE MENOR APRENDIZ ............ = " & Space(14 - Len(wTOTAIS(6))) & wTOTAIS(6)
            EL += 1
            mLinhas(EL) = w1s
            EL += 1
            mLinhas(EL) = ""
            EL += 1
            mLinhas(EL) = "IMPOSTO DE RENDA RETIDO ............... = " & Space(14 - Len(wTOTAIS(7))) & wTOTAIS(7)
            ' ww1(101)..ww1(108) get the numeric values of wTOTAIS(1..8), so 101 is the INSS base
            ' and 104 is maternity.
            For z = 1 To 8
                ' Texto_NumeroTotal turns each text back into a number in CampoNumero. wTOTAIS(8),
                ' held as plain digits, goes through the same call.
                Texto_NumeroTotal(wTOTAIS(z))
                ww1(100 + z) = Val(CampoNumero)
            Next
            ' ww1(101) becomes the INSS base minus maternity pay.
            ww1(101) = ww1(101) - ww1(104)
            If Flag_Resuminho_Imprimir = 1 Then
                ' Entries 1..EL go to the file in order, and the writer is closed before the file
                ' is shown.
                For w = 1 To EL
                    Arquivo_Texto.WriteLine(mLinhas(w))
                Next
                Arquivo_Texto.Close()
                ' Opens the written file in Notepad without waiting for it to close.
                Shell("Notepad " & Nome_Arquivo, AppWinStyle.NormalFocus, False, -1)
            End If
        End If

        ' p1 is cleared so the next call does not run in the eSocial mode unless set again.
        p1 = 0
        ' Pops the trace entry pushed at the start and keeps the depth from going below 0.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
