' Two report routines each walk the employee table xTabCAD loaded by SQLTexto_Frm400_TabCAD,
' filter it by the selection in mselREG, and append formatted text rows to mLinhas through
' Nova_Linha. Each row then goes to Preenche_FrmPrint for display. The first lists health plans
' and dependants' plans read from tabreg. The second runs the rescission calculation in simulation
' mode for each selected employee and prints four money columns with their totals. Both routines
' push their name onto the LocalPro trace stack on entry and pop it on exit. Both break on cost
' centre or work location through the shared uCC and uLT, and both use wwsNew and ww1 as scratch.
Partial Module SR_Imprimir

    Public Sub Imprimir_Funcionarios_Plano_Saude()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Funcionarios_Plano_Saude"

        Dim x_Mes As String = ""

        Dim xOrdem As Integer
        Dim xNumero As String

        Dim cLinha As Short = 0
        Dim WQuebraCC As Short = 0
        Dim iRQ2 As Short = 0
        Dim wOK As Short = 0

        Dim wTipo As String = ""


        Dim cFunc As Integer = 0
        Dim iv As Short = 0

        Dim xLinhas_PorRegistro As Integer = 0

        'TITULOS
        Cabec0 = 0
        Cabec1 = "Relação dos Planos de Saúde dos Funcionários"
        If Frm400x.chk405.Checked = True Then Cabec1 &= " e dos Dependentes"
        Cabec2 = "Registro   NOME------------------------------------  PLANO                                  INICIO    DEPENDENTE"
        Cabec3 = "*"

        'PARAMETROS
        xOrdem = Val(Microsoft.VisualBasic.Mid(Frm400x.lbl405b.Text, 1, 1))
        xNumero = Mid(Frm400x.lbl406b.Text, 1, 1)

        ' Codes 32 and 33 are the employee's own plan and a dependant's plan. Sorting by registro
        ' is what lets the inner loop stop early at the first larger registro, and data1i keeps
        ' each employee's plans in start order.
        SQLTEXTO = "SELECT * FROM tabreg where (op1 = " & Str(32) & " or op1 = " & Str(33) & ") ORDER BY registro, data1i"
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        SQLTexto_Frm400_TabCAD()

        wTipo = Microsoft.VisualBasic.Mid(Frm400x.lbl401b.Text, 1, 2)
        xNumero = "A"

        Pbar1_Prepara(xTabCAD.Rows.Count)
        For cFunc = 0 To xTabCAD.Rows.Count - 1

            Pbar1_Rotina()

            xRow_CAD = xTabCAD.Rows(cFunc)

            ' xNumero is set to "A" just above, so only employees whose situacao is not "D" reach
            ' the plan lookup and the listing; with employees chosen (ELselREG > 0), only those in
            ' mselREG(1..ELselREG).
            wOK = 0
            If xNumero = "T" Then wOK = 1
            If xNumero = "A" And xRow_CAD("situacao") <> "D" Then wOK = 1
            If xNumero = "D" And xRow_CAD("situacao") = "D" Then wOK = 1
            ' Array.IndexOf searches ELselREG elements starting at index 1 and returns -1 when the
            ' value is absent, so "< 1" rejects registros outside the selection.
            If ELselREG > 0 And Array.IndexOf(mselREG, CLng(xRow_CAD("registro")), 1, ELselREG) < 1 Then wOK = 0

            ' EL counts the plan lines gathered into mWW for the current employee. It is reset
            ' before the check, so a skipped employee never carries entries over.
            EL = 0
            If wOK = 1 Then

                For iv = 0 To xTabREG.Rows.Count - 1

                    xRow_REG = xTabREG.Rows(iv)

                    If xRow_REG("registro") > xRow_CAD("registro") Then Exit For

                    If xRow_REG("registro") = xRow_CAD("registro") Then

                        ' A plan qualifies only if it started on or before FolhaUSU_DataI. It must
                        ' also have no end date, or end on or after FolhaUSU_DataF; with chk407
                        ' checked, plans that ended earlier are kept too.
                        If xRow_REG("data1i") <= FolhaUSU_DataI Then

                            If (Val(xRow_REG("data1f")) = 0 Or xRow_REG("data1f") >= FolhaUSU_DataF) Or (xRow_REG("data1f") < FolhaUSU_DataF And Frm400x.chk407.Checked = True) Then

                                Acesso_TABTAB = xRow_REG("op2")
                                Leitura_TABTAB("", "")

                                If xTabTab.Rows.Count <> 0 Then

                                    xRow_TABTAB = xTabTab.Rows(0)

                                    ' BarraData leaves the formatted date in wd, which the next
                                    ' lines read.
                                    BarraData(xRow_REG("data1i"), "I")

                                    If xRow_REG("op1") = 32 Then
                                        EL = EL + 1
                                        ' The plan name is padded to 32 characters so the start
                                        ' date lines up with the INICIO heading.
                                        mWW(EL) = "Plano: " & RTrim(xRow_TABTAB("nome")) & Space(32 - Len(RTrim(xRow_TABTAB("nome")))) & wd
                                    ElseIf xRow_REG("op1") = 33 Then
                                        Leitura_TabDEP(xRow_REG("ref1"), 0, "")
                                        If xTabDEP.Rows.Count = 0 Then
                                            wwsNew(10) = "Dependente = ?????"
                                        Else
                                            xRow_DEP = xTabDEP.Rows(0)
                                            wwsNew(10) = RTrim(Mid(xRow_DEP("nome"), 1, 20))
                                        End If
                                        EL = EL + 1
                                        mWW(EL) = "Plano: " & RTrim(xRow_TABTAB("nome")) & Space(32 - Len(RTrim(xRow_TABTAB("nome")))) & wd & " - " & wwsNew(10)
                                    End If

                                    ' This appends to mWW(EL), the entry just added. An ended plan
                                    ' shown because of chk407 gets the date it stopped.
                                    If xRow_REG("op1") = 32 Or xRow_REG("op1") = 33 Then
                                        If Frm400x.chk407.Checked = True Then
                                            If xRow_REG("data1f") <> 0 Then
                                                BarraData(xRow_REG("data1f"), "I")
                                                mWW(EL) &= "  Parado desde " & wd
                                            End If
                                        End If
                                    End If

                                End If

                            End If

                        End If

                    End If

                Next

            End If

            If wOK = 1 Then

                ' This is a control break. Types 03/04 group by cost centre and 05/06 by work
                ' location. When the key differs from the previous printed employee, the group
                ' count is printed and reset. WQuebraCC is 0 on the first employee, so no break is
                ' printed before the first group.
                If wTipo <> "01" And wTipo <> "02" Then
                    OK = 0

                    If wTipo = "03" Or wTipo = "04" Then
                        If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) And WQuebraCC > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = "Quantidade = " & Str(WQuebraCC)
                            WQuebraCC = 0
                        End If
                    ElseIf wTipo = "05" Or wTipo = "06" Then
                        If uLT <> xRow_CAD("localtrabalhow") And WQuebraCC > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = "Quantidade = " & Str(WQuebraCC)
                            WQuebraCC = 0
                        End If
                    End If

                End If

                EvitaDUP_LinhaCC_LinhaLT("", uCC, uLT, uTomador, 1)

                Nova_Linha()
                ' ZeroAntes leaves the registro, padded to six characters, in CampoZero.
                ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(5) = "  -  "
                If xRow_CAD("situacao") = "D" Then wwsNew(5) = "  D  "
                mLinhas(ELmLinhas) = CampoZero & wwsNew(5) & RTrim(xRow_CAD("nome"))

                If EL = 0 Then
                    ' Column 53 is where the PLANO heading starts: 11 characters of "Registro   ",
                    ' then "NOME", then 36 dashes and two spaces. For a 15-character start such as
                    ' registro plus "  -  " plus a 4-letter name, 38 spaces are added.
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(53 - Len(RTrim(mLinhas(ELmLinhas)))) & "*****  NENHUM PLANO DE SAUDE"
                Else
                    For iv = 1 To EL

                        If iv = 1 Then
                            mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(53 - Len(RTrim(mLinhas(ELmLinhas)))) & mWW(iv)
                        Else
                            Nova_Linha()
                            ' The second and later plans go on lines of their own, indented to the
                            ' same column 53.
                            mLinhas(ELmLinhas) = Space(53) & mWW(iv)
                        End If

                    Next
                End If

                Linhas_Entre_Registros(xOrdem)

                cLinha = cLinha + 1
                WQuebraCC = WQuebraCC + 1
                ' These keys record the last printed employee for the next control-break
                ' comparison.
                uCC = xRow_CAD("centrocustow")
                uLT = xRow_CAD("localtrabalhow")

            End If

        Next

        ' This closes the final group, whose count was never printed inside the loop.
        If wTipo <> "01" And wTipo <> "02" Then
            Nova_Linha()
            mLinhas(ELmLinhas) = "Quantidade = " & Str(WQuebraCC)
        End If

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros Listados: " & Str(cLinha)

        ' When all companies are chosen, the print form is filled only once wwsNew(100) holds
        ' "FIM".
        If Frm400x.chkTodasEmpresas.Checked = False Then
            Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Listagem dos Salários"
        Else
            If wwsNew(100) = "FIM" Then
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Listagem dos Salários"
            End If
        End If

        ' This pops the trace entry pushed on entry; the clamp keeps the index from going below
        ' zero.
        ELLocal -= 1

        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Imprimir_Relato_Simulacao_Rescisao()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = 06-0300"

        Dim x_Mes As String = ""

        Dim xOrdem As Integer
        Dim xNumero As String

        Dim cLinha As Short = 0
        Dim WQuebraCC As Short = 0
        Dim cCampo As Short = 0
        Dim wOK As Short = 0

        Dim wTipo As String = ""


        Dim cFunc As Integer = 0
        Dim iv As Short = 0

        Dim xLinhas_PorRegistro As Integer = 0

        Dim Total(4) As Double

        'TITULOS
        Cabec0 = 0
        Cabec1 = "Simulação de Rescisões na Data " & Frm400x.lbl405b.Text & " c/AVISO="
        If Frm400x.chk407.Checked = True Then
            Cabec1 &= "SIM"
        Else
            Cabec1 &= "NAO"
        End If
        Cabec1 &= "  Motivo:" & Frm400x.lbl406b.Text

        Cabec2 = "Registro   NOME" & Space(40) & "LIQ.RESCISAO   INSS RETIDO  INSS EMPRESA  FGTS RESCISAO"

        Cabec3 = "*"

        'PARAMETROS
        xOrdem = Val(Microsoft.VisualBasic.Mid(Frm400x.lbl405b.Text, 1, 1))
        xNumero = Mid(Frm400x.lbl406b.Text, 1, 1)

        SQLTexto_Frm400_TabCAD()
        wTipo = Microsoft.VisualBasic.Mid(Frm400x.lbl401b.Text, 1, 2)

        db_Flag = 1
        ' The processing notice opened here with mode 1 is closed with mode 2 after the loop.
        EvitaDUP_Aviso_em_Processamento(1, "Calculando Simulação das Rescisões Selecionadas")

        Pbar1_Prepara(xTabCAD.Rows.Count)
        For cFunc = 0 To xTabCAD.Rows.Count - 1

            Pbar1_Rotina()

            xRow_CAD = xTabCAD.Rows(cFunc)

            wOK = 0
            ' Unlike the health-plan list, nobody is listed when ELselREG is 0. The loop from 1 to
            ' 0 never runs, so wOK stays 0.
            For iv = 1 To ELselREG
                If mselREG(iv) = xRow_CAD("registro") Then
                    wOK = 1
                    Exit For
                End If
            Next

            If wOK = 1 Then

                If wTipo <> "01" And wTipo <> "02" Then
                    OK = 0

                    If wTipo = "03" Or wTipo = "04" Then
                        If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) And WQuebraCC > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = "Quantidade = " & Str(WQuebraCC)
                            WQuebraCC = 0
                        End If
                    ElseIf wTipo = "05" Or wTipo = "06" Then
                        If uLT <> xRow_CAD("localtrabalhow") And WQuebraCC > 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = "Quantidade = " & Str(WQuebraCC)
                            WQuebraCC = 0
                        End If
                    End If

                End If

                EvitaDUP_LinhaCC_LinhaLT("", uCC, uLT, uTomador, 1)

                ' The date, motive and notice of lines 5 to 7 stand as the employee's dismissal, in
                ' the row read only (nothing is written); the vacations due are found as for 2-3-3.
                Texto_Numero(Frm400x.lbl405b.Text)
                ' Characters 5-8, 3-4 and 1-2 of the digit string are rearranged into year, month
                ' and day order. This assumes CampoNumero holds day, month and year as eight
                ' digits.
                RescData = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                xRow_CAD("datademissao") = RescData
                xRow_CAD("motivodemissao") = Val(Frm400x.lbl406b.Text)
                ' Checking chk407 makes the notice date equal the dismissal date. Otherwise "0"
                ' means no notice.
                xRow_CAD("dataavisoprevio") = IIf(Frm400x.chk407.Checked, RescData, "0")
                Rescisao_Preenche_Antes_do_Calculo()

                ' Simulacao stays 1 through the whole loop and is reset after it, so the
                ' calculation routines run in simulation mode for every employee.
                Simulacao = 1
                Rescisao_Verificacao_Inicial()
                Rescisao_Calculo_Inicial()

                Nova_Linha()
                ZeroAntes(xRow_CAD("registro"), 6)
                wwsNew(5) = "  -  "
                ' Six registro characters, "  -  " and the name padded to 42 add up to column 53.
                ' That is the same column the totals line pads to, so totals sit under their
                ' values.
                mLinhas(ELmLinhas) = CampoZero & wwsNew(5) & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome"))))

                ' PONTUA leaves its text in wwsNew(1). Each of the four columns is right-aligned
                ' in 14 characters before the next PONTUA call overwrites it.
                PONTUA(ww1(200), 2)
                Total(1) += ww1(200)
                mLinhas(ELmLinhas) &= Space(14 - Len(wwsNew(1))) & wwsNew(1)

                ' The INSS RETIDO column is the sum of movement entries 101 and 104 after the
                ' calculation. The total adds the same sum, not the printed text.
                PONTUA(MMOVV(101, 0) + MMOVV(104, 0), 2)
                Total(2) += MMOVV(101, 0) + MMOVV(104, 0)
                mLinhas(ELmLinhas) &= Space(14 - Len(wwsNew(1))) & wwsNew(1)

                Calculo_INSS_Empresa(Valor_Base_INSS_semLimite)
                ww1(0) = ww1(1)
                ' The second call overwrites ww1(1), so the first result has to be copied into
                ' ww1(0) before it; the employer total is the uncapped base plus the uncapped
                ' 13th-salary base (the employer's INSS has no ceiling).
                Calculo_INSS_Empresa(Valor_Base_INSS_semLimite_13R)
                ww1(0) += ww1(1)

                ' The raw value is added to the total before formatting, so rounding in display
                ' does not accumulate.
                Total(3) += ww1(0)
                PONTUA(ww1(0), 2)
                mLinhas(ELmLinhas) &= Space(14 - Len(wwsNew(1))) & wwsNew(1)

                ' The bases are in cents, so Int drops only the fraction of a cent of the 8%
                ' deposit, as the payroll's FGTS does: 162550 * 0.08 = 13004 prints 130,04. The
                ' total below uses the same value, so it equals the sum of the column.
                PONTUA(Int((Valor_Base_FGTS + Valor_Base_FGTS_13R) * 0.08), 2)
                Total(4) += Int((Valor_Base_FGTS + Valor_Base_FGTS_13R) * 0.08)
                mLinhas(ELmLinhas) &= Space(14 - Len(wwsNew(1))) & wwsNew(1)

                cLinha = cLinha + 1
                WQuebraCC = WQuebraCC + 1
                uCC = xRow_CAD("centrocustow")
                uLT = xRow_CAD("localtrabalhow")

            End If

        Next

        ' Simulation mode ends here, before the database is closed.
        Simulacao = 0

        db_Flag = 1
        EvitaDUP_Aviso_em_Processamento(2, "")

        ' The database is closed only after every employee's calculation has read from it. Nothing
        ' after this point reads data.
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        BANCODADOS_FECHAR_2022("S", "S", "N")

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros Listados: " & Str(cLinha)

        ' Each total is copied out of wwsNew(1) into wwsNew(11) to (14) before the next PONTUA
        ' call replaces it. Total(0) is never used.
        PONTUA(Total(1), 2)
        wwsNew(11) = wwsNew(1)
        PONTUA(Total(2), 2)
        wwsNew(12) = wwsNew(1)
        PONTUA(Total(3), 2)
        wwsNew(13) = wwsNew(1)
        PONTUA(Total(4), 2)
        wwsNew(14) = wwsNew(1)
        ' The four totals are appended to the "Quantidade Total" line, padded to column 53 and in
        ' 14-character fields, like the detail rows.
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(53 - Len(RTrim(mLinhas(ELmLinhas)))) & Space(14 - Len(wwsNew(11))) & wwsNew(11) &
                                              Space(14 - Len(wwsNew(12))) & wwsNew(12) &
                                              Space(14 - Len(wwsNew(13))) & wwsNew(13) &
                                              Space(14 - Len(wwsNew(14))) & wwsNew(14)

        If Frm400x.chkTodasEmpresas.Checked = False Then
            Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Simulação de Rescisões"
        Else
            If wwsNew(100) = "FIM" Then
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Simulação de Rescisões"
            End If
        End If

        ' This pops this routine's LocalPro entry, with the same clamp at zero as the health-plan
        ' list.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
