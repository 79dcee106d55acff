' Helpers for the Frm400 eSocial screen: they show and set checkbox rows, turn the period label
' into two year-month-day strings, find the eSocial receipt for a holiday or leave remittance,
' fill table 60 from the work schedules, and warn before a manual remittance duplicates one
' already recorded. The routines share module state rather than return values. They read and write
' wwsNew, mWW with its counter EL, w1s and Resposta, and they read CampoZero and wd, which
' ZeroAntes and BarraData fill. ERRO is set to "E" when a routine refuses to go on or finds a
' conflict.
Partial Module SR_EvitaDUP

    ''' <summary>
    ''' A wCheck of 1 checks the box and any other value unchecks it; the box and both labels are
    ''' always shown and enabled first.
    ''' </summary>
    Sub EvitaDUP_Frm400_Linha11_Ativar(wCheck As Short)
        Frm400x.chk411.Enabled = True
        Frm400x.chk411.Visible = True
        Frm400x.lbl411a.Visible = True
        Frm400x.lbl411b.Visible = True

        If wCheck = 1 Then
            Frm400x.chk411.CheckState = CheckState.Checked
        Else
            Frm400x.chk411.CheckState = CheckState.Unchecked
        End If

    End Sub
    ''' <summary>
    ''' Works the same way as the row-11 routine, but on chk412 and its labels.
    ''' </summary>
    Sub EvitaDUP_Frm400_Linha12_Ativar(wCheck As Short)
        Frm400x.chk412.Enabled = True
        Frm400x.chk412.Visible = True
        Frm400x.lbl412a.Visible = True
        Frm400x.lbl412b.Visible = True

        If wCheck = 1 Then
            Frm400x.chk412.CheckState = CheckState.Checked
        Else
            Frm400x.chk412.CheckState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' The label holds two dates, at characters 1-10 and 14-23. Each CampoNumero is reordered as
    ''' characters 5-8, 3-4, then 1-2, so "15032023" becomes "20230315". A blank label clears both
    ''' results.
    ''' </summary>
    Sub EvitaDUP_Frm400_Linha30()

        If Trim(Frm400x.lbl430b.Text) <> "" Then
            Texto_NumeroTotal(Mid(Frm400x.lbl430b.Text, 1, 10))
            wwsNew(1) = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            Texto_NumeroTotal(Mid(Frm400x.lbl430b.Text, 14, 10))
            wwsNew(2) = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
        Else
            wwsNew(1) = ""
            wwsNew(2) = ""
        End If

    End Sub

    Sub EvitaDUP_Localiza_Recibo()

        ERRO = ""

        ' Exactly one selected employee is required, since only mselREG(1) is used in the lookup.
        If ELselREG <> 1 Then
            MSGBOX_ROTINA("2002", "Precisa Selecionar 1 Funcionário Antes")
            ERRO = "E"
        Else
            w1s = ""
            ' The kind code comes first from lbl408b ("F" for holidays) and otherwise from
            ' character 15 of lbl409b ("S" gives "1", "R" gives "2"). Any other text leaves w1s
            ' empty and stops with an error.
            If Mid(Frm400x.lbl408b.Text, 1, 1) = "F" Then
                w1s = "F"
                wwsNew(90) = "FÉRIAS"
            Else
                If Mid(Frm400x.lbl409b.Text, 15, 1) = "S" Then
                    w1s = "1"
                    wwsNew(90) = "AFASTA - SAIDA"
                End If
                If Mid(Frm400x.lbl409b.Text, 15, 1) = "R" Then
                    w1s = "2"
                    wwsNew(90) = "AFASTA - RETORNO"
                End If
            End If
            If w1s = "" Then
                ERRO = "E"
                MsgBox("Para ALTERAÇÃO precisamos primeiro Definir se é" + Chr(13) + Chr(10) + "Férias ou Afastamento (Saida/Retorno)", MsgBoxStyle.Information, "Mensagem 14362: Depois Clique na Linha K")
            Else

                Leitura_TabeSocial("", "2230", mselREG(1), "", w1s, FolhaUSU, "acesso")

                If xTabeSocial.Rows.Count = 0 Then
                    ERRO = "E"
                    MsgBox("Não encontramos essa Remessa na TabREG" + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "Entre em Contato com Nosso Suporte", MsgBoxStyle.Information, "Mensagem 14363: Avise ao nosso Suporte")
                Else

                    nTABeSocial = 0
                    EL = 0
                    For z1 = 0 To xTabeSocial.Rows.Count - 1
                        xRow_eSocial = xTabeSocial.Rows(z1)

                        ' Only results starting with "1.1." count as receipts; other rows are
                        ' skipped without a message.
                        If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then

                            BarraData(xRow_eSocial("datacad"), "I")

                            SQLTEXTO = "SELECT * FROM tabreg WHERE os = " + xRow_eSocial("codigo2")
                            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                            ' A missing tabreg row is reported but adds no entry, so EL can still
                            ' end at zero.
                            If xTabREG.Rows.Count = 0 Then
                                ZeroAntes(xRow_eSocial("acesso"), 8)
                                MsgBox("TabREG  NÃO  encontrado com a Chave do TabeSocial " + CampoZero, MsgBoxStyle.Information, "Mensagem 14364: Informe ao Nosso Suporte")
                            Else

                                For z2 = 0 To xTabREG.Rows.Count - 1
                                    xRow_REG = xTabREG.Rows(z2)

                                    ' Both parts are cleared for each row, so a zero data1f leaves
                                    ' no " até" part. When several tabreg rows match, only the
                                    ' last row's dates survive.
                                    wwsNew(11) = ""
                                    wwsNew(12) = ""
                                    BarraData(xRow_REG("data1i"), "I")
                                    wwsNew(11) = "de " + wd
                                    If Val(xRow_REG("data1f")) > 0 Then
                                        BarraData(xRow_REG("data1f"), "I")
                                        wwsNew(12) = " até " + wd
                                    End If

                                Next z2


                                EL = EL + 1
                                mWW(EL) = Trim(wwsNew(90)) + Space(18 - Len(Trim(wwsNew(90)))) + wwsNew(11) + wwsNew(12)
                                mWW(EL) = Trim(mWW(EL)) + Space(50 - Len(Trim(mWW(EL)))) + xRow_eSocial("resultado")


                            End If
                        End If
                    Next z1
                    If EL = 0 Then
                        MsgBox("Não encontramos nenhuma Remessa com Recibo para Alterar", MsgBoxStyle.Information, "Mensagem 14363: Avise ao nosso Suporte")
                    Else
                        ' A single receipt is written straight into lbl440b. With more than one,
                        ' RECIBO_ESOCIAL is pushed onto Opcao1 and the list form opens so the user
                        ' can choose.
                        If EL = 1 Then
                            Frm400x.lbl440b.Text = Trim(Mid(mWW(1), 51, 24))
                        Else
                            ELop = ELop + 1
                            Opcao1(ELop) = "RECIBO_ESOCIAL"
                            FrmListx.Visible = True
                            FrmListx.Activate()
                            LOAD_FrmLIST()
                            FrmListx.Focus()
                        End If
                    End If
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds table 60 from tabhorario after confirmation. All table-60 rows are deleted first,
    ''' then one row is inserted for each distinct daily time text and at most one "ESCALA" row.
    ''' </summary>
    Sub EvitaDUP_eSocial_Gera_Horario_DIA()
        Dim wFolga(999) As String
        Dim nFolga As Short
        Dim wEsc As Short

        nFolga = 0

        ' No is the default button, so pressing Enter cancels the rebuild.
        Resposta = MsgBox("ATENÇÃO: Esta Rotina só deve ser processada UMA VEZ para cada Cliente", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "ATENÇÃO - Confirme com Cuidado")

        If Resposta = vbYes Then
            w1s = "60"
            SQLTEXTO = "DELETE from tabtab where tabela = " + w1s
            Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhaFIX")

            SQLTEXTO = "SELECT * FROM tabhorario ORDER BY acesso"
            ACCESS_DATASET(SQLTEXTO, "tabhorario", "folhafix")

            wEsc = 0

            Dim wTabela As String
            wTabela = "60"
            SQLTEXTO = "SELECT * FROM tabtab WHERE tabela = " + wTabela + " AND codigo = '999999'"
            ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
            ' wEsc = 1 means a 999999 row already exists, so no second "ESCALA" row is inserted.
            If xTabTab.Rows.Count > 0 Then
                wEsc = 1
            End If

            Pbar1_Prepara(xTabHora.Rows.Count - 1)

            For z1 = 0 To xTabHora.Rows.Count - 1
                Pbar1_Rotina()

                xRow_Hora = xTabHora.Rows(z1)

                If xRow_Hora("situacao") <> "D" Then
                    ' The first six characters are right-trimmed, so "FOLGA" and "FOLGA X" match
                    ' but "FOLGAS" does not. Matching schedules add nothing.
                    If UCase(RTrim(Mid(xRow_Hora("nome"), 1, 6))) = "FOLGA" Then

                    ElseIf UCase(Mid(xRow_Hora("nome"), 1, 6)) <> "ESCALA" Then

                        ' Each horario holds seven 24-character day slices; day 3, for example, is
                        ' characters 49 to 72.
                        For z2 = 1 To 7

                            w2s = Mid(xRow_Hora("horario"), ((z2 - 1) * 24) + 1, 24)
                            w1s = w2s

                            OK = 1
                            ' wFolga collects the texts already inserted across all schedules, so
                            ' a text repeated on other days or in other schedules is inserted only
                            ' once. It has room for 999 entries.
                            For z3 = 1 To nFolga
                                If RTrim(w1s) = RTrim(wFolga(z3)) Then
                                    OK = 0
                                End If
                            Next z3

                            ' Blank and "0" slices are never inserted.
                            If RTrim(w1s) = "" Then OK = 0
                            If RTrim(w1s) = "0" Then OK = 0

                            If OK = 1 Then

                                nFolga = nFolga + 1
                                wFolga(nFolga) = w1s

                                ZeroAntes(xRow_Hora("acesso"), 6)
                                wwsNew(10) = CampoZero
                                ZeroAntes(z2, 1)
                                wwsNew(10) = wwsNew(10) + CampoZero

                                ' Doubling single quotes keeps the time text inside the SQL string
                                ' literal.
                                SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A','60','0000','" + Replace(w1s, "'", "''") + "','0')"
                                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")

                            End If

                        Next z2

                    Else

                        If wEsc = 0 Then

                            ZeroAntes(xRow_Hora("acesso"), 6)
                            wwsNew(10) = CampoZero
                            ZeroAntes(z2, 1)
                            wwsNew(10) = wwsNew(10) + CampoZero
                            w1s = "ESCALA"
                            SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A','60','999999','" + w1s + "','0')"
                            Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
                            wEsc = 1

                        End If

                    End If

                End If

            Next z1

        End If

    End Sub

    ''' <summary>
    ''' Pushes its name on LocalPro and pops it at the end. It checks tabeSocial for earlier
    ''' remittances of this layout and code before a new manual one is registered.
    ''' </summary>
    Sub EvitaDUP_eSocial_RemessaManual_VerificaAntes(wLayout As String, wCodigo1 As Integer, wCodigo2 As String, wFolha As Integer)
        Dim wProcessar As String
        Dim wOK1 As Short
        Dim wOK2 As Short
        Dim wOK3 As Short
        Dim wMsg As Short

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "EvitaDUP: EvitaDUP_eSocial_RemessaManual_VerificaAntes_1020"

        wOK1 = 0
        wOK2 = 0
        wOK3 = 0

        wProcessar = Mid(Frm400x.lbl407b.Text, 1, 1)

        Leitura_TabeSocial("", RTrim(wLayout), wCodigo1, wCodigo2, "", wFolha, "codigo1,acesso")

        ' 6 is the Yes answer. With no earlier records, or a layout without a message below,
        ' Resposta stays Yes and ERRO stays empty.
        Resposta = 6
        ERRO = ""

        If xTabeSocial.Rows.Count > 0 Then

            EL = 0
            w1s = Chr(10)

            For z3 = 0 To xTabeSocial.Rows.Count - 1
                xRow_eSocial = xTabeSocial.Rows(z3)

                BarraData(xRow_eSocial("datacad"), "I")

                ' The three prefixes exclude each other: "1.1." starts with a digit. So each row
                ' adds at most one line to mWW and to the w1s list.
                If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                    wOK1 = 1
                    EL = EL + 1
                    mWW(EL) = wd + " RECIBO:     " + xRow_eSocial("resultado")
                End If

                If Mid(xRow_eSocial("resultado"), 1, 1) = "I" Then
                    wOK2 = 1
                    EL = EL + 1
                    mWW(EL) = wd + " INCLUSÃO:   " + xRow_eSocial("resultado")
                End If

                If Mid(xRow_eSocial("resultado"), 1, 1) = "A" Then
                    wOK3 = 1
                    EL = EL + 1
                    mWW(EL) = wd + " ALTERAÇÃO:  " + xRow_eSocial("resultado")
                End If

                If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Or Mid(xRow_eSocial("resultado"), 1, 1) = "I" Or Mid(xRow_eSocial("resultado"), 1, 1) = "A" Then w1s = w1s + mWW(EL) + Chr(10)
            Next z3

            wwsNew(1) = ""
            wwsNew(2) = ""

            ' Inclusion and alteration records with no receipt is treated as a conflict.
            If wOK1 = 0 And wOK2 = 1 And wOK3 = 1 Then
                wwsNew(1) = Chr(10) + Chr(10) + "OBSERVE que JÁ EXISTE Recibo de Inclusão e outro de Alteração" + Chr(10)
                wwsNew(2) = Chr(10) + Chr(10) + "NÃO encontrei RECIBO.  Portanto deve ser apenas uma INCLUSÃO"

                ERRO = "E"

            Else

                ' A receipt alone only warns: ERRO stays empty, so the user can still answer Yes.
                If wOK1 = 1 Then
                    wwsNew(1) = Chr(10) + Chr(10) + "OBSERVE que JÁ EXISTE Recibo de Inclusão" + Chr(10)
                    wwsNew(2) = Chr(10) + Chr(10) + "Layout " + wLayout + ": Nova Inclusão implicará em Erro de Duplicação"
                    wwsNew(2) = wwsNew(2) + Chr(10) + "Layout " + wLayout + ": Seria mais indicado gerar uma ALTERAÇÃO"
                End If

                If wOK2 = 1 Then
                    ' wProcessar is the first character of lbl407b; an existing inclusion blocks
                    ' only when that character is "I".
                    If wProcessar = "I" Then
                        wwsNew(1) = Chr(10) + Chr(10) + "OBSERVE que JÁ EXISTE REGISTRO de INCLUSÃO" + Chr(10)
                        wwsNew(2) = Chr(10) + Chr(10) + "Você NÃO precisa Registrar outro, basta enviar o que já existe"
                        ERRO = "E"
                    End If
                End If

                ' This branch runs last, so an alteration record replaces any texts set above and
                ' always sets the error.
                If wOK3 = 1 Then
                    wwsNew(1) = Chr(10) + Chr(10) + "OBSERVE que JÁ EXISTE REGISTRO de ALTERAÇÃO" + Chr(10)
                    wwsNew(2) = Chr(10) + Chr(10) + "Você NÃO precisa Registrar outro, basta enviar o que já existe"
                    ERRO = "E"

                End If

            End If

            ' 292 is Yes/No with a question icon and No as the default. 64 is an information box
            ' with OK only, so on error Resposta can never be Yes.
            wMsg = 292

            If ERRO = "E" Then
                wMsg = 64
            End If

            If wLayout = "1005" Then
                Resposta = MsgBox("Localizamos Registros de Remessa para ESTABELECIMENTO = " + wCodigo2 + wwsNew(1) + Chr(10) + w1s + wwsNew(2), wMsg, "Mensagem 12332: ATENÇÃO - Confirma seu NOVO Registro?")
            End If

            If wLayout = "1010" Then
                Resposta = MsgBox("Localizamos Registros de Remessa para VERBA = " + wCodigo2 + wwsNew(1) + Chr(10) + w1s + wwsNew(2), wMsg, "Mensagem 12332: ATENÇÃO - Confirma seu NOVO Registro?")
            End If

            If wLayout = "1020" Then Resposta = MsgBox("Localizamos Registros de Remessa para CC = " + wCodigo2 + wwsNew(1) + Chr(10) + w1s + wwsNew(2), wMsg, "Mensagem 12332: ATENÇÃO - Confirma seu NOVO Registro?")

            ' Layouts 1030 and 1040 show the numeric wCodigo1; the others show wCodigo2.
            If wLayout = "1030" Then
                Resposta = MsgBox("Localizamos Registros de Remessa para FUNÇÃO = " + Str(wCodigo1) + wwsNew(1) + Chr(10) + w1s + wwsNew(2), wMsg, "Mensagem 12333: ATENÇÃO - Confirma seu NOVO Registro?")
            End If

            If wLayout = "1040" Then
                Resposta = MsgBox("Localizamos Registros de Remessa para CARGO = " + Str(wCodigo1) + wwsNew(1) + Chr(10) + w1s + wwsNew(2), wMsg, "Mensagem 12334: ATENÇÃO - Confirma seu NOVO Registro?")
            End If

        End If

        ' The pop never lets ELLocal go below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    ''' <summary>
    ''' Builds the registration-and-name text in wwsNew(1) and wLNome. Registration 123 with name
    ''' "ANA" and wSituacao "S" gives "000123 - - ANA" padded out. Names longer than 41 characters
    ''' after trimming make Space raise an error.
    ''' </summary>
    Sub EvitaDUP_Linha_Matricula_Situacao_Nome(wSituacao As String, Optional Preenche_Linha As String = "N")

        ZeroAntes(xRow_CAD("registro"), 6)

        If UCase(Mid(wSituacao, 1, 1)) = "S" Then
            w1s = " "
            ' The "D" mark needs both a dismissed status and a dismissal date before
            ' HojeInvertido; a dismissal dated today or later shows a blank.
            If xRow_CAD("situacao") = "D" Then
                If xRow_CAD("datademissao") < HojeInvertido Then w1s = "D"
            End If
            wwsNew(1) = CampoZero + " -" + w1s + "- " + Trim(xRow_CAD("nome")) + Space(41 - Len(Trim(xRow_CAD("nome"))))
        Else
            wwsNew(1) = CampoZero + "-" + Trim(xRow_CAD("nome")) + Space(41 - Len(Trim(xRow_CAD("nome"))))
        End If
        wLNome = wwsNew(1)

        ' Only "S" appends the text as a new report line, padded to 52 characters.
        If Preenche_Linha = "S" Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Trim(wwsNew(1)) + Space(52 - Len(Trim(wwsNew(1))))
        End If

    End Sub
    ''' <summary>
    ''' Only row 405 is handled; other row numbers do nothing. wVisivel is compared without regard
    ''' to case, and a value other than "N" or "S" changes nothing.
    ''' </summary>
    Sub EvitaDUP_Frm400_CHK(nLinha As Short, wVisivel As String, wCHKTexto As String, wLBLaTexto As String, wLBLbTexto As String, wChecked As String)
        If nLinha = 405 Then
            If UCase(wVisivel) = "N" Then
                Frm400x.chk405.Visible = False
                Frm400x.lbl405a.Visible = False
                Frm400x.lbl405b.Visible = False
            End If
            If UCase(wVisivel) = "S" Then
                Frm400x.chk405.Visible = True
                Frm400x.lbl405a.Visible = True
                Frm400x.lbl405b.Visible = True
                If UCase(wChecked) = "S" Then
                    Frm400x.chk405.Checked = True
                Else
                    Frm400x.chk405.Checked = False
                End If
                Frm400x.chk405.Text = wCHKTexto
                Frm400x.lbl405a.Text = wLBLaTexto
                Frm400x.lbl405b.Text = wLBLbTexto
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists at most the first five selected registrations, each padded to 8 digits and joined by "
    ''' - ". " e outros" is added when more than five are selected. With mselREG 15 and 7, the label
    ''' reads "00000015 - 00000007".
    ''' </summary>
    Sub EvitaDUP_Frm400_LBL403()
        Dim zELREG As Short
        Dim k As Short
        Dim wTexto As String = ""

        k = 0

        Frm400x.lbl403b.Text = ""

        If ELselREG < 5 Then k = ELselREG Else k = 5
        For zELREG = 1 To k
            ' Entries of zero or less are skipped.
            If mselREG(zELREG) > 0 Then
                ZeroAntes(mselREG(zELREG), 8)
                wTexto = wTexto + CampoZero
                If zELREG < k Then wTexto = wTexto + " - "
            End If
        Next zELREG
        If ELselREG > 5 Then wTexto = wTexto + " e outros"
        Frm400x.lbl403b.Text = wTexto
    End Sub

End Module
