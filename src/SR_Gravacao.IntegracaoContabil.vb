' Exports one payroll period's accounting entries to a file whose layout depends on the client
' number. The client number picks the export layout and the file to open. Payroll movements,
' sorted by verba, are summed per verba and written once per mapped account each time the verba
' changes. Net pay per payroll kind, FGTS and INSS entries are written after that. Amounts and
' account codes reach the layout-specific writer routines through shared globals such as ww1,
' wwsNew, mWW, EL and the xRow_ rows. The run ends by checking that debits match credits, and it
' deletes the file if they differ or if any verba had no account.
Partial Module SR_Gravacao


    Public Sub Gravacao_Integracao_Contabil()

        ' Pushes this routine's name onto the LocalPro stack, with ELLocal as its depth. Each "No"
        ' answer below, and the normal exit, pops it again and clamps the depth at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao_Integracao_Contabil"

        Dim Empresa As String = ""

        Dim Contas_a_Cadastrar As Short
        Dim t As Integer
        Dim w As Short = 0
        Dim VR As Short
        Dim I1 As Short
        Dim teste As String = ""
        Dim t2 As String = ""
        Dim i As Integer
        Dim x1 As Integer = 0
        Dim x2 As Integer = 0
        Dim x5 As Integer = 0
        Dim x As Integer = 0
        Dim yProv As Integer = 0

        ' These three accumulators start at zero because the FGTS and INSS sections further down
        ' only add to them.
        Valor_Base_INSS_semLimite = 0      '1502-4
        Valor_FGTS = 0
        Valor_FGTS_Rescisao = 0

        ' The verba table matrix is filled only while ELselVerbas is still zero, so repeated runs
        ' reuse it.
        If ELselVerbas = 0 Then
            Call Preenche_Matriz_TabVERBA()
        End If

        ' ww1(99) counts the entries written, and ww1(101) is the running sum of the current
        ' verba. TotalDEB and TotalCRE must start at zero because the final balance check compares
        ' them.
        ww1(99) = 0                         '0700-0
        ww1(101) = 0                        '0702-0 Total de Lc. Folha
        ww1(102) = 0                        '0704-0 Total de Lc. Ferias
        TotalDEB = 0
        TotalCRE = 0
        ' ZeroAntes leaves the zero-padded value in CampoZero, which the INFORM file name uses
        ' unless a later ZeroAntes call replaces it first.
        Call ZeroAntes(F10CliN, 6)
        ' Takes the hour and minute from the text form of the current time. With a dd/MM/yyyy
        ' HH:mm:ss format, characters 12-13 and 15-16 give text such as 14h07.
        wwsNew(2) = RTrim(Mid(Date.Now, 12, 2) + "h" + Mid(Date.Now, 15, 2))

        ' The export folder comes from a form label and is created if missing, so the INFORM, VR
        ' and SIENGE file paths built from it can be opened.
        If Not System.IO.Directory.Exists(Frm400x.lbl405b.Text) Then
            System.IO.Directory.CreateDirectory(Frm400x.lbl405b.Text)
        End If

        ' INFORM is the default layout. Later tests override it, so their order matters: client
        ' 1535 with Empresa_Numero 2 becomes DOMINIO only because that test comes after the one
        ' that sets OG1.
        Empresa = "INFORM"
        If F10CliN = 369 Then
            Empresa = "MEGA"
        End If

        If F10CliN = 450 Then
            Empresa = "VR"
        End If

        If F10CliN = 689 Then
            Empresa = "SIENGE"
        End If

        If F10CliN = 690 Then
            Empresa = "ALTERDATA"
        End If

        If F10CliN = 698 Then
            Empresa = "SIENGE"
        End If

        If F10CliN = 1535 Then
            Empresa = "OG1"
        End If

        If F10CliN = 1535 And Empresa_Numero = 2 Then
            Empresa = "DOMINIO"
        End If

        If Empresa = "VR" And ELselVerbas = 0 Then
            Call Preenche_Matriz_TabVERBA()
        End If

        ' In branch mode, wwsNew(1) becomes a "_Filial=" suffix holding the six-digit padded
        ' branch, and it is used only in the INFORM file name.
        wwsNew(1) = ""
        If mPara1(1) = "S" Then
            Call ZeroAntes(Val(Mid(Frm400x.lbl432b.Text, 1, 6)), 6)
            wwsNew(1) = "_Filial=" + CampoZero
        End If

        ' FolhaUSU_DataF is read with characters 1-4 as the year and 5-6 as the month. Payroll
        ' kinds A and F replace the month with the 13A or 13F label.
        wwsNew(3) = " Mes " + Mid(FolhaUSU_DataF, 5, 2) + "-" + Mid(FolhaUSU_DataF, 1, 4)
        If FolhaUSU_Tipo = "A" Then
            wwsNew(3) = " Mes 13A - " + Mid(FolhaUSU_DataF, 1, 4)
        End If

        If FolhaUSU_Tipo = "F" Then
            wwsNew(3) = " Mes 13F - " + Mid(FolhaUSU_DataF, 1, 4)
        End If

        If Empresa = "INFORM" Then
            Arquivo = Frm400x.lbl405b.Text + Empresa + " Empresa " + CampoZero + wwsNew(1) + "_Data " + HOJE + "  " + wwsNew(2) + wwsNew(3) + ".TXT"
            ' File number 30 is closed before it is reopened, so a handle left from an earlier run
            ' does not block FileOpen.
            FileClose(30)
            ' INFORM writes fixed-length random-access records sized by ContabilGestor.
            FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(ContabilGestor))
        ElseIf Empresa = "VR" Or Empresa = "SIENGE" Then
            ' VR and SIENGE go to an .xls-named text file through a stream writer in fileTXT. The
            ' name carries the period, the first 20 characters of the company name and the hour
            ' and minute.
            Arquivo = Frm400x.lbl405b.Text + "Lannelor_" + Empresa + "_AnoMes_" + Mid(FolhaUSU_DataF, 1, 6) + "_" +
                        RTrim(Mid(xRow_EMP("razaosocial"), 1, 20)) + "_em_" + HOJE + "_as_" +
                        Mid(TimeOfDay, 1, 2) + "h" + Mid(TimeOfDay, 4, 2) + ".xls"
            fileTXT = My.Computer.FileSystem.OpenTextFileWriter(Arquivo, False)
        ElseIf Empresa = "ALTERDATA" Or Empresa = "OG1" Or Empresa = "DOMINIO" Then
            ' These layouts open their file only while Acesso_TabHORA is zero, and the flag is set
            ' to 1 just after. For client 690 the file is also opened only when the branch field
            ' starts with 0001; otherwise no file is opened here.
            If Acesso_TabHORA = 0 Then
                If F10CliN <> 690 Or Mid(Frm400x.lbl432b.Text, 1, 4) = "0001" Then
                    ' These layouts write into the fixed folder C:\001\ rather than the configured
                    ' export folder.
                    Arquivo = "C:\001\Lannelor_" + Empresa + "_AnoMes_" + Mid(FolhaUSU_DataF, 1, 6) + "_" +
                        RTrim(Mid(xRow_EMP("razaosocial"), 1, 20))
                    ' Blank branch and cost-center fields mark the file as covering every branch.
                    ' Otherwise the branch and cost center go into the name only for F10Cliente
                    ' 999690.
                    If Trim(Frm400x.lbl432b.Text) = "" And Trim(Frm400x.lbl433b.Text) = "" Then
                        Arquivo = Arquivo + " Filial-TODAS"
                    Else
                        If Trim(Frm400x.lbl432b.Text) <> "" Then
                            Call ZeroAntes(Trim(Frm400x.lbl432b.Text), 6)
                            If F10Cliente = 999690 Then
                                Arquivo = Arquivo + " Filial-" + CampoZero
                            End If
                        End If
                        If Trim(Frm400x.lbl433b.Text) <> "" Then
                            If F10Cliente = 999690 Then
                                Arquivo = Arquivo + " CC-" + mselCC(ww1(31))
                            End If
                        End If
                    End If
                    Arquivo = Arquivo + "_em_" + HOJE + "_as_" + Mid(TimeOfDay, 1, 2) + "h" +
                        Mid(TimeOfDay, 4, 2) + ".TXT"
                    FileClose(30)
                    ' Records here are sized by MemoTXTx instead of ContabilGestor.
                    FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(MemoTXTx))
                End If
            End If
        Else
            ' Any other layout value also writes MemoTXTx-sized records to C:\001\, named by
            ' layout, period and company name.
            Arquivo = "C:\001\" + Empresa + "_" + Mid(FolhaUSU_DataF, 1, 6) + "_" +
                      RTrim(Mid(xRow_EMP("razaosocial"), 1, 20)) + ".TXT"
            FileClose(30)
            FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(MemoTXTx))
        End If
        Acesso_TabHORA = 1

        ' wwsNew(1) is rebuilt in a different form, "Filial = " plus the padded branch, now that
        ' the file name has been fixed.
        wwsNew(1) = ""
        If mPara1(1) = "S" Then
            Call ZeroAntes(Val(Frm400x.lbl432b.Text), 6)
            wwsNew(1) = "Filial = " + CampoZero
        End If

        ' Movements are read ordered by verba and then by employee register. The grouping loop
        ' below relies on this order, because all rows of one verba must be contiguous for a verba
        ' change to close its sum.
        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "verba, registro")
        Call Leitura_TabTotal(0, FolhaUSU, 0, "", "registro")

        ' Every client except 690 maps verbas to accounts through TABTAB sheet 300, or sheet 301
        ' for client 689 with chk408 ticked. Client 690 instead looks up each verba in TabREG type
        ' 112 per branch.
        If F10CliN <> 690 Then
            Acesso_TABTAB = 0
            TabTab = 300
            If F10CliN = 689 Then
                If Frm400x.chk408.Checked = True Then
                    TabTab = 301
                End If
            End If
            Call Leitura_TABTAB("A", "codigo")
            ' An empty sheet is reported and flagged, so the file is deleted at the end, but the
            ' run still continues.
            If xTabTab.Rows.Count = 0 Then
                Call MSGBOX_ROTINA("0500", "Planilha de Integração Contábil")
                Contas_a_Cadastrar = 1
            End If
        End If

        ' The progress bar is sized to the number of movement rows.
        Pbar2_Prepara(xTabMOV.Rows.Count)
        yProv = 0

        For i = 0 To xTabMOV.Rows.Count - 1

            Pbar2_Rotina()
            xRow_MOV = xTabMOV.Rows(i)

            ' OK decides whether the row counts. Each filter below can clear it, and only the
            ' branch filter can set it back.
            OK = 1

            ' Client 698 never posts verba 161.
            If F10CliN = 698 And xRow_MOV("verba") = 161 Then
                OK = 0
            End If

            ' In branch mode a row counts only when its employee's filialw matches the first six
            ' characters of the branch field, or when that field is blank. With chk433 ticked, the
            ' cost center must match too. Leaving both fields blank lets every row through.
            If mPara1(1) = "S" Then
                OK = 0
                ' como no WL só grava valor da filial, caso haja filial, a verba lançada só com a mesma filial da tabMOV
                Call Leitura_TABCAD_1REG(xRow_MOV("registro"))
                If RTrim(Mid(Frm400x.lbl432b.Text, 1, 6)) <> "" Then
                    If Val(xRow_CAD("filialw")) = Mid(Frm400x.lbl432b.Text, 1, 6) Then
                        OK = 1
                    End If
                Else
                    OK = 1
                End If
                If OK = 1 And Frm400x.chk433.Checked = True Then
                    OK = 0
                    If Trim(xRow_CAD("centrocustow")) = Trim(Mid(Frm400x.lbl433b.Text, 1, 6)) Then
                        OK = 1
                    End If
                End If
                If Trim(Frm400x.lbl432b.Text) = "" And Trim(Frm400x.lbl433b.Text) = "" Then
                    OK = 1
                End If
            Else
                ' The employee record is read in both modes, because xRow_CAD("registro") is used
                ' when a verba is flushed.
                Call Leitura_TABCAD_1REG(xRow_MOV("registro"))
            End If

            ' Payroll kind filter: a run of kind N drops rows of kinds 1 and A, while runs of kind
            ' A or 1 keep only rows of that same kind.
            If FolhaUSU_Tipo = "N" And (xRow_MOV("folhatipo") = "1" Or xRow_MOV("folhatipo") = "A") Then
                OK = 0
            End If

            If FolhaUSU_Tipo = "A" And xRow_MOV("folhatipo") <> "A" Then
                OK = 0
            End If
            If FolhaUSU_Tipo = "1" And xRow_MOV("folhatipo") <> "1" Then
                OK = 0
            End If

            If OK = 1 Then


                ' For client 690, verba 4 values are summed into yProv. The net-pay section saves
                ' the sum in ww1(165), and the INSS credit subtracts it from the INSS base.
                If F10CliN = 690 Then
                    If xRow_MOV("verba") = 4 Then
                        yProv = yProv + xRow_MOV("valor")
                    End If
                End If

                ' w holds the previous row's verba. It starts at zero, so the first kept row never
                ' flushes. Once the verba changes, the new verba's accounts are checked first and
                ' the finished verba w is written after.
                If w > 0 And w <> xRow_MOV("verba") Then
                    If F10CliN <> 690 Then
                        EL = 0
                        ' TABTAB is read ordered by codigo, so the scan stops at the first code
                        ' above the verba. Every row with an equal code adds one account to mWW,
                        ' with the fifth character of codigo appended to the name.
                        For I1 = 0 To xTabTab.Rows.Count - 1
                            xRow_TABTAB = xTabTab.Rows(I1)
                            If Val(xRow_TABTAB("codigo")) > xRow_MOV("verba") Then Exit For
                            If Val(xRow_TABTAB("codigo")) = xRow_MOV("verba") Then
                                EL = EL + 1
                                mWW(EL) = RTrim(xRow_TABTAB("nome")) + Mid(xRow_TABTAB("codigo"), 5, 1)
                            End If
                        Next
                        ' F10Cliente 1535 with Empresa_Numero 1 keeps only the first matching
                        ' account.
                        If F10Cliente = 1535 And Empresa_Numero = 1 And EL > 1 Then
                            EL = 1
                        End If
                        ' EL of zero means the verba has no account. The user may go on checking,
                        ' or answer No, which pops the stack and calls Load_Frm200. Either answer
                        ' flags the run for deletion.
                        If EL = 0 Then
                            Resposta = MsgBox("Planilha Contábil - VERBA =" + Str(xRow_MOV("verba")) +
                                    "  Filial = " + Mid(Frm400x.lbl432b.Text, 1, 6) + "  NÃO ENCONTRADA",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 12775:  Continuar Verificando?")
                            If Resposta <> vbYes Then
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Call Load_Frm200()
                            End If
                            Contas_a_Cadastrar = 1
                        End If
                    Else
                        ' Client 690 reads TabREG type 112 for this verba and branch, and takes
                        ' the account from campotxt24 of the first row.
                        Call Leitura_TabREG("", "112", Str(xRow_MOV("verba")), "", "", "", "", "", "", "", "", Mid(Frm400x.lbl432b.Text, 1, 6), "")
                        If xTabREG.Rows.Count = 0 Then
                            Resposta = MsgBox("Planilha Contábil - VERBA =" + Str(xRow_MOV("verba")) +
                                "  Filial = " + Mid(Frm400x.lbl432b.Text, 1, 6) + "  NÃO ENCONTRADA",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 12778:  Continuar Verificando?")
                            Contas_a_Cadastrar = 1
                            If Resposta <> vbYes Then
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Call Load_Frm200()
                            End If
                        Else
                            xRow_REG = xTabREG.Rows(0)
                            EL = EL + 1
                            mWW(EL) = RTrim(xRow_REG("campotxt24"))
                        End If
                    End If

                    ' The account list is rebuilt for the finished verba w. This overwrites what
                    ' the check above put in mWW and EL, so the writes below use w's accounts.
                    If w <> xRow_MOV("verba") Then
                        If F10CliN <> 690 Then
                            EL = 0
                            ' Acesso_TabCAD remembers the current employee register, so the record
                            ' can be reloaded after the loop.
                            Acesso_TabCAD = xRow_CAD("registro")
                            For I1 = 0 To xTabTab.Rows.Count - 1
                                xRow_TABTAB = xTabTab.Rows(I1)
                                If Val(xRow_TABTAB("codigo")) > w Then Exit For
                                If Val(xRow_TABTAB("codigo")) = w Then
                                    EL = EL + 1
                                    mWW(EL) = xRow_TABTAB.Item("nome") + Mid(xRow_TABTAB.Item("codigo"), 5, 1)
                                End If
                            Next
                        Else
                            ' For client 690 a verba always yields exactly one account, in mWW(1).
                            EL = 1
                            Call Leitura_TabREG("", "112", Str(w), "", "", "", "", "", "", "", "", Mid(Frm400x.lbl432b.Text, 1, 6), "")
                            If xTabREG.Rows.Count = 0 Then
                                Resposta = MsgBox("Planilha Contábil - VERBA =" + Str(w) + "  Filial = " +
                                        Mid(Frm400x.lbl432b.Text, 1, 6) + "  NÃO ENCONTRADA",
                                        vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 12775:  Continuar Verificando?")
                                If Resposta <> vbYes Then
                                    ELLocal = ELLocal - 1
                                    If ELLocal < 0 Then ELLocal = 0
                                    Call Load_Frm200()
                                End If
                                Contas_a_Cadastrar = 1
                            Else
                                xRow_REG = xTabREG.Rows(0)
                                mWW(1) = RTrim(xRow_REG("campotxt24"))
                            End If
                        End If
                        If EL = 0 Then
                            Resposta = MsgBox("Planilha Contábil - VERBA =" + Str(w) + "  NÃO ENCONTRADA",
                                        vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 12773:  Continuar Verificando?")
                            If Resposta <> vbYes Then
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Call Load_Frm200()
                            End If
                            Contas_a_Cadastrar = 1
                        End If

                        ' Entries are written only when the verba's sum is positive. For example,
                        ' rows of 500 and -500 sum to zero and write nothing. Each account in mWW
                        ' gets one call to Gravacao_Integracao_Contabil_Prepara_Gravacao with the
                        ' verba w and the cost center in t2.
                        If ww1(101) > 0 Then
                            Acesso_TabCAD = xRow_CAD("registro")
                            For y = 1 To EL
                                ' Acesso_TabREG is taken from the first eight characters of the
                                ' account only while it is zero, so the first value set stays.
                                If Acesso_TabREG = 0 Then
                                    Acesso_TabREG = Val(Mid(mWW(y), 1, 8))
                                End If
                                Call Gravacao_Integracao_Contabil_Prepara_Gravacao(Empresa, w, t2)
                                If F10Cliente = 1535 Then
                                    EL = 0
                                End If
                                If F10Cliente = 821 Then
                                    EL = 0
                                End If
                            Next
                        End If

                        ' The sum restarts at zero, and the current row's value is then added as
                        ' the first amount of the new verba.
                        ww1(101) = 0
                    End If

                End If



                ' The value is added after any flush, so it always belongs to the verba now stored
                ' in w.
                ww1(101) = ww1(101) + xRow_MOV("valor")
                w = xRow_MOV("verba")

                ' The employee's total row for this folhaseq supplies the cost center. Because t2
                ' is updated after the flush, a verba is written with the cost center of its last
                ' kept row.
                Call Leitura_TabTotal(xRow_MOV("registro"), FolhaUSU, xRow_MOV("folhaseq"), "", "")
                If xTabTOTAL.Rows.Count > 0 Then
                    xRow_TOTAL = xTabTOTAL.Rows(0)
                    t2 = xRow_TOTAL("centrocusto")
                End If
            End If
        Next

        ' Reloads the last employee handled, so xRow_CAD matches the final flush.
        Call Leitura_TABCAD_1REG(Acesso_TabCAD)

        ' The last verba never meets a verba change inside the loop, so its sum is written here.
        If ww1(101) > 0 Then 'aqui é o ultimo após o for next 
            EL = 0
            If F10CliN <> 690 Then
                For I1 = 0 To xTabTab.Rows.Count - 1
                    xRow_TABTAB = xTabTab.Rows(I1)
                    If Val(xRow_TABTAB("codigo")) > w Then Exit For
                    If Val(xRow_TABTAB("codigo")) = w Then
                        EL = EL + 1
                        mWW(EL) = RTrim(xRow_TABTAB("nome")) + Mid(xRow_TABTAB("codigo"), 5, 1)
                    End If
                Next
            Else
                Call Leitura_TabREG("", "112", Str(w), "", "", "", "", "", "", "", "", Mid(Frm400x.lbl432b.Text, 1, 6), "")
                If xTabREG.Rows.Count = 0 Then
                    Resposta = MsgBox("Planilha Contábil - VERBA =" + Str(w) + "  Filial = " +
                        Mid(Frm400x.lbl432b.Text, 1, 6) + "  NÃO ENCONTRADA",
                        vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 12778:  Continuar Verificando?")
                    Contas_a_Cadastrar = 1
                    If Resposta <> vbYes Then
                        ELLocal = ELLocal - 1
                        If ELLocal < 0 Then ELLocal = 0
                        Call Load_Frm200()
                    End If
                Else
                    xRow_REG = xTabREG.Rows(0)
                    EL = EL + 1
                    mWW(EL) = RTrim(xRow_REG("campotxt24"))
                End If
            End If
            ' One entry for each account of the last verba, as at each break above.
            For y = 1 To EL
                ' Unlike the flushes inside the loop, the final one passes an empty cost center
                ' instead of t2.
                Call Gravacao_Integracao_Contabil_Prepara_Gravacao(Empresa, w, "")
            Next
        End If

        ww1(101) = 0


        ' The net-pay entries are written for every layout except INFORM and ALTERDATA, and always
        ' for client 690.
        If (Empresa <> "INFORM" And Empresa <> "ALTERDATA") Or F10CliN = 690 Then
            If Erro <> "E" Then

                'APOS VERBAS, carrega o líquido
                ww1(101) = 0
                ww1(102) = 0
                ww1(103) = 0
                ww1(104) = 0
                ' Totals are read for the folhaseq of the last movement row, which xRow_MOV still
                ' holds after the loop.
                Call Leitura_TabTotal(0, FolhaUSU, xRow_MOV.Item("folhaseq"), "", "")

                ' Net pay is split by payroll kind: F goes to ww1(102) (FÉRIAS), R to ww1(103)
                ' (RESCISÃO), and all other kinds to ww1(101) (FOLHA). The same kind filter as the
                ' movement loop applies.
                For i = 0 To xTabTOTAL.Rows.Count - 1
                    xRow_TOTAL = xTabTOTAL.Rows(i)

                    OK = 1

                    If FolhaUSU_Tipo = "N" And (xRow_TOTAL.Item("folhatipo") = "1" Or
                                    xRow_TOTAL.Item("folhatipo") = "A") Then
                        OK = 0
                    End If
                    If FolhaUSU_Tipo = "A" And xRow_TOTAL.Item("folhatipo") <> "A" Then
                        OK = 0
                    End If
                    If FolhaUSU_Tipo = "1" And xRow_TOTAL.Item("folhatipo") <> "1" Then
                        OK = 0
                    End If


                    If OK = 1 Then
                        ' In branch mode only totals of the selected branch count, and the cost
                        ' center must match when chk433 is ticked.
                        If mPara1(1) = "S" Then

                            Call Leitura_TABCAD_1REG(xRow_TOTAL("registro"))

                            If Val(xRow_TOTAL.Item("filial")) = Val(Mid(Frm400x.lbl432b.Text, 1, 6)) Then

                                t2 = xRow_TOTAL("centrocusto")

                                If Trim(xRow_CAD("centrocustow")) = Trim(Mid(Frm400x.lbl433b.Text, 1, 6)) Or Frm400x.chk433.Checked = False Then

                                    If xRow_TOTAL.Item("folhatipo") = "F" Then
                                        ww1(102) = ww1(102) + xRow_TOTAL.Item("valor_liquido")
                                    Else
                                        If xRow_TOTAL.Item("folhatipo") = "R" Then '1505
                                            ww1(103) = ww1(103) + xRow_TOTAL.Item("valor_liquido")
                                        Else
                                            ww1(101) = ww1(101) + xRow_TOTAL.Item("valor_liquido")
                                        End If
                                    End If

                                End If
                            End If
                        Else
                            If xRow_TOTAL.Item("folhatipo") = "F" Then '1503
                                ww1(102) = ww1(102) + xRow_TOTAL.Item("valor_liquido")
                            Else
                                If xRow_TOTAL.Item("folhatipo") = "R" Then '1505
                                    ww1(103) = ww1(103) + xRow_TOTAL.Item("valor_liquido")
                                Else
                                    ww1(101) = ww1(101) + xRow_TOTAL.Item("valor_liquido")
                                End If
                            End If

                            t2 = xRow_TOTAL("centrocusto")

                        End If

                    End If

                Next

                VR = 0
                ' F10Cliente 1535 writes no net-pay entries here.
                If F10Cliente = 1535 Then
                    'PROGRAMAÇÃO:  Provisão é Gravada Diferente
                Else
                    ' Each of the four buckets with a positive amount becomes one credit entry.
                    For VR = 101 To 104 Step 1
                        If ww1(VR) > 0 Then '1533

                            '---------- Inserindo Variaveis para Gravação DOM -----------

                            ww1(160) = x                ' guarda o conteudo antes de zerar
                            x = 0                       ' zera a var valor_provisao para fazer o novo calculo

                            ww1(161) = Valor_Base_INSS_semLimite  ' guarda o conteudo antes de zerar
                            Valor_Base_INSS_semLimite = 0         ' zera a var valor_base_inss_semLimite

                            ww1(162) = Valor_FGTS       ' guarda o conteudo antes de zerar
                            Valor_FGTS = 0              ' zera a var valor_fgts

                            ww1(164) = Valor_FGTS_Rescisao   ' guarda o conteudo antes de zerar
                            Valor_FGTS_Rescisao = 0          ' zera a var valor_fgts_rescisao

                            ww1(165) = yProv            ' guarda o conteudo antes de zerar
                            '--------------------------------------

                            TotalCRE = TotalCRE + ww1(VR)
                            ww1(99) = ww1(99) + 1
                            k = 104

                            Dim variavel As String = ""

                            ' variavel is the key for the bucket: 10 for FOLHA, 70 for FÉRIAS and
                            ' 80 for both rescission buckets. Only the VR layout and client 690's
                            ' ref1 match use it.
                            If VR = 101 Then
                                variavel = "10"
                                wwsNew(22) = "FOLHA"
                                wwsNew(2) = "1"
                            End If
                            If VR = 102 Then
                                variavel = "70"
                                wwsNew(22) = "FÉRIAS"
                                wwsNew(2) = "1"
                            End If
                            If VR = 103 Then
                                variavel = "80"
                                wwsNew(22) = "RESCISÃO"
                                wwsNew(2) = "1"
                            End If
                            If VR = 104 Then
                                variavel = "80"
                                wwsNew(22) = "RESCISÃO"
                                wwsNew(2) = "1"
                            End If

                            ' Both branches look up key 9999 in TabREG type 104, so only the VR
                            ' layout looks up a different key.
                            If F10CliN <> 690 Then
                                k = 104
                                wwsNew(2) = "9999"
                            Else
                                k = 104
                                wwsNew(2) = "9999"
                            End If
                            ' Criei esse bloco so para ficar de acordo com o VR.. original!!!!!
                            If Empresa = "VR" Then
                                wwsNew(2) = variavel
                            End If

                            ' The rows are ordered by acesso descending, so row 0 is the one with
                            ' the highest acesso.
                            Call Leitura_TabREG(0, Str(k), wwsNew(2), "", "", "", "", "", "", "", "", "", "acesso DESC")
                            If xTabREG.Rows.Count = 0 Then
                                Resposta = MsgBox("Planilha Contábil - VERBA = LIQUIDO " + wwsNew(22) + " NÃO ENCONTRADO" & vbCrLf & "Laço ZCont=" + Str(VR),
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14690:  Continuar Verificando?")
                                If Resposta <> vbYes Then
                                    ELLocal = ELLocal - 1
                                    If ELLocal < 0 Then ELLocal = 0
                                    Call Load_Frm200()
                                End If
                                Contas_a_Cadastrar = 1
                            Else
                                OK = 1
                                ' Client 690 needs a row whose ref1 equals variavel and whose ref2
                                ' equals the branch number. The first such row is used.
                                If F10CliN = 690 Then
                                    OK = 0
                                    For z2 = 0 To xTabREG.Rows.Count - 1
                                        xRow_REG = xTabREG.Rows(z2)
                                        If xRow_REG("ref1") = Val(variavel) And xRow_REG("ref2") = Val(Mid(Frm400x.lbl432b.Text, 1, 6)) Then
                                            OK = 1
                                            Exit For
                                        End If
                                    Next
                                Else
                                    xRow_REG = xTabREG.Rows(0)
                                End If
                                If OK = 0 Then
                                    Resposta = MsgBox("Planilha Contábil - LIQUIDO " + wwsNew(22) + " NÃO ENCONTRADO",
                                        vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14322:  Continuar Verificando?")
                                    If Resposta <> vbYes Then
                                        ELLocal = ELLocal - 1
                                        If ELLocal < 0 Then ELLocal = 0
                                        Call Load_Frm200()
                                    End If
                                    Contas_a_Cadastrar = 1
                                Else

                                    ' Each layout has its own writer. The argument 9999 is passed
                                    ' to all of them, and 8888 only to ALTERDATA client 690 for
                                    ' bucket 104.
                                    If Empresa = "INFORM" Then
                                        Call Gravacao_Integracao_Contabil_INFORM_GESTOR(9999)
                                    End If

                                    If Empresa = "VR" Then
                                        ' The VR writer reads the amount from ww1(101), so the
                                        ' current bucket is copied there first.
                                        ww1(101) = ww1(VR)
                                        Call Gravacao_Integracao_Contabil_VR_Excel(9999)
                                    End If

                                    If Empresa = "OG1" Or Empresa = "DOMINIO" Then
                                        ' The Dominio writer runs only for F10Cliente 1535 when
                                        ' Empresa_Atual starts with 2. All other OG1 and DOMINIO
                                        ' runs use the OG1 writer.
                                        If F10Cliente = 1535 And Val(Mid(Empresa_Atual, 1, 4)) = 2 Then
                                            Call Gravacao_Integracao_Contabil_Dominio(9999)
                                        Else
                                            Call Gravacao_Integracao_Contabil_OG1(9999)
                                        End If

                                    End If

                                    ' SIENGE passes through this block as well as its own writer
                                    ' below. Buckets 102 and 103 are copied into ww1(101), and
                                    ' bucket 103 also copies ww1(113) into ww1(111).
                                    If Empresa = "ALTERDATA" Or Empresa = "SIENGE" Then
                                        ww1(111) = 0
                                        If VR = 102 Then
                                            ww1(101) = ww1(102) 'o valor do LIQUIDO deve ser o mesmo TOTAL
                                        End If
                                        If VR = 103 Then
                                            ww1(101) = ww1(103) 'o valor do LIQUIDO deve ser o mesmo TOTAL
                                            ww1(111) = ww1(113)
                                        End If

                                        If F10CliN = 690 Then
                                            If VR <= 103 Then
                                                Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(9999, "")
                                            Else
                                                If VR = 104 Then
                                                    Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(8888, "")
                                                End If
                                            End If
                                        Else
                                            Call Gravacao_Integracao_Contabil_ALTERDATA(9999)
                                        End If

                                    End If

                                    If Empresa = "MEGA" Then
                                        Call Gravacao_Integracao_Contabil_MEGA(9999)
                                    End If

                                    If Empresa = "SIENGE" Then
                                        Call Gravacao_Integracao_Contabil_SIENGE(9999)
                                    End If

                                End If
                            End If
                            '---------- Retornando Variaveis para os Valores Originais -----------
                            x = ww1(160)                        ' volta conteudo de valor_provisao
                            Valor_Base_INSS_semLimite = ww1(161) ' volta conteudo de valor_base_inss_semLimite
                            Valor_FGTS = ww1(162)               ' volta conteudo de valor_fgts

                        End If
                    Next
                End If
            End If
        End If

        '--------------------- Prepara Gravacao DE FGTS OG1 --------------------------------
        If F10Cliente = 991535 Then
        Else

            '--------------------- Prepara Gravacao DE FGTS NÂO RESCISAO --------------------------------
            If Erro <> "E" Then
                ' The totals of every employee: INFORM and ALTERDATA skip the read of the net pay
                ' above, which leaves only the last employee's read by the verbas.
                If (Empresa = "INFORM" Or Empresa = "ALTERDATA") And F10CliN <> 690 Then Call Leitura_TabTotal(0, FolhaUSU, 0, "", "registro")
                ' One progress step is taken per total row while the FGTS and INSS bases are
                ' summed.
                SubRot.Pbar2_Prepara(xTabTOTAL.Rows.Count)
                For i = 0 To xTabTOTAL.Rows.Count - 1
                    SubRot.Pbar2_Rotina()
                    xRow_TOTAL = xTabTOTAL.Rows(i)
                    OK = 1
                    ' The same payroll kind, branch and cost-center filters as before decide which
                    ' totals count.
                    If FolhaUSU_Tipo = "N" And (xRow_TOTAL.Item("folhatipo") = "1" Or xRow_TOTAL.Item("folhatipo") = "A") Then '1503
                        OK = 0
                    End If
                    If FolhaUSU_Tipo = "A" And xRow_TOTAL.Item("folhatipo") <> "A" Then '1503
                        OK = 0
                    End If
                    If FolhaUSU_Tipo = "1" And xRow_TOTAL.Item("folhatipo") <> "1" Then '1503
                        OK = 0
                    End If

                    If OK = 1 Then
                        If mPara1(1) = "S" Then
                            OK = 0
                            If Val(xRow_TOTAL.Item("filial")) = Val(Mid(Frm400x.lbl432b.Text, 1, 6)) Then
                                OK = 1
                            End If
                        End If
                        If OK = 1 And Frm400x.chk433.Checked = True Then
                            OK = 0
                            Call Leitura_TABCAD_1REG(xRow_TOTAL("registro"))
                            If Trim(xRow_CAD("centrocustow")) = Trim(Mid(Frm400x.lbl433b.Text, 1, 6)) Then
                                OK = 1
                            End If
                        End If

                        If OK = 1 Then
                            ' Outside kind F, the INSS base and valor03 are summed for vinculos
                            ' other than 80 and 81. The bases of vinculos 80 and 81 go into x, but
                            ' only for clients 1535 and 690.
                            If xRow_TOTAL.Item("folhatipo") <> "F" Then
                                If xRow_TOTAL.Item("vinculo") <> 80 And xRow_TOTAL.Item("vinculo") <> 81 Then '1502-2
                                    Valor_Base_INSS_semLimite = Valor_Base_INSS_semLimite + xRow_TOTAL.Item("valor_base_inss2") + xRow_TOTAL.Item("valor03")  'soma o valor base inss antes razao: de pegar o total da inss do titulo do calculo
                                Else
                                    If F10Cliente = 1535 Then
                                        x = x + xRow_TOTAL.Item("valor_base_inss2") '1502-3
                                    Else
                                        If F10Cliente = 690 Then
                                            x = x + xRow_TOTAL.Item("valor_base_inss2") '1502-3
                                        End If
                                    End If
                                End If
                            End If

                            ' FGTS bases are split by kind: regular kinds go to Valor_FGTS, x1 and
                            ' x5, kind F to x2, and kind R to Valor_FGTS_Rescisao, except for
                            ' client 1535. Vinculos 12 and 13 count a quarter, so a base of 4000
                            ' adds 1000. x1, x2 and x5 are Integers, so fractional quarters are
                            ' rounded when stored.
                            If xRow_TOTAL.Item("folhatipo") <> "F" And xRow_TOTAL.Item("folhatipo") <> "R" Then
                                If xRow_TOTAL.Item("vinculo") = 12 Or xRow_TOTAL.Item("vinculo") = 13 Then '1503-1
                                    Valor_FGTS = Valor_FGTS + (xRow_TOTAL.Item("valor_base_fgts") / 4)
                                    x1 = x1 + (xRow_TOTAL.Item("valor05") / 4)
                                    x5 = x5 + (xRow_TOTAL.Item("valor09") / 4) + (xRow_TOTAL.Item("valor_base_fgts_acidente") / 4)
                                    ' aqui é o FGTS desdobrado tem que dividir o valor por 4
                                Else
                                    Valor_FGTS = Valor_FGTS + xRow_TOTAL.Item("valor_base_fgts")
                                    x1 = x1 + xRow_TOTAL.Item("valor05")
                                    x5 = x5 + xRow_TOTAL.Item("valor09") + xRow_TOTAL.Item("valor_base_fgts_acidente")
                                End If
                            Else
                                If xRow_TOTAL.Item("folhatipo") = "F" Then '1503
                                    If xRow_TOTAL.Item("vinculo") = 12 Or xRow_TOTAL.Item("vinculo") = 13 Then '1503-1
                                        x2 = x2 + (xRow_TOTAL.Item("valor_base_fgts") / 4)
                                    Else
                                        x2 = x2 + xRow_TOTAL.Item("valor_base_fgts")
                                    End If
                                Else
                                    If xRow_TOTAL.Item("folhatipo") = "R" And Not F10Cliente = 1535 Then '1503
                                        If xRow_TOTAL.Item("vinculo") = 12 Or xRow_TOTAL.Item("vinculo") = 13 Then '1503-1
                                            Valor_FGTS_Rescisao = Valor_FGTS_Rescisao + (xRow_TOTAL.Item("valor_base_fgts") / 4) + (xRow_TOTAL.Item("valor05") / 4)
                                        Else
                                            Valor_FGTS_Rescisao = Valor_FGTS_Rescisao + xRow_TOTAL.Item("valor_base_fgts") + xRow_TOTAL.Item("valor05")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                '-------------- Acumula Valores para Gravação DOM ---------------
                ww1(154) = x    ' Valor da Provisçao incluindo o FGTS Rescisao
                ' x and the INSS base are saved in ww1(154) and ww1(54) before being zeroed, and
                ' the INSS section reloads them from there.
                ww1(54) = Valor_Base_INSS_semLimite

                Valor_Liquido = 0
                Valor_Base_INSS_semLimite = 0

                x = 0   '---- zera o valor da provisão

                ' The FGTS credit uses TabREG type 104 key 21, or key 9999 for client 690 and for
                ' client 991535 with Empresa_Numero 2.
                If Valor_FGTS > 0 Or x2 Or Valor_FGTS_Rescisao > 0 Then
                    k = 104
                    z = 21 '1504-0 gps_fdebito
                    If F10CliN = 690 Or (F10CliN = 991535 And Empresa_Numero = 2) Then
                        k = 104
                        z = 9999
                    End If
                    Call Leitura_TabREG(0, Str(k), Str(z), "", "", "", "", "", "", "", "", "", "acesso DESC")
                    If xTabREG.Rows.Count = 0 Then
                        Resposta = MsgBox("Planilha Contábil - DÉBITO FGTS NÃO ENCONTRADO",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14567:  Continuar Verificando?")
                    Else
                        OK = 1
                        ' Client 690 needs the row whose ref1 is 22 and whose ref2, zero-padded to
                        ' six digits, equals the branch number.
                        If F10CliN = 690 Then
                            OK = 0
                            For z2 = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(z2)
                                Call ZeroAntes(xRow_REG("ref2"), 6)
                                If xRow_REG("reF1") = 22 And Val(RTrim(CampoZero)) = Val(Mid(Frm400x.lbl432b.Text, 1, 6)) Then
                                    OK = 1
                                    Exit For
                                End If
                            Next
                        Else
                            xRow_REG = xTabREG.Rows(0)
                        End If
                        If OK = 0 Then
                            Resposta = MsgBox("Planilha Contábil - CREDITO FGTS NÃO ENCONTRADO",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14568:  Continuar Verificando?")
                            If Resposta <> vbYes Then
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Call Load_Frm200()
                            End If
                            Contas_a_Cadastrar = 1
                        Else
                            ww1(99) = ww1(99) + 1
                            wwsNew(151) = xRow_REG("campotxt24")
                            wwsNew(155) = "C"
                            ' Each base is taken at 8% and truncated on its own before the parts
                            ' are added. For example, 100000 gives 8000 and 12345 gives Int(987.6)
                            ' = 987, so the entry is 8987. Debit and credit amounts are equal.
                            ww1(100) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08) 'valor que vai compor valor da debito
                            ww1(101) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08) 'valor que vai compor valor do credito
                            ' Rescission FGTS is kept apart in ww1(110) and ww1(111), except for
                            ' OG1 and DOMINIO, which fold it into the same amount.
                            ww1(110) = Int(Valor_FGTS_Rescisao * 0.08)  '(FGTS RECISAO) não está sendo somado no ww1(101) devido a lançamento desdobrado em outra Ccc
                            ww1(111) = Int(Valor_FGTS_Rescisao * 0.08)  'Este valor será gravado aparte, nas coligadas o banco terá que fazer o aporte

                            If Empresa = "OG1" Or Empresa = "DOMINIO" Then

                                ww1(100) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(Valor_FGTS_Rescisao * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08) 'valor que vai compor valor da debito
                                ww1(101) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(Valor_FGTS_Rescisao * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08) 'valor que vai compor valor do credito

                                ' For OG1 and DOMINIO the account goes into wwsNew(154) on this
                                ' side and wwsNew(144) is cleared. The opposite side swaps the
                                ' two.
                                wwsNew(144) = ""
                                wwsNew(154) = wwsNew(151)

                            End If

                            If Empresa = "INFORM" Then
                                Call Gravacao_Integracao_Contabil_INFORM_GESTOR(9999)
                            End If
                            If Empresa = "OG1" Or Empresa = "DOMINIO" Then
                                If F10Cliente = 1535 And Val(Mid(Empresa_Atual, 1, 4)) = 2 Then
                                    wwsNew(144) = "192"
                                    Call Gravacao_Integracao_Contabil_Dominio(9999)
                                Else
                                    Call Gravacao_Integracao_Contabil_OG1(9999)
                                End If
                            End If
                            If Empresa = "VR" Then
                                Call Gravacao_Integracao_Contabil_VR_Excel(9999)
                            End If
                            If Empresa = "ALTERDATA" Then

                                ' Client 690 writes rescission FGTS as a separate 8888 entry only
                                ' when it is positive.
                                If F10CliN = 690 Then
                                    Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(9999, "")
                                    If Valor_FGTS_Rescisao > 0 Then
                                        Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(8888, "")
                                    End If
                                Else
                                    Call Gravacao_Integracao_Contabil_ALTERDATA(9999)
                                End If

                            End If
                            If Empresa = "MEGA" Then
                                Call Gravacao_Integracao_Contabil_MEGA(9999)
                            End If
                            If Empresa = "SIENGE" Then
                                Call Gravacao_Integracao_Contabil_SIENGE(9999)
                            End If
                        End If
                    End If
                    '------------------------ CREDITOS --------------------------
                    k = 104
                    z = 22
                    If F10CliN = 690 Then
                        k = 104
                        z = 9999
                    End If
                    Call Leitura_TabREG(0, Str(k), Str(z), "", "", "", "", "", "", "", "", "", "acesso DESC")
                    If xTabREG.Rows.Count = 0 Then
                        Resposta = MsgBox("Planilha Contábil - CRÉDITO FGTS NÃO ENCONTRADO",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14121:  Continuar Verificando?")
                    Else
                        OK = 1
                        If F10CliN = 690 Then
                            OK = 0
                            For z2 = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(z2)
                                Call ZeroAntes(xRow_REG("ref2"), 6)
                                If xRow_REG("reF1") = 21 Then
                                    OK = 1
                                    Exit For
                                End If
                            Next
                        Else
                            xRow_REG = xTabREG.Rows(0)
                        End If
                        If OK = 0 Then
                            Resposta = MsgBox("Planilha Contábil - DEBITO FGTS NÃO ENCONTRADO",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14122:  Continuar Verificando?")
                            If Resposta <> vbYes Then
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Call Load_Frm200()
                            End If
                            Contas_a_Cadastrar = 1
                        Else
                            ww1(99) = ww1(99) + 1
                            wwsNew(151) = xRow_REG("campotxt24")
                            wwsNew(155) = "D"
                            ww1(100) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08)
                            ww1(101) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08)


                            If Empresa = "OG1" Or Empresa = "DOMINIO" Then

                                ww1(100) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(Valor_FGTS_Rescisao * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08) 'valor que vai compor valor da debito
                                ww1(101) = Int(Valor_FGTS * 0.08) + Int(x2 * 0.08) + Int(Valor_FGTS_Rescisao * 0.08) + Int(x1 * 0.08) + Int(x5 * 0.08) 'valor que vai compor valor do credito

                                wwsNew(144) = wwsNew(151)
                                wwsNew(154) = ""

                            End If

                            If Empresa = "INFORM" Then
                                Call Gravacao_Integracao_Contabil_INFORM_GESTOR(9999)
                            End If
                            If Empresa = "VR" Then
                                Call Gravacao_Integracao_Contabil_VR_Excel(9999)
                            End If
                            If Empresa = "OG1" Or Empresa = "xxDOMINIO" Then
                                If F10Cliente = 1535 And Val(Mid(Empresa_Atual, 1, 4)) = 2 Then
                                    Call Gravacao_Integracao_Contabil_Dominio(9999)
                                Else
                                    Call Gravacao_Integracao_Contabil_OG1(9999)
                                End If
                            End If
                            If Empresa = "ALTERDATA" Then
                                If F10CliN = 690 Then
                                    Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(9999, "")
                                    If Valor_FGTS_Rescisao > 0 Then
                                        ' ww1(0) is 8888 only while this rescission entry is
                                        ' written, and is reset to zero right after.
                                        ww1(0) = 8888
                                        Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(8888, "")
                                        ww1(0) = 0
                                    End If
                                Else
                                    Call Gravacao_Integracao_Contabil_ALTERDATA(9999)
                                    ' Outside client 690, the ALTERDATA layout writes both a 9999
                                    ' and an 8888 entry on this side.
                                    Call Gravacao_Integracao_Contabil_ALTERDATA(8888)
                                End If
                            End If
                            If Empresa = "MEGA" Then
                                Call Gravacao_Integracao_Contabil_MEGA(9999)
                            End If
                            If Empresa = "SIENGE" Then
                                Call Gravacao_Integracao_Contabil_SIENGE(9999)
                            End If
                        End If
                    End If
                End If
                ' Valor_FGTS is cleared so that no later step sees this run's FGTS base.
                Valor_FGTS = 0
            End If

        End If
        '------------------------  Prepara Gravacao INSS DO OG1 PARA TABELA NOVA --------------------------
        x = ww1(154)        '   8  Valor da Provisçao incluindo o FGTS Rescisao
        Valor_Base_INSS_semLimite = ww1(54)
        Valor_FGTS = 0

        ' Setting Erro here skips the INSS entries and the final balance message for client 1535
        ' with Empresa_Numero 2.
        If F10CliN = 1535 And Empresa_Numero = 2 Then
            Erro = "E"
        End If

        If Erro <> "E" Then
            ' The INSS credit uses TabREG type 104 key 12, or 9999 for client 690. In that case
            ' the row needs ref1 12 and the branch number in ref2.
            If Valor_Base_INSS_semLimite > 0 Or x > 0 Then

                k = 104
                z = 12 '1504-2  gps_cdebito
                If F10CliN = 690 Then
                    k = 104
                    z = 9999
                End If
                Call Leitura_TabREG(0, Str(k), Str(z), "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count = 0 Then
                    MsgBox("Planilha Contábil - DÉBITO INSS NÃO ENCONTRADO", vbInformation + vbOKOnly, "Mensagem 14277:  Vou Continuar Verificando?")
                Else
                    OK = 1
                    If F10CliN = 690 Then
                        OK = 0
                        For z2 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z2)
                            Call ZeroAntes(xRow_REG("ref2"), 6)
                            If xRow_REG("ref1") = 12 And Val(RTrim(CampoZero)) = Val(RTrim(Mid(Frm400x.lbl432b.Text, 1, 6))) Then
                                OK = 1
                                Exit For
                            End If
                        Next
                    Else
                        xRow_REG = xTabREG.Rows(0)
                    End If
                    If OK = 0 Then
                        Resposta = MsgBox("Planilha Contábil - CREDITO INSS NÃO ENCONTRADO",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14278:  Continuar Verificando?")
                        If Resposta <> vbYes Then
                            ELLocal = ELLocal - 1
                            If ELLocal < 0 Then ELLocal = 0
                            Call Load_Frm200()
                        End If
                        Contas_a_Cadastrar = 1
                    Else
                        ww1(99) = ww1(99) + 1
                        wwsNew(151) = xRow_REG("campotxt24")
                        wwsNew(155) = "C"

                        ' The yProv amount saved in ww1(165) is removed from the base before any
                        ' rate is applied.
                        Valor_Base_INSS_semLimite = Valor_Base_INSS_semLimite - ww1(165) 'retira o yProv 'e o ProLabore.

                        ww1(100) = Valor_Base_INSS_semLimite
                        ' The first part is the base times gps_fpasper over 10000. For example, a
                        ' base of 100000 with 2000 gives 20000.
                        ww1(101) = Int(Valor_Base_INSS_semLimite * xRow_EMP("gps_fpasper") / 10000)

                        '----------- calcula rat 2 que vale um, fap 1.93 -------
                        w2 = xRow_EMP("risco") / 100

                        ' A fap_codigo of 10000 is a factor of 1, so the adjustment is skipped.
                        ' For example, risco 200 with 19300 gives w2 = 3.86, and a base of 100000
                        ' then gives ww1(102) = 3860.
                        If xRow_EMP("fap_codigo") <> 10000 Then
                            If F10Cliente = 690 Then
                                ' k is borrowed to hold nTabREG while it is set to 6 so that the
                                ' read fills xTabREG6 with the branch's yearly FAP. It is restored
                                ' afterwards, and k is set again before the next lookup.
                                k = nTabREG
                                nTabREG = 6
                                Call Leitura_TabREG(0, "34", Mid(Frm400x.lbl432b.Text, 1, 6), "", "", "", "", "", "", "", "", Trim(Mid(FolhaUSU_DataF, 1, 4)), "")
                                If xTabREG6.Rows.Count > 0 Then
                                    xRow_REG6 = xTabREG6.Rows(0)
                                    w2 = w2 * Val(xRow_REG6("campotxt24")) / 10000
                                Else
                                    MsgBox("FAP da Filial " + Mid(Frm400x.lbl432b.Text, 1, 6) + " Ano " + Trim(Mid(FolhaUSU_DataF, 1, 4)) + " NÃO ENCONTRADO", MsgBoxStyle.Information, "Mensagem 13671:  Lannelor vai ser FECHADO")
                                End If
                                nTabREG = k
                            Else
                                w2 = w2 * xRow_EMP("fap_codigo") / 10000
                            End If
                        End If

                        ww1(102) = Int(Valor_Base_INSS_semLimite * w2 / 100)

                        ' Calculo_Total_Terceiros sets Total_Terceiros, and PONTUA formats it into
                        ' wwsNew(1), which is kept in wwsNew(13).
                        Call Calculo_Total_Terceiros()
                        Call PONTUA(Total_Terceiros, 2)
                        wwsNew(13) = wwsNew(1)

                        ' The third-party part uses the same base over 10000, and the credit
                        ' amount becomes the sum of the three parts.
                        ww1(103) = Int(Valor_Base_INSS_semLimite * Total_Terceiros / 10000)
                        ww1(101) = ww1(101) + ww1(102) + ww1(103)

                        ' Clients 1535 and 690 add 20% of x, so an x of 5000 adds 1000.
                        If F10Cliente = 1535 Or F10Cliente = 690 Then
                            ww1(101) = ww1(101) + Int(x * 0.2)
                        End If

                        ww1(101) = ww1(101)

                        If Empresa = "OG1" Or Empresa = "DOMINIO" Then
                            wwsNew(154) = ""                    '211214
                            wwsNew(144) = wwsNew(151)
                        End If
                        If Empresa = "INFORM" Then
                            Call Gravacao_Integracao_Contabil_INFORM_GESTOR(9999)
                        End If
                        If Empresa = "VR" Then
                            Call Gravacao_Integracao_Contabil_VR_Excel(9999)
                        End If
                        If Empresa = "OG1" Or Empresa = "DOMINIO" Then
                            If F10Cliente = 1535 And Val(Mid(Empresa_Atual, 1, 4)) = 2 Then
                                Call Gravacao_Integracao_Contabil_Dominio(9999)
                            Else
                                Call Gravacao_Integracao_Contabil_OG1(9999)
                            End If
                        End If
                        If Empresa = "ALTERDATA" Then

                            If F10CliN = 690 Then
                                ' ALTERDATA client 690 first writes the CI entries, then adds
                                ' Int(ww1(0) * 0.2 + 0.5), which rounds half up. For example, 1234
                                ' adds Int(247.3) = 247.
                                Call Gravacao_Integracao_Contabil_CI()
                                ww1(101) = ww1(101) + Int(ww1(0) * 0.2 + 0.5) 'calcula a PROV DO FGTS sobre INSS
                                Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(9999, "")
                            Else
                                Call Gravacao_Integracao_Contabil_ALTERDATA(9999)
                            End If

                        End If
                        If Empresa = "MEGA" Then
                            Call Gravacao_Integracao_Contabil_MEGA(9999)
                        End If
                        If Empresa = "SIENGE" Then
                            Call Gravacao_Integracao_Contabil_SIENGE(9999)
                        End If
                    End If
                End If

                ' The INSS debit uses key 11, or 9999 for client 690 with the first row whose ref1
                ' is 11. It reuses the credit amounts left in ww1.
                k = 104
                z = 11 '1504-2  gps_cdebito
                If F10CliN = 690 Then
                    k = 104
                    z = 9999
                End If
                Call Leitura_TabREG(0, Str(k), Str(z), "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count = 0 Then
                    Resposta = MsgBox("Planilha Contábil - DEBITO INSS NÃO ENCONTRADO",
                                vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14332:  Continuar Verificando?")
                Else
                    OK = 1
                    If F10CliN = 690 Then
                        OK = 0
                        For z2 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z2)
                            Call ZeroAntes(xRow_REG("ref2"), 6)
                            If xRow_REG("reF1") = 11 Then
                                OK = 1
                                Exit For
                            End If
                        Next
                    Else
                        xRow_REG = xTabREG.Rows(0)
                    End If
                    If OK = 0 Then
                        Resposta = MsgBox("Planilha Contábil - DEBITO INSS NÃO ENCONTRADO",
                                    vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14333:  Continuar Verificando?")
                        If Resposta <> vbYes Then
                            ELLocal = ELLocal - 1
                            If ELLocal < 0 Then ELLocal = 0
                            Call Load_Frm200()
                        End If
                        Contas_a_Cadastrar = 1
                    Else
                        ww1(99) = ww1(99) + 1
                        wwsNew(151) = xRow_REG("campotxt24")
                        wwsNew(155) = "D"

                        If Empresa = "OG1" Or Empresa = "DOMINIO" Then
                            wwsNew(154) = wwsNew(151)
                            wwsNew(144) = ""
                        End If

                        If Empresa = "INFORM" Then
                            Call Gravacao_Integracao_Contabil_INFORM_GESTOR(9999)
                        End If
                        If Empresa = "VR" Then
                            Call Gravacao_Integracao_Contabil_VR_Excel(9999)
                        End If
                        If Empresa = "OG1" Or Empresa = "DOMINIO" Then
                            If F10Cliente = 1535 And Val(Mid(Empresa_Atual, 1, 4)) = 2 Then
                                Call Gravacao_Integracao_Contabil_Dominio(9999)
                            Else
                                Call Gravacao_Integracao_Contabil_OG1(9999)
                            End If
                        End If
                        If Empresa = "ALTERDATA" Then
                            If F10CliN = 690 Then
                                Call Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(9999, "")
                            Else
                                Call Gravacao_Integracao_Contabil_ALTERDATA(9999)
                            End If
                        End If
                        If Empresa = "MEGA" Then
                            Call Gravacao_Integracao_Contabil_MEGA(9999)
                        End If
                        If Empresa = "SIENGE" Then
                            Call Gravacao_Integracao_Contabil_SIENGE(9999)
                        End If
                    End If
                End If
            End If
            ' The INSS base is cleared whether or not entries were written.
            Valor_Base_INSS_semLimite = 0
        End If

        ' Client 690 writes the CI entries once more at the end of the run.
        If F10Cliente = 690 Then
            Call Gravacao_Integracao_Contabil_CI()
        End If

        If Empresa = "VR" Then
            file.Close()
        End If

        If p1 <> 690 Then

            If Erro <> "E" Then

                ' PONTUA leaves its formatted text in wwsNew(1), which is copied to wwsNew(11) and
                ' wwsNew(12) before the next call overwrites it.
                Call PONTUA(TotalDEB, 2)
                wwsNew(11) = wwsNew(1)

                Call PONTUA(TotalCRE, 2)
                wwsNew(12) = wwsNew(1)
                ' Only the integer parts are compared, so totals of 1000.4 and 1000.9 count as
                ' balanced.
                If Int(TotalDEB) <> Int(TotalCRE) Then
                    Call PONTUA(TotalDEB - TotalCRE, 2)
                    wwsNew(13) = wwsNew(1)
                    MsgBox("ERRO:  Total de Débito DIFERENTE do Total do Crédito" & vbLf &
                           vbLf &
                           "Total do Débito  = " + wwsNew(11) + vbLf &
                           vbLf &
                           "Total do Crédito = " + wwsNew(12) + vbLf &
                           vbLf &
                           "Diferença =        " + wwsNew(13), vbInformation + vbOKOnly,
                           "Mensagem 10339:  ERRO - GRAVAÇÃO CANCELADA")
                    ' Zeroing this skips the missing-account deletion below, because the file is
                    ' closed and deleted right here.
                    Contas_a_Cadastrar = 0

                    FileClose(30)
                    If Empresa = "VR" Or Empresa = "SIENGE" Then
                        fileTXT.Close()
                    End If
                    ' On a mismatch the file is closed and deleted at once.
                    Kill(Arquivo)
                Else
                    wwsNew(1) = ""
                    If mPara1(1) = "S" And Trim(Frm400x.lbl432b.Text) <> "" Then
                        Call ZeroAntes(Mid(Frm400x.lbl432b.Text, 1, 6), 6)
                        ' The branch is shown as four digits, a hyphen and two digits. For
                        ' example, 000105 becomes 0001-05.
                        wwsNew(1) = " Filial = " + Mid(CampoZero, 1, 4) + "-" + Mid(CampoZero, 5, 2)
                    End If
                    If Int(TotalDEB) = Int(TotalCRE) Then
                        MsgBox("ARQUIVO CONTÁBIL:" + wwsNew(1) + Space(30) & vbLf &
                               vbLf &
                               "Total Débito =  " + wwsNew(11) & vbLf &
                               vbLf &
                               "Total Crédito = " + wwsNew(12),
                               vbInformation + vbOKOnly, "Mensagem 10338: Arquivo pronto para Importar")
                        Call MSGBOX_ROTINA("0091", RTrim(Frm400x.lbl405b.Text))
                    End If
                End If
            End If

            FileClose(30)
            If Empresa = "VR" Or Empresa = "SIENGE" Then
                fileTXT.Close()
            End If

            ' Any verba or entry without an account deletes the file. End then terminates the
            ' whole application without popping the LocalPro stack.
            If Contas_a_Cadastrar > 0 Then
                MsgBox("ERRO:  Encontramos Verbas sem Conta Cadastrada", vbInformation + vbOKOnly, "Mensagem 10388:  ERRO - GRAVAÇÃO CANCELADA")
                FileClose(30)
                Kill(Arquivo)
                End
            End If

            ' A normal finish pops this routine's name from the LocalPro stack, keeping the depth
            ' at zero or above.
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0

        End If

    End Sub

End Module
