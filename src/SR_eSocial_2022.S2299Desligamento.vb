' Builds one batch XML file of S-2299 termination events (evtDeslig), one event for each
' layout-2299 tabesocial row that is not skipped, passes Funcao_eSocial_Remessa_Liberada and, when
' registers were picked by hand, matches one of them. For each event, the employee's cadastro row
' (xRow_CAD) drives every block: ideEvento with the retification choice, the employer, ideVinculo,
' and infoDeslig. infoDeslig holds the notice, pension, intermittent, succession and verbasResc
' parts. State is shared through module-level rows, counters and CampoZero, which is read back as
' padded text after each ZeroAntes call. Any blocking problem is counted in contAPI, and at the
' end stops the program. Otherwise the file is deleted when no event was written, or stage 15 is
' counted.
Imports System
Imports System.Xml

Partial Module SR_eSocial_2022

    ''' <summary>
    ''' The routine runs only when no single layout is chosen (eSocial_Layout1 = 0) or layout 2299
    ''' is chosen.
    ''' </summary>
    Sub Gravacao_eSocial_2022_S2299_Desligamento()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2299 Then Exit Sub

        Dim zSel As Short = 0
        Dim XI As Integer = 0
        Dim ELCX As Integer = 0
        Dim contAPI As Short = 0
        Dim ELCT As Short = 0
        Dim matR(99) As Integer
        Dim contR As Short = 0

        ' Both counters restart for every file. Stage 15 is incremented at the end only if at
        ' least one event is written.
        Contador_2299 = 0
        Contador_9991 = 0
        Mat_eSocial_Etapas(15) = 0

        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2299 Then Exit Sub

        '  ***********************************************************
        ELLocal += 1
        ' Pushes a location label onto the LocalPro stack. The label is popped at the end of the
        ' routine, where ELLocal is kept from going below zero.
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S2299_Desligamento"
        Frm200x.lblAguarde.Refresh()
        Frm200_Mensagem1("Aguarde:  Montando os Arquivos XML de Remessa S2299 - Demissão")

        '  ***********************************************************
        ELCT = 0
        ' With exactly one hand-picked register, only its tabesocial rows are read, newest acesso
        ' first, and its cadastro row is loaded up front. Otherwise all pending rows are read in
        ' codigo1 order.
        If ELselREG = 1 Then
            Call Leitura_TabeSocial("0", "2299", mselREG(1), "0", "", FolhaUSU, "acesso DESC")
            Call Leitura_TABCAD_1REG(mselREG(1))
        Else
            Call Leitura_TabeSocial("0", "2299", 0, "0", "", FolhaUSU, "codigo1")
        End If

        Call Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2299", 1, "1")

        ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8 without an encoding
        ' declaration. The path in Arquivo is created or overwritten, so the naming call above
        ' must run first.
        Dim writer As New XmlTextWriter(Arquivo, Nothing)
        wwsNew(1) = "2299"
        eSocial_XML_Cabecalho_EnviarLoteEventos(writer, "2")

        If ELselREG > 0 Then
            contR = ELselREG
        Else
            contR = xTabeSocial.Rows.Count - 1
        End If

        For XI = 0 To xTabeSocial.Rows.Count - 1

            '    *******************************************************
            xRow_eSocial = xTabeSocial.Rows(XI)
            y = 0
            zSel = 1
            ' Rows whose resultado starts with "1.1." are skipped before any counter or release
            ' check.
            If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then zSel = 0 : Continue For
            nTABeSocial = 0
            zSel = 0

            '    *******************************************************
            zSel = Funcao_eSocial_Remessa_Liberada()
            ' The check runs before the counter is incremented for the current row. The 51st
            ' eligible row therefore stops the loop, so one file holds at most 50 events.
            If Contador_2299 = 50 Then
                Call MSGBOX_ROTINA("5000", "Layout 2299 - RESCISÃO")
                Call EvitaDUP_Aviso_em_Processamento(0, "")
                Frm200x.PBar1.Visible = False
                Frm200x.PBar2.Visible = False
                Exit For
            End If
            ' When registers were picked, a released row is kept only if its codigo1 is in
            ' mselREG(1..ELselREG). In every other case the row's cadastro is loaded, and zSel
            ' keeps the value returned by the release check.
            If zSel = 1 And ELselREG > 0 Then
                '      *******************************************************
                zSel = 0
                For ELCX = 1 To ELselREG
                    If mselREG(ELCX) = xRow_eSocial("codigo1") Then
                        zSel = 1
                        Call Leitura_TABCAD_1REG(mselREG(ELCX))
                        Exit For
                    End If
                Next
            Else
                Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
            End If
            '    *******************************************************
            If zSel = 1 Then
                ' For hand-picked registers whose termination month (the first six characters of
                ' datademissao) differs from FolhaUSU, the user must confirm. Answering No adds to
                ' contAPI, which blocks the whole file at the end.
                If ELselREG > 0 Then
                    ' MUDAN'A 17/01/2020
                    If Val(Mid(xRow_CAD("datademissao"), 1, 6)) <> FolhaUSU Then OK = 0 : Call ZeroAntes(xRow_CAD("registro"), 6) : Call BarraData(xRow_CAD("datademissao"), "I") : Resposta = MsgBox("Data da Demissão NÃO foi nesta Folha. CONFIRME COM CUIDADO" & vbLf & vbLf & "Anote: " & CampoZero & "-" & RTrim(xRow_CAD("nome")) & " em " & wd, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem 12222 - Atenção - Rescisão Complementar?") : If Resposta <> vbYes Then contAPI += 1 Else MsgBox("Se for Rescisão Complementar NÃO grave o RECIBO da outra Remessa", MsgBoxStyle.Information, "Mensagem 12730: Rescisão Complementar?")
                ElseIf ELselREG = 0 Then
                    If Val(Mid(xRow_CAD("datademissao"), 1, 6)) <> FolhaUSU Then OK = 0
                End If

            End If

            '  ***********************************************************
            If zSel = 1 Then
                '    *******************************************************
                If xRow_CAD("motivodemissao") <> 31 Then
                    ' The cadastro row is loaded again before reading register type "9". xRow_REG
                    ' is only set when such a row exists, so the later campotxt16 test checks the
                    ' row count first.
                    Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                    '    *******************************************************
                    nTabREG = 0
                    Call Leitura_TabREG(xRow_CAD("registro"), "9", "", "", "", "", "", "", "", "", "", "", "")
                    If xTabREG.Rows.Count = 0 Then
                        ' NÃO TEM TXT9 - AVISO PRÉVIO
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        ' The answer to this prompt is not read, so processing continues either
                        ' way.
                        MsgBox("Registro do Aviso Prévio NÃO Encontrado" + vbLf + vbLf + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Aviso 14321 - Lannelor - eSocial")
                    Else
                        xRow_REG = xTabREG.Rows(0)
                    End If
                End If

                '    *******************************************************
                writer.WriteStartElement("evento")
                Contador_9991 += 1
                Contador_2299 += 1
                ' One generated ID is used for both the evento and evtDeslig Id attributes, and is
                ' also stored in the mWW log line.
                Call eSocial_Gerador_ID(Contador_2299)

                writer.WriteAttributeString("Id", eSocial_ID)
                writer.WriteStartElement("eSocial")
                writer.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtDeslig/v_S_01_02_00")

                writer.WriteStartElement("evtDeslig")
                writer.WriteAttributeString("Id", eSocial_ID)

                writer.WriteStartElement("ideEvento")
                p1 = 0
                nTABeSocial = 2
                ww1s = "%." & eSocial_Ambiente & ".%"
                ' Looks for earlier 2299 results for this register in the current environment.
                ' With eSocial_Ambiente "1", the LIKE pattern is "%.1.%". The loop then requires
                ' characters 2 to 4 to be exactly ".1.". Sorting resultado descending makes the
                ' first match the highest one.
                SQLTEXTO = "SELECT * FROM tabesocial WHERE layout = '2299' and codigo1 = " & Str(xRow_CAD("registro")) & " and resultado LIKE '" & ww1s & "' order by resultado DESC"
                Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
                ' The query result is read back from xTabeSocial2 while nTABeSocial is 2. The flag
                ' is set back to 0 right after the search.
                If xTabeSocial2.Rows.Count > 0 Then
                    For z2 = 0 To xTabeSocial2.Rows.Count - 1
                        xRow_eSocial2 = xTabeSocial2.Rows(z2)
                        If Mid(xRow_eSocial2("resultado"), 2, 3) = "." & eSocial_Ambiente & "." Then
                            ' pergunte se quer fazer uma retificação?
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            Resposta = MsgBox("Encontramos Recibo do s2299 para este Funcionário" + vbLf + vbLf + "Você deseja enviar uma RETIFICAÇÃO do s2299?" + vbLf + vbLf + "Funcionário: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem 12911: Confirme com MUITO CUIDADO")
                            If Resposta = vbYes Then
                                ' p1 = 1 turns the event into a retification (indRetif 2).
                                ' nrRecibo is then taken from xRow_eSocial2, which still holds the
                                ' matched row because the loop exits on the first match.
                                p1 = 1
                            Else
                                p1 = 0
                            End If
                            Exit For
                        End If
                    Next
                End If

                nTABeSocial = 0
                ' *************************************************************
                If p1 = 0 Then
                    writer.WriteElementString("indRetif", "1")
                Else
                    writer.WriteElementString("indRetif", "2")
                    writer.WriteElementString("nrRecibo", xRow_eSocial2("resultado"))
                End If
                writer.WriteElementString("tpAmb", eSocial_Ambiente)
                writer.WriteElementString("procEmi", "1")
                writer.WriteElementString("verProc", Versao_Prog)
                writer.WriteEndElement()

                '    *******************************************************
                wwsNew(1) = "2299"
                ' *******************************************************
                ' (14/03/2023) começar SEMPRE na Matriz
                Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(writer)
                ' *******************************************************

                ' *******************************************************
                writer.WriteStartElement("ideVinculo")
                ' The matricula is whatever CampoZero holds after both calls below, starting from
                ' the register padded to six characters.
                writer.WriteElementString("cpfTrab", xRow_CAD("cpf"))
                Call ZeroAntes(xRow_CAD("registro"), 6)
                Call Cliente_999999_Codigo_Especial()

                writer.WriteElementString("matricula", CampoZero)
                writer.WriteEndElement()
                ' *******************************************************
                writer.WriteStartElement("infoDeslig")
                Call EvitaDUP_eSocial_Motivo_Desligamento()
                ' An error flag from the motive lookup blocks the file, but the event is still
                ' written with the code left in w1s.
                If ERRO = "E" Then contAPI += 1
                writer.WriteElementString("mtvDeslig", w1s)
                ' Reformats a yyyymmdd value to yyyy-mm-dd by slicing characters 1-4, 5-6 and 7-8.
                writer.WriteElementString("dtDeslig", Mid(xRow_CAD("datademissao"), 1, 4) + "-" + Mid(xRow_CAD("datademissao"), 5, 2) + "-" + Mid(xRow_CAD("datademissao"), 7, 2))
                contR = xRow_CAD("motivodemissao")
                ' indPagtoAPI is "N" for motive codes 21, 13, 14 or 75, for category 901, for
                ' motive 31, or when register 9's campotxt16 starts with "T". It is also "N" when
                ' datademissao sorts before dataavisoprevio. Only in the remaining case is it "S",
                ' and then dtProjFimAPI is added.
                If contR = 21 Or contR = 13 Or contR = 14 Or contR = 75 Then
                    writer.WriteElementString("indPagtoAPI", "N")
                Else
                    w1 = xRow_CAD("esocial_tab01_categoriaw")
                    If w1 = 901 Or xRow_CAD("motivodemissao") = 31 Then
                        writer.WriteElementString("indPagtoAPI", "N")
                    Else
                        If xTabREG.Rows.Count > 0 AndAlso Mid(xRow_REG("campotxt16"), 1, 1) = "T" Then
                            writer.WriteElementString("indPagtoAPI", "N")
                        Else
                            If xRow_CAD("datademissao") < xRow_CAD("dataavisoprevio") Then
                                writer.WriteElementString("indPagtoAPI", "N")
                            Else
                                writer.WriteElementString("indPagtoAPI", "S")
                                ' RescData is seeded with the termination date. The routine called
                                ' next is given the notice date, and whatever it leaves in
                                ' RescData is formatted as dtProjFimAPI.
                                RescData = xRow_CAD("datademissao")
                                Call Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio(xRow_CAD("dataavisoprevio"))
                                writer.WriteElementString("dtProjFimAPI", Mid(RescData, 1, 4) + "-" + Mid(RescData, 5, 2) + "-" + Mid(RescData, 7, 2))
                            End If
                        End If
                    End If
                End If

                ' After the pension table is loaded, ElselPENSAO is forced to 0 for periods before
                ' each phase's start and for one client and company pair. That zero makes the
                ' event report pensAlim 0.
                Call Preenche_Matriz_TabPensao(xRow_CAD("registro"))
                If eSocial_Fase = 1 And FolhaUSU < 201805 Then ElselPENSAO = 0
                If eSocial_Fase = 2 And FolhaUSU < 201901 Then ElselPENSAO = 0
                If eSocial_Fase = 3 And FolhaUSU < 202012 Then ElselPENSAO = 0
                If F10Cliente = 694 And Val(Empresa_Atual) = 2 Then ElselPENSAO = 0

                If ElselPENSAO = 0 Then
                    writer.WriteElementString("pensAlim", "0")
                Else
                    ' Only the first pension row for this register is used. A percentage takes
                    ' precedence over a fixed value, and a fixed value over a quantity of minimum
                    ' wages. If that row has all three at zero, no pensAlim element is written.
                    For z1 = 0 To xTabPensao.Rows.Count - 1
                        xRow_Pensao = xTabPensao.Rows(z1)
                        If xRow_Pensao("registro") = xRow_CAD("registro") Then

                            If xRow_Pensao("perdesconto") > 0 Then
                                writer.WriteElementString("pensAlim", "1")
                                Call ZeroAntes(xRow_Pensao("perdesconto"), 5)
                                ' A five-character CampoZero such as "03050" is split 3+2 into
                                ' "030.50".
                                writer.WriteElementString("percAliment", Mid(CampoZero, 1, 3) + "." + Mid(CampoZero, 4, 2))
                            ElseIf xRow_Pensao("valorfixo") > 0 Then
                                writer.WriteElementString("pensAlim", "2")
                                Call ZeroAntes(xRow_Pensao("valorfixo"), 8)
                                writer.WriteElementString("vrAlim", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))
                            ElseIf xRow_Pensao("qtdsm") > 0 Then
                                writer.WriteElementString("pensAlim", "2")
                                ' For example, Tabela_SM 1000 and qtdsm 150 give Int(1000*150/100)
                                ' = 1500. That value is padded to eight characters and split 6+2
                                ' like vrAlim above.
                                Call ZeroAntes(Int(Tabela_SM * xRow_Pensao("qtdsm") / 100), 8)
                                writer.WriteElementString("vrAlim", Mid(CampoZero, 1, 6) + "." + Mid(CampoZero, 7, 2))
                            End If
                            Exit For
                        End If
                    Next
                End If

                '      *******************************************************
                ' *********************************************
                ' *********************************************
                If xRow_CAD("esocial_tab01_categoriaw") = 111 Then
                    Call ZeroAntes(15, 2)
                    ' The dia value is characters 7-8 of datademissao, which replace whatever the
                    ' ZeroAntes call just put in CampoZero.
                    CampoZero = Mid(xRow_CAD("datademissao"), 7, 2)
                    writer.WriteStartElement("infoInterm")
                    writer.WriteElementString("dia", CampoZero)
                    writer.WriteEndElement()
                End If
                ' *******************************************************
                If xRow_CAD("motivodemissao") = 31 Then
                    writer.WriteStartElement("sucessaoVinc")

                    ' Motive 31 writes sucessaoVinc with the destination company's CNPJ. If that
                    ' company is missing, contAPI is incremented so the file will not be sent.
                    Call Leitura_TabEmpresas(xRow_CAD("empresatransf"), "")
                    If xTabEmpresas.Rows.Count = 0 Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Transferencia mas NÃO achei a Empresa Destino" + vbLf + vbLf + "Remessa eSocial S2299 vai ser CANCELADA" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12321 - Lannelor - eSocial")
                        contAPI += 1
                    Else
                        xRow_EMP = xTabEmpresas.Rows(0)
                        writer.WriteElementString("tpInsc", "1")
                        writer.WriteElementString("nrInsc", xRow_EMP("cnpj"))
                    End If

                    ' Reloads the current company (the first four characters of Empresa_Atual) so
                    ' that xRow_EMP again holds it for later ideEstabLot blocks. This line expects
                    ' that company to exist.
                    Call Leitura_TabEmpresas(Val(Mid(Empresa_Atual, 1, 4)), "")
                    xRow_EMP = xTabEmpresas.Rows(0)
                    writer.WriteEndElement()
                End If

                '  ***********************************************************
                OK = 1
                If eSocial_Fase = 1 And FolhaUSU < 201805 Then OK = 0
                If eSocial_Fase = 2 And FolhaUSU < 201901 Then OK = 0
                If eSocial_Fase = 3 And FolhaUSU < 202105 Then OK = 0
                If F10Cliente = 2515 And FolhaUSU < 202105 Then OK = 0
                ' / > 202105) vai enviar nos meses de TS
                ' / > 202110) vai enviar nos meses de TS (Empresa055)
                If F10Cliente = 2538 And Empresa_Numero = 22 And FolhaUSU < 202110 Then OK = 0
                If xRow_CAD("motivodemissao") = 31 Then OK = 0

                '  ***********************************************************
                If OK = 1 Then 'CONSIDERAR RECISÃO SOMENTE APÓS PERÍODO AUTORIZADO :)
                    writer.WriteStartElement("verbasResc")
                    writer.WriteStartElement("dmDev")
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    writer.WriteElementString("ideDmDev", CampoZero)

                    '      **************************************************
                    If Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                        writer.WriteStartElement("infoPerApur")
                        Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "R", "")
                        ' Without a calculated termination the verbas below report it.
                        If xTabTOTAL.Rows.Count > 0 Then xRow_TOTAL = xTabTOTAL.Rows(0)
                        Call Gravacao_eSocial_S1200_ideEstabLot(writer)

                        '      **************************************************
                        If Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                            Call Gravacao_eSocial_S2299_Verbas(writer)
                            ' A nonzero ww1(0) after the verbas routine blocks the file.
                            If ww1(0) > 0 Then contAPI += 1
                        End If

                        '    *****************************************************
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                    End If

                    '    *****************************************************
                    If Mid(xRow_CAD("datademissao"), 1, 6) <> FolhaUSU Then
                        writer.WriteStartElement("infoPerAnt")
                        writer.WriteStartElement("ideADC")
                        writer.WriteElementString("dtAcConv", Mid(xRow_CAD("datademissao"), 1, 4) + "-" + Mid(xRow_CAD("datademissao"), 5, 2) + "-01")
                        writer.WriteElementString("tpAcConv", "D")
                        writer.WriteElementString("compAcConv", Mid(xRow_CAD("datademissao"), 1, 4) + "-" + Mid(xRow_CAD("datademissao"), 5, 2))
                        writer.WriteElementString("dtEfAcConv", "2019-08-07")
                        writer.WriteElementString("dsc", "Dissidio Resolvido em Mes Posterior")

                        writer.WriteStartElement("idePeriodo")
                        writer.WriteElementString("perRef", Mid(xRow_CAD("datademissao"), 1, 4) + "-" + Mid(xRow_CAD("datademissao"), 5, 2))

                        '      *************************************************
                        writer.WriteStartElement("ideEstabLot")
                        wwsNew(11) = xRow_EMP("cnpj_tipo")
                        wwsNew(12) = xRow_EMP("cnpj")
                        ' With mPara1(1) = "S", nrInsc keeps the first eight characters of the
                        ' company CNPJ and appends the employee's filialw.
                        If mPara1(1) = "S" Then wwsNew(12) = Mid(wwsNew(12), 1, 8) + xRow_CAD("filialw")

                        writer.WriteElementString("tpInsc", wwsNew(11))
                        writer.WriteElementString("nrInsc", wwsNew(12))
                        writer.WriteElementString("codLotacao", RTrim(xRow_CAD("centrocustow")))

                        '      *************************************************
                        Call Gravacao_eSocial_S2299_Verbas(writer)
                        If ww1(0) > 0 Then contAPI += 1

                        ' Closes ideEstabLot, then idePeriodo, ideADC and infoPerAnt in that
                        ' order.
                        writer.WriteEndElement()

                        '      *************************************************
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                    End If

                    '    *****************************************************
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                End If '  ***********************************************************

                ' These four closes end infoDeslig, evtDeslig, eSocial and evento, in that order.
                writer.WriteEndElement() 'FIm Do Evento
                writer.WriteEndElement()
                writer.WriteEndElement()
                writer.WriteEndElement()

                ' ************************************************
                ELww += 1
                Call ZeroAntes(xRow_CAD("registro"), 6)
                ' Builds a fixed-column log line. "2299=" plus the six-character register (11
                ' characters) is padded to 50 so eSocial_ID starts at column 51. The line is then
                ' padded to 100, and the eight-character acesso starts at column 101.
                mWW(ELww) = "2299=" & CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) + Space(50 - Len(RTrim(mWW(ELww)))) + eSocial_ID
                Call ZeroAntes(xRow_eSocial("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) + Space(100 - Len(RTrim(mWW(ELww)))) + CampoZero

            End If
        Next

        '  *******************************************************
        writer.WriteEndElement() 'eSocial
        ' WriteEndDocument closes any elements still open from the header, and Close flushes the
        ' file.
        writer.WriteEndDocument()
        writer.Close()

        ' *******************************************************
        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False
        ' NÃO PODE DELETAR SE ESTIVER USANDO A TAB ARRESCISAO, MAS PODE APAGAR SE FOR ZERO
        If ELCT > 0 Then
            ' Deletes the tabesocial rows whose acesso values are stored in matR(1..ELCT).
            For z1 = 1 To ELCT
                SQLTEXTO = "DELETE FROM tabesocial WHERE acesso = " + Str(matR(z1))
                Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
            Next
        End If

        ' NÃO PODER GERAR S2299 PARA MES POSTERIOR PARA CALCULAR IRRF EXTRA
        If contAPI > 0 Then
            ' End stops the whole application immediately. A blocked file is therefore neither
            ' deleted nor counted, and nothing below runs in that case.
            MsgBox("XML S2299 - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial")
            End
            Contador_2299 = -1
        End If
        ' A file with no events is deleted. Otherwise stage 15 records that a 2299 file was
        ' produced.
        If Not Contador_2299 > 0 Then
            Kill(Arquivo)
        Else
            Mat_eSocial_Etapas(15) += 1
        End If

        ' ***********************************************************
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
