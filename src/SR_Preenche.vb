' Fills form controls and the shared mWW line array from tables loaded by the Leitura_* readers,
' which leave their rows in shared tables such as xTabTab, xTabCAD and xTabREG. Each routine first
' sets the shared selectors the reader uses (TabTab, Acesso_TABTAB, a record number and a date
' range), then walks the returned rows and writes text lines. Helper results also come back
' through shared variables: ZeroAntes leaves its result in CampoZero and BarraData leaves its
' result in wd. ELLocal and LocalPro act as a trace stack, pushed on entry and popped on exit. The
' per-record history routines also rely on the caller having set xRow_CAD and wwsNew(6)
' beforehand.
Partial Module SR_Preenche
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_Cursos_ListCursos()
        ' Acesso_TABTAB is set to 0 so the reader returns all rows of table group 450 rather than
        ' one entry; "nome" goes in as the second argument.
        TabTab = 450
        Acesso_TABTAB = 0
        Call Leitura_TABTAB("", "nome")
        ' One trimmed name is added per row, with no other filtering; ListCursos is not cleared
        ' here, so calling this twice lists each name twice.
        For z1 = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z1)
            w1s = Trim(xRow_TABTAB.Item("nome"))
            FrmCursosx.ListCursos.Items.Add(w1s)
        Next
    End Sub

    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_Lista_EPIs_Entregues()
        ' Pushes this routine's label on the trace stack; the matching pop is the decrement at the
        ' end.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_Lista_EPIs_Entregues"
        Call EvitaDUP_Aviso_em_Processamento(1, "Montando a Lista dos EPIs Entegues")
        Dim w As String = Mid(Frm400x.lbl401b.Text, 1, 2)
        ' With exactly one selected record only that record is read; otherwise the query text
        ' built for Frm400 fills xTabCAD.
        If ELselREG = 1 Then
            Call Leitura_TABCAD_1REG(mselREG(1))
        Else
            Call SQLTexto_Frm400_TabCAD()
        End If
        ' Sizes the progress bar to the row count so each Pbar1_Rotina call below advances it by
        ' one row.
        Call Pbar1_Prepara(xTabCAD.Rows.Count)
        For z1 = 0 To xTabCAD.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(z1)
            OK = 1
            ' When any records are selected, a row is kept only if its "registro" matches one of
            ' mselREG(1..ELselREG). For example, with ELselREG = 2 and mselREG = {17, 42}, a row
            ' with registro 30 is skipped; with none selected, every row is kept.
            If ELselREG > 0 Then
                OK = 0
                For z2 = 1 To ELselREG
                    If mselREG(z2) = xRow_CAD("registro") Then
                        OK = 1
                        Exit For
                    End If
                Next
            End If
            If OK = 1 Then
                ' This call builds the display line in wwsNew(1), which is then added to ListSele.
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("SIM", "N")
                FrmListx.ListSele.Items.Add(wwsNew(1))
            End If
        Next
        ELLocal -= 1
    End Sub

    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_1Cidade_1Bairro()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_1Cidade_1Bairro"
        ' The default city and district stay 0 unless the "A" read returns exactly one row; zero
        ' rows or several rows leave no default.
        Acesso_Cidade1 = 0
        TabTab = 1
        Acesso_TABTAB = 0
        Call Leitura_TABTAB("A", "")
        If xTabTab.Rows.Count = 1 Then
            xRow_TABTAB = xTabTab.Rows(0)
            Acesso_Cidade1 = xRow_TABTAB.Item("acesso")
        End If
        ' Keeps the number of rows the city read returned, so other code can tell no match from
        ' several matches.
        QtdReg1_Cidade = xTabTab.Rows.Count
        Acesso_Bairro1 = 0
        TabTab = 2
        Acesso_TABTAB = 0
        Call Leitura_TABTAB("A", "")
        If xTabTab.Rows.Count = 1 Then
            xRow_TABTAB = xTabTab.Rows(0)
            Acesso_Bairro1 = xRow_TABTAB.Item("acesso")
        End If
        '---------------------------------------------------------------------- Preenchendo Cidades
        If Acesso_Cidade1 > 0 Then
            ' Re-reads the table entry by its acesso key to get its name. The label becomes the
            ' six-wide code from ZeroAntes, then " - ", then the name.
            Acesso_TABTAB_Cidade = 0
            Acesso_TABTAB = Acesso_Cidade1
            Call Leitura_TABTAB("", "")
            xRow_TABTAB = xTabTab.Rows(0)
            Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
            FrmEnderecox.lblCidade1.Text = CampoZero + " - " + xRow_TABTAB.Item("nome")
        Else
            ' With no default, existing label text is kept; the prompt is written only when the
            ' label is blank.
            If RTrim(FrmEnderecox.lblCidade1.Text) = "" Then
                FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
            End If
        End If
        '---------------------------------------------------------------------- Preenchendo Bairros
        If Acesso_Bairro1 > 0 Then
            Acesso_TABTAB = Acesso_Bairro1
            Call Leitura_TABTAB("", "")
            xRow_TABTAB = xTabTab.Rows(0)
            Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
            FrmEnderecox.lblBairro1.Text = CampoZero + " - " + xRow_TABTAB.Item("nome")
        Else
            If RTrim(FrmEnderecox.lblBairro1.Text) = "" Then
                FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
            End If
        End If

        ELLocal -= 1
        ' Clamps the trace depth so an unbalanced pop never leaves a negative index for the next
        ' push.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_1Horario_Completo()
        ' Turns the current xRow_Hora schedule into mWW lines, one per weekday, for printing.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Imprimir = Preenche_1Horario_Completo"

        Dim wA As String
        ELww = 0
        ' A schedule whose name starts with "ESCALA" (in any case) is not expanded. Its name goes
        ' whole into mWW(1), mWW(2..7) are blanked, and ELww stays 0.
        If UCase(Mid(xRow_Hora.Item("nome"), 1, 6)) = "ESCALA" Then
            mWW(1) = xRow_Hora.Item("nome")
            mWW(2) = ""
            mWW(3) = ""
            mWW(4) = ""
            mWW(5) = ""
            mWW(6) = ""
            mWW(7) = ""
        Else
            '---------------------------------------------------- Horário Fixo - Segunda a Domingo
            ELww += 1
            mWW(ELww) = "2a.Feira  "
            '---------------------------------------------------- Horário Variável Diário
            For y = 1 To 28
                If y = 5 Then
                    ELww += 1
                    mWW(ELww) = "3a.Feira  "
                End If
                If y = 9 Then
                    ELww += 1
                    mWW(ELww) = "4a.Feira  "
                End If
                If y = 13 Then
                    ELww += 1
                    mWW(ELww) = "5a.Feira  "
                End If
                If y = 17 Then
                    ELww += 1
                    mWW(ELww) = "6a.Feira  "
                End If
                If y = 21 Then
                    ELww += 1
                    mWW(ELww) = "Sabado    "
                End If
                If y = 25 Then
                    ELww += 1
                    mWW(ELww) = "Domingo   "
                End If
                '---------------
                wA = RTrim(Mid(xRow_Hora.Item("horario"), (y - 1) * 6 + 1, 6))
                ' Stored codes are widened for display: "COMPE" becomes "COMPENSADO" and "FOLGA"
                ' gets two leading spaces.
                If RTrim(wA) = "COMPE" Then
                    wA = "COMPENSADO"
                ElseIf RTrim(wA) = "FOLGA" Then
                    wA = "  FOLGA"
                Else
                End If
                ' Each slot is padded to 12 columns. "COMPENSADO" (10 characters) gets 2 spaces
                ' and a blank slot gets 12, so each day line is the 10-character label plus 48
                ' columns.
                mWW(ELww) = mWW(ELww) + RTrim(wA) + Space(12 - Len(wA))
            Next
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_1Reg_LT(wRegistro As Long, DataI As String, DataF As String, Sentido As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_1Reg_CC"

        Dim wDataI As String = ""
        Dim wDataF As String = ""
        Dim wDataIN As String = ""
        Dim wDataFN As String = ""

        ' With Sentido "N" the incoming dates are reordered from DDMMYYYY to YYYYMMDD (characters
        ' 5-8, then 3-4, then 1-2). Any other Sentido passes them through as given.
        If Sentido = "N" Then
            wDataIN = Mid(DataI, 5, 4) + Mid(DataI, 3, 2) + Mid(DataI, 1, 2)
            wDataFN = Mid(DataF, 5, 4) + Mid(DataF, 3, 2) + Mid(DataF, 1, 2)
        Else
            wDataIN = DataI
            wDataFN = DataF
        End If

        ' AfastaAtivo is reset to 0 here even though this routine never sets it.
        AfastaAtivo = 0
        Call Leitura_TabREG(wRegistro, 1, 21, wDataIN, wDataFN, "0", "0", "0", "0", "0", "0", "", "data1i")
        Acesso_TabCAD = wRegistro
        ' ELww counts the lines written to mWW(1..ELww); it stays 0 when the read returns no rows.
        ELww = 0
        If xTabREG.Rows.Count > 0 Then
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                ELww += 1
                wDataIN = xRow_REG.Item("data1i")

                ' A data1i equal to "11110101" is replaced by the "datanascimento" of the current
                ' xRow_CAD, so the caller must have positioned that row first.
                If wDataIN = "11110101" Then wDataIN = xRow_CAD.Item("datanascimento")
                Call BarraData(wDataIN, "I")
                wDataI = wd
                ' The row's "ref2" is the acesso key of the table entry whose code and name go on
                ' the line.
                Acesso_TABTAB = xRow_REG.Item("ref2")
                Call Leitura_TABTAB("", "")
                If xTabTab.Rows.Count > 0 Then
                    xRow_TABTAB = xTabTab.Rows(0)
                    Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                End If
                mWW(ELww) = wDataI + " - " + CampoZero + " - " + Trim(xRow_TABTAB.Item("nome"))

                Acesso_TabREG = xRow_REG.Item("acesso")
                ' CampoZero now holds the 8-wide form of this history row's acesso key, appended
                ' after the text below.
                Call ZeroAntes(Acesso_TabREG, 8)

                If Len(mWW(ELww)) > 300 Then mWW(ELww) = Mid(mWW(ELww), 1, 300)
                ' The text is cut or padded to exactly 300 columns, so the 8-character key always
                ' sits at columns 301-308, followed by the caller's wwsNew(6).
                mWW(ELww) = RTrim(mWW(ELww)) + Space(300 - Len(RTrim(mWW(ELww)))) + CampoZero + wwsNew(6)
            Next
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_1Reg_CC(wRegistro As Long, DataI As String, DataF As String, Sentido As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_1Reg_CC"

        Dim wDataI As String = ""
        Dim wDataF As String = ""
        Dim wDataIN As String = ""
        Dim wDataFN As String = ""

        If Sentido = "N" Then
            wDataIN = Mid(DataI, 5, 4) + Mid(DataI, 3, 2) + Mid(DataI, 1, 2)
            wDataFN = Mid(DataF, 5, 4) + Mid(DataF, 3, 2) + Mid(DataF, 1, 2)
        Else
            wDataIN = DataI
            wDataFN = DataF
        End If

        AfastaAtivo = 0
        ' Same flow as Preenche_1Reg_LT, but the reader's second selector is 11 and the name comes
        ' from xTabCC, looked up by the row's "campotxt24".
        Call Leitura_TabREG(wRegistro, 1, 11, wDataIN, wDataFN, "0", "0", "0", "0", "0", "0", "", "data1i")
        Acesso_TabCAD = wRegistro
        ELww = 0
        If xTabREG.Rows.Count > 0 Then
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                ELww += 1
                wDataIN = xRow_REG.Item("data1i")

                If wDataIN = "11110101" Then wDataIN = xRow_CAD.Item("datanascimento")
                Call BarraData(wDataIN, "I")
                wDataI = wd
                Call Leitura_TabCC("", xRow_REG.Item("campotxt24"), "")
                If xTabCC.Rows.Count > 0 Then
                    xRow_CC = xTabCC.Rows(0)
                End If
                ' Line format is the date, " - ", the cost code, " - " and the name.
                mWW(ELww) = wDataI + " - " + xRow_CC.Item("codigo") + " - " + xRow_CC.Item("nome")

                Acesso_TabREG = xRow_REG.Item("acesso")
                Call ZeroAntes(Acesso_TabREG, 8)

                If Len(mWW(ELww)) > 300 Then mWW(ELww) = Mid(mWW(ELww), 1, 300)
                ' Same fixed layout as the other history lines: the text fills columns 1-300 and
                ' the 8-character key comes at 301-308.
                mWW(ELww) = RTrim(mWW(ELww)) + Space(300 - Len(RTrim(mWW(ELww)))) + CampoZero + wwsNew(6)
            Next
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_1Reg_Funcoes(wRegistro As Long, DataI As String, DataF As String, Sentido As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_1Reg_Funcoes"

        Dim wDataI As String = ""
        Dim wDataF As String = ""
        Dim wDataIN As String = ""
        Dim wDataFN As String = ""

        If Sentido = "N" Then
            wDataIN = Mid(DataI, 5, 4) + Mid(DataI, 3, 2) + Mid(DataI, 1, 2)
            wDataFN = Mid(DataF, 5, 4) + Mid(DataF, 3, 2) + Mid(DataF, 1, 2)
        Else
            wDataIN = DataI
            wDataFN = DataF
        End If

        AfastaAtivo = 0
        ' Same flow again, with the reader's second selector set to 1; each row's "ref1" is used
        ' to look up the name in xtabFuncao.
        Call Leitura_TabREG(wRegistro, 1, 1, wDataIN, wDataFN, "0", "0", "0", "0", "0", "0", "", "data1i")
        Acesso_TabCAD = wRegistro
        ELww = 0
        If xTabREG.Rows.Count > 0 Then
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                ELww += 1
                wDataIN = xRow_REG.Item("data1i")

                If wDataIN = "11110101" Then wDataIN = xRow_CAD.Item("datanascimento")
                Call BarraData(wDataIN, "I")
                wDataI = wd
                Call Leitura_TabFuncao(xRow_REG.Item("ref1"))
                If xtabFuncao.Rows.Count > 0 Then
                    xRow_Funcao = xtabFuncao.Rows(0)
                End If

                ' ww1(100) receives the row's "ref2" after the PONTUA call; it is not used in the
                ' line built here.
                Call PONTUA(xRow_REG.Item("ref2"), 2)
                ww1(100) = xRow_REG.Item("ref2")

                mWW(ELww) = wDataI + " - " + xRow_Funcao.Item("nome")

                Acesso_TabREG = xRow_REG.Item("acesso")
                Call ZeroAntes(Acesso_TabREG, 8)

                If Len(mWW(ELww)) > 300 Then mWW(ELww) = Mid(mWW(ELww), 1, 300)
                mWW(ELww) = RTrim(mWW(ELww)) + Space(300 - Len(RTrim(mWW(ELww)))) + CampoZero + wwsNew(6)
            Next
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    Public Sub Preenche_1Reg_Afastamentos(wRegistro As Long, DataI As String, DataF As String, Sentido As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_Afastamentos_1Reg"

        Dim wDataI As String = ""
        Dim wDataF As String = ""
        Dim wDataIN As String = ""
        Dim wDataFN As String = ""

        If Sentido = "N" Then
            wDataIN = Mid(DataI, 5, 4) + Mid(DataI, 3, 2) + Mid(DataI, 1, 2)
            wDataFN = Mid(DataF, 5, 4) + Mid(DataF, 3, 2) + Mid(DataF, 1, 2)
        Else
            wDataIN = DataI
            wDataFN = DataF
        End If

        AfastaAtivo = 0
        ' Reads history rows with first selector 6 and second selector 0. Only rows whose op2 is
        ' below 100 produce a line, so ELww can end lower than the row count.
        Call Leitura_TabREG(wRegistro, 6, 0, wDataIN, wDataFN, "0", "0", "0", "0", "0", "0", "", "data1i")
        Acesso_TabCAD = wRegistro
        ELww = 0
        If xTabREG.Rows.Count > 0 Then
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                If xRow_REG.Item("op2") < 100 Then
                    ELww += 1
                    wDataIN = xRow_REG.Item("data1i")
                    Call BarraData(wDataIN, "I")
                    wDataI = wd
                    ' An end date stored as "0" marks an open period. The end column is left as 10
                    ' blanks, AfastaAtivo is set to 1 and the day count shows "???".
                    If xRow_REG.Item("data1f") = "0" Then
                        wDataF = Space(10)
                        AfastaAtivo = 1
                        wDataIN = "???"
                    Else
                        wDataIN = xRow_REG.Item("data1f")
                        Call BarraData(wDataIN, "I")
                        wDataF = wd
                        ' Stored YYYYMMDD dates go to DateDiff as dates (whatever the culture). The count
                        ' is end minus start, so a leave from the 1st to the 8th gives 7, shown as
                        ' "007".
                        wDataIN = DateDiff("d", DateSerial(Mid(xRow_REG.Item("data1i"), 1, 4), Mid(xRow_REG.Item("data1i"), 5, 2), Mid(xRow_REG.Item("data1i"), 7, 2)),
                                                DateSerial(Mid(xRow_REG.Item("data1f"), 1, 4), Mid(xRow_REG.Item("data1f"), 5, 2), Mid(xRow_REG.Item("data1f"), 7, 2)))
                        ' Pads the day difference to three digits, e.g. 7 becomes "007".
                        Call ZeroAntes(Val(wDataIN), 3)
                        wDataIN = CampoZero
                    End If
                    mWW(ELww) = wDataI + " a " + wDataF + " = " + wDataIN + " - Motivo = " + xRow_REG.Item("comentario")
                    ' A "campotxt24" of at least 2 characters is placed from column 201, after
                    ' padding the text to 200 columns.
                    If Len(RTrim(xRow_REG.Item("campotxt24"))) >= 2 Then
                        mWW(ELww) = RTrim(mWW(ELww)) + Space(200 - Len(RTrim(mWW(ELww)))) + xRow_REG.Item("campotxt24")
                    End If

                    Acesso_TabREG = xRow_REG.Item("acesso")
                    ' Unlike the other history routines, this one sets wwsNew(6) itself from the
                    ' row's "os" (6 wide). This must come before the 8-wide key is formatted,
                    ' because both calls write to CampoZero.
                    Call ZeroAntes(xRow_REG.Item("os"), 6)
                    wwsNew(6) = CampoZero
                    Call ZeroAntes(Acesso_TabREG, 8)

                    If Len(mWW(ELww)) > 300 Then mWW(ELww) = Mid(mWW(ELww), 1, 300)
                    ' Final layout: text in columns 1-300, then the 8-character key, then the
                    ' 6-character "os".
                    mWW(ELww) = RTrim(mWW(ELww)) + Space(300 - Len(RTrim(mWW(ELww)))) + CampoZero + wwsNew(6)
                End If
            Next
        End If

        ELLocal -= 1
        ' Pops the trace stack, clamping at 0 as the other routines do.
        If ELLocal < 0 Then ELLocal = 0
    End Sub


End Module
