' Builds one eSocial batch XML file of S-1210 payment events, with one evtPgtos for each
' qualifying employee registration in the current payroll. It reads module-level tables through
' the Leitura_* helpers and writes straight to an XmlTextWriter. Each row of xTabeSocial passes a
' chain of gates that can clear wK. A surviving row gets ideEvento, ideBenef, the regular and
' 13th-salary infoPgto blocks, then an infoIRComplem with dependents, alimony deductions and
' health-plan amounts. A cap of 50 events per file and the eSocial_Etapas_1210 checkpoint let
' later calls with a higher wEtapa continue where the previous file stopped; a counted error ends
' the program after the file is closed, and a file with no events is deleted.
Imports System.Xml

Module SR_eSocial_2024

    ''' <summary>
    ''' wEtapa 1 starts a fresh run by zeroing the counters; later stages keep Contador_9992 and the
    ''' checkpoint, so stages are meant to be called in order. ELLocal and LocalPro act as a stack
    ''' of active procedure names: the push before the declarations is matched by a pop on each exit
    ''' path, at the early Exit Sub and at the end.
    ''' </summary>
    Public Sub Gravacao_eSocial_2024_S1210_Remuneracao_Trabalhador(ByVal wEtapa As Int16)

        'XMLs do Evento S-1210 - Pagamento de Rendimentos do Trabalho

        'Grava S1210
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S1210_Rendimentos_Trabalho"

        Dim kk As Int16 = 0
        Dim wK As Int16 = 0
        Dim II As Int16 = 0
        Dim TotLiq1 As Int32 = 0
        Dim wT2 As Int32 = 0
        Dim ToTLiq13 As Int32 = 0
        Dim ToTLiq2 As Int32 = 0
        Dim TotFgts As Int32 = 0
        Dim TotIrrf As Int32 = 0
        Dim TotPens As Int16 = 0
        Dim JJ As Int16 = 0
        Dim wSelec As Int16 = 0
        Dim KK1 As Int16 = 0
        Dim ZZ As Int16 = 0
        ' Holds the MsgBox answer 6 (Yes) once the user agrees to a rectification, so later
        ' employees in the same call are rectified without asking again.
        Dim w3000 As Int16 = 0
        ' Registration number of a second registration with the same CPF, whose totals are handed
        ' to the detPgto writers; it is reset for every row.
        Dim wRegGenerico As Int32 = 0
        Dim wRZY As String = ""
        Dim yy As Int16 = 0
        Dim III As Int16 = 0
        Dim iw As Int16 = 0
        ' Becomes 1 when infoIRComplem has been opened for the current event; every section that
        ' can add content checks it first, and the element is closed at the end only if it was
        ' opened.
        Dim wPrimeiro As Int16 = 0
        ' Slots 1 to 9 keep CPFs already written as infoDep in the pension-code pass, so the
        ' dependent pass does not write them twice.
        Dim wDep(9) As String
        Dim wZW As Int16 = 0

        ' Only layout 0 or 1210 runs this writer; the early exit pops ELLocal to keep the
        ' procedure stack balanced.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1210 Then ELLocal = ELLocal - 1 : Exit Sub

        ' Counters and the stage tally are reset only on the first stage; later stages keep
        ' numbering IDs from where the previous file ended.
        If wEtapa = 1 Then
            Contador_1210 = 0
            Contador_9992 = 0
            Mat_eSocial_Etapas(52) = 0
        End If

        ' Counts problems found while writing; any nonzero count at the end stops the whole
        ' program after the file is closed.
        Erro_s1210 = 0

        Dim wxTab As Int16 = 0
        ' TabTab = 22 selects the table that the planSaude section reads again; wxTab records
        ' whether it has any rows, so that section is skipped when it is empty.
        Acesso_TABTAB = 0 : TabTab = 22
        Call Leitura_TABTAB("", "")
        If xTabTab.Rows.Count > 0 Then wxTab = 1

        'Inicio do Preenchimento do Arquivo
        Dim wAux As Int16 = 0

        nTABeSocial = 0 : wwsNew(100) = ""

        'Pegando cheio a Tabela TABeSocial
        If ELselREG = 1 Then
            ' With exactly one selected registration, only its row is loaded and an empty result
            ' is reported by registration number. With none or several, every S-1210 row is loaded
            ' and filtered against mselREG in the main loop.
            Call Leitura_TabeSocial("0", "1210", mselREG(1), "0", "", FolhaUSU, "codigo1")
            If xTabeSocial.Rows.Count = 0 Then
                Call ZeroAntes(xRow_CAD("registro"), 6)
                MsgBox("Nenhum Registro de Remessa s1210 Encontrado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12488 - Lannelor - eSocial")
            End If
        Else
            Call Leitura_TabeSocial("0", "1210", 0, "0", "", FolhaUSU, "codigo1")
        End If

        'Ajusta array
        wwsNew(1) = ""
        ' Fills the verba array only when nothing has been loaded yet (ELselVerbas = 0); the same
        ' test is repeated for each event.
        If ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()

        'Verifica se já não foi gravado, faltando apenas o XML - 29/07/2021
        Call Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "1210", wEtapa, "1")

        ' The writer is created before the Try so that Finally can close it; the file has to be
        ' closed before Kill can delete an empty output below.
        Dim xmlEsocial1 As New XmlTextWriter(Arquivo, Nothing)
        Try

        ' Writes the batch envelope; its closing tags come from WriteEndDocument after the loop.
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(xmlEsocial1, "3")

        'Loop principal
        '<==========================================================================>
        For II = 0 To xTabeSocial.Rows.Count - 1
            xRow_eSocial = xTabeSocial.Rows(II)
            ' Rows of another payroll or another payroll type stay unsent.
            If xRow_eSocial("folha") <> FolhaUSU Or xRow_eSocial("folhatipo") <> FolhaUSU_Tipo Then
                wK = 0
            Else

                'analise para evitar o envio de duas competencias
                y = 0
                ' The remittance check supplies the starting value of wK; any result other than 1
                ' leaves the row unsent.
                wK = Funcao_eSocial_Remessa_Liberada()

                'botao processar seleciona
                If ELselREG > 0 Then
                    If wSelec = ELselREG Then Exit For
                End If

                'Analise Inicial
                If xRow_eSocial("codigo1") <= eSocial_Etapas_1210 Then wK = 0

                'analise de selecao
                If wK = 1 Then
                    ' With a selection, a row passes only if its code is one of mselREG(1) to
                    ' mselREG(ELselREG); the search stops at the first match.
                    If ELselREG > 0 Then
                        wK = 0
                        For ZZ = 1 To ELselREG
                            If mselREG(ZZ) = xRow_eSocial("codigo1") Then
                                wK = 1
                                Exit For
                            End If
                        Next
                    End If
                End If

            End If

            'limite do arquivo atingido
            '<=========================================================================================>
            If Contador_1210 = 50 Then
                ' Each file holds at most 50 events; reaching the cap ends the loop, and the next
                ' stage resumes after eSocial_Etapas_1210.
                wK = 0
                Exit For
            End If
            '<=========================================================================================>


            'Tabela do CAD
            '<===================================================================================================================>
            If wK = 1 Then
                nTabCAD = 0
                ' Loads the employee row into xRow_CAD; the padded registration is kept in
                ' Acesso_TabCADs and shown in the in-progress notice.
                Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                Call ZeroAntes(Acesso_TabCAD, 6)
                Acesso_TabCADs = CampoZero
                Call EvitaDUP_Aviso_em_Processamento(1, "eSocial - Remessa s1210 - Registro: " & CampoZero)
                ' Without a dismissal date, the dismissal cutoff test is skipped.
                If xRow_CAD.IsNull("datademissao") = True Then
                Else

                    'Evitar demitido antes de 05/2018
                    If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") < "20180501" Then
                        ' Dates are stored as yyyymmdd text (dtPgto below cuts year, month and day
                        ' from positions 1, 5 and 7), so comparing them as strings against the
                        ' cutoff literal orders them correctly. An employee dismissed before the
                        ' cutoff is dropped, with a message only when a selection is being sent.
                        wK = 0
                        If ELselREG > 0 Then
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            Call BarraData(xRow_CAD("datademissao"), "I")
                            MsgBox("Funcionário " & CampoZero & "-" & Trim(xRow_CAD("nome")) & " demitido em " & wd, vbInformation, "Mensagem 12387: eSocial s1210 NÃO SERÁ ENVIADO")
                        End If
                    End If


                End If

                ' An employee admitted after the payroll period end is dropped for this period.
                If xRow_CAD("dataadmissao") > FolhaUSU_DataF Then
                    wK = 0
                    If ELselREG > 0 Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Call BarraData(xRow_CAD("dataadmissao"), "I")
                        MsgBox("Funcionário " & CampoZero & "-" & Trim(xRow_CAD("nome")) & " admissão em " & wd, vbInformation, "Mensagem 12388: eSocial s1210 NÃO SERÁ ENVIADO")
                    End If
                End If
            End If
            '<===================================================================================================================>


            'Tabela do Total
            '<==========================================================================>
            TotIrrf = 0 : wRegGenerico = 0
            If wK = 1 Then
                ' Reads the totals for this registration and payroll; no rows means no movement,
                ' and the employee is dropped.
                nTabTOTAL = 0
                Call Leitura_TabTotal(xRow_eSocial("codigo1"), FolhaUSU, 0, "", "")
                If xTabTOTAL.Rows.Count = 0 Then
                    wK = 0
                    If ELselREG > 0 Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Funcionário Selecionado mas NÃO tem movimento. NÃO será Enviado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), vbInformation, "Mensagem 13410 - Lannelor - eSocial")
                    End If
                Else
                    TotLiq1 = 0
                    wT2 = 0
                    ToTLiq2 = 0
                    TotFgts = 0
                    TotPens = 0
                    If xTabTOTAL.Rows.Count > 0 Then
                        For z2 = 0 To xTabTOTAL.Rows.Count - 1
                            xRow_TOTAL = xTabTOTAL.Rows(z2)

                            ' TotFgts keeps only the last row's base, while TotIrrf sums IRRF over
                            ' all rows.
                            TotFgts = xRow_TOTAL("valor_base_fgts_acidente")

                            'Soma IRRF
                            TotIrrf = TotIrrf + xRow_TOTAL("valor_irrf")

                            'Abono - Folha 12
                            If xRow_TOTAL("folhatipo") = "F" Then
                                ' A folhatipo "F" row sets ToTLiq2 (the last such row wins)
                                ' instead of adding to TotLiq1; "A" rows are ignored entirely.
                                ToTLiq2 = xRow_TOTAL("valor_liquido")
                            Else
                                If xRow_TOTAL("folhatipo") <> "A" Then 'Desprezando "A" para evitar nao envio 13/08/2021

                                    ' For payroll type "1", only rows of type "1" count; for any
                                    ' other payroll type, rows of type "1" are excluded. Example:
                                    ' payroll "N" with rows N=50000 and 1=20000 gives TotLiq1 =
                                    ' 50000.
                                    OK = 1
                                    'Processar Mensal e IR - 08/07/2021
                                    If FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") <> "1" Then OK = 0
                                    If FolhaUSU_Tipo <> "1" And xRow_TOTAL("folhatipo") = "1" Then OK = 0
                                    If OK = 1 Then TotLiq1 = TotLiq1 + xRow_TOTAL("valor_liquido")

                                End If
                            End If

                        Next
                    End If

                    'Tem Generico?
                    If wRegGenerico > 0 Then
                        nTabTOTAL = 2
                        Call Leitura_TabTotal(wRegGenerico, FolhaUSU, 0, "", "")
                        If xTabTOTAL.Rows.Count = 0 Then
                            wK = 0
                            If ELselREG > 0 Then
                                Call ZeroAntes(wRegGenerico, 6)
                                MsgBox("Funcionário Selecionado mas NÃO tem movimento. NÃO será Enviado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), vbInformation, "Mensagem 13416 - Lannelor - eSocial")
                            End If
                        Else

                            wT2 = 0
                            TotPens = 0
                            If xTabTOTAL2.Rows.Count > 0 Then
                                For z2 = 0 To xTabTOTAL2.Rows.Count - 1

                                    'Pega os dados na TABTOTAL só pode pegar uma vz
                                    xRow_TOTAL2 = xTabTOTAL2.Rows(z2)
                                    TotFgts = xRow_TOTAL2("valor_base_fgts_acidente")
                                    If xRow_TOTAL2("folhatipo") = "F" Then
                                        ToTLiq2 = xRow_TOTAL2("valor_liquido")
                                    Else
                                        If xRow_TOTAL2("folhatipo") <> "A" Then 'Desprezando "A" para evitar nao envio 13/08/2021

                                            OK = 1
                                            'Processar Mensal e IR - 08/07/2021
                                            If FolhaUSU_Tipo = "1" And xRow_TOTAL2("folhatipo") <> "1" Then OK = 0
                                            If FolhaUSU_Tipo <> "1" And xRow_TOTAL2("folhatipo") = "1" Then OK = 0
                                            If OK = 1 Then wT2 = wT2 + xRow_TOTAL2("valor_liquido")

                                        End If
                                    End If

                                Next
                            End If

                        End If

                    End If

                    'Restabelece
                    nTabTOTAL = 0 : If TotIrrf > 0 And TotLiq1 = 0 Then TotLiq1 = 1 'Verifica IRRF - 26/07/2021
                End If

            End If
            '<==========================================================================================>


            'Tabela do CAD
            '<============================================================>
            If wK = 1 Then

                ' Looks for another registration with the same CPF; order by registro puts the
                ' lowest other registration first. nTabCAD = 2 sends the read to xTabCAD2 and
                ' leaves xRow_CAD untouched.
                wRegGenerico = 0
                nTabCAD = 2
                ' Single quotes in the CPF are doubled so the SQL text literal stays intact.
                SQLTEXTO = "SELECT * FROM tabcad WHERE cpf = '" & Replace(Convert.ToString(xRow_CAD("cpf")), "'", "''") & "' AND registro <> " & Str(xRow_CAD("registro")) & " order by registro"
                Call Leitura_TABCAD()
                If xTabCAD2.Rows.Count > 0 Then
                    xRow_CAD2 = xTabCAD2.Rows(0)

                    'Regra principal
                    If (xRow_CAD2("situacao") <> "D" And xRow_CAD2("dataadmissao") <= FolhaUSU_DataF) Or (xRow_CAD2("situacao") = "D" And Val(Mid(xRow_CAD2("datademissao"), 1, 6)) = FolhaUSU) Then
                        ' When the other registration is active and admitted by period end, or was
                        ' dismissed in this payroll month, only the higher-numbered registration
                        ' sends. Example: for registrations 100 and 200, processing 100 finds 200,
                        ' 100 > 200 fails, and 100 is dropped. Processing 200 finds 100 and, if
                        ' 100 has totals, sets wRegGenerico = 100.
                        If xRow_CAD("registro") > xRow_CAD2("registro") Then

                            'Pegando o "registro da pensao"
                            nTabTOTAL = 2
                            Call Leitura_TabTotal(xRow_CAD2("registro"), FolhaUSU, 0, "", "")
                            If xTabTOTAL2.Rows.Count > 0 Then
                                wRegGenerico = xRow_CAD2("registro")
                                xRow_TOTAL2 = xTabTOTAL2.Rows(0)
                            End If

                        Else
                            wK = 0
                        End If
                    End If

                End If

            End If
            ' Resets the table selectors so that later reads fill xTabCAD and xTabTOTAL again.
            nTabCAD = 0 : nTabTOTAL = 0
            '<============================================================>
            '<============================================================>
            If wK = 1 Then

                'Cabeçalho do XML
                '<=========================================================================================================================>
                xmlEsocial1.WriteStartElement("evento")
                ' Contador_1210 counts events in this file; it drives the cap and is passed to the
                ' ID generator. Contador_9992 keeps growing across stages because it is reset only
                ' when wEtapa is 1.
                Contador_9992 = Contador_9992 + 1 : Contador_1210 = Contador_1210 + 1

                ' The same eSocial_ID goes on evento and on evtPgtos, and is stored in the log
                ' line at the end.
                Call eSocial_Gerador_ID(Contador_1210)
                xmlEsocial1.WriteAttributeString("Id", eSocial_ID)

                xmlEsocial1.WriteStartElement("eSocial")
                xmlEsocial1.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtPgtos/v_S_01_02_00")
                xmlEsocial1.WriteStartElement("evtPgtos")
                xmlEsocial1.WriteAttributeString("Id", eSocial_ID)

                'ideEvento
                xmlEsocial1.WriteStartElement("ideEvento")
                Dim wRetif As Int16 = 0
                ' w1s classifies the remittance for the receipt check: "R" if dismissed by period
                ' end, "1" for payroll type 1 (which overrides "R"), otherwise "N".
                w1s = "N" : If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") <= FolhaUSU_DataF Then w1s = "R"
                If FolhaUSU_Tipo = "1" Then w1s = "1"
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, xRow_CAD("registro"), FolhaUSU, w1s) = True Then
                    ' A True result means a receipt already exists. The user is asked once, with
                    ' No as the default button, and a Yes (MsgBox returns 6) is kept in w3000 so
                    ' that later employees in this call are sent as rectifications.
                    If w3000 = 6 Then
                        wRetif = 1
                    Else
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Resposta = MsgBox("Encontramos Recibo do s" + Trim(Str(eSocial_Layout1)) + " para este Funcionário" + vbLf + vbLf + "Você deseja enviar uma RETIFICAÇÃO do s" + Trim(Str(eSocial_Layout1)) + vbLf + vbLf + "Funcionário: " + CampoZero + "-" + xRow_CAD("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "AVISO 12911: Confirme com MUITO CUIDADO")
                        If Resposta = 6 Then
                            w3000 = 6 : wRetif = 1
                        End If
                    End If

                End If
                If wRetif = 0 Then
                    xmlEsocial1.WriteElementString("indRetif", "1")
                Else
                    xmlEsocial1.WriteElementString("indRetif", "2")
                    ' indRetif 2 needs the earlier receipt number, taken from
                    ' xRow_eSocial2("resultado"), which this method does not set itself.
                    xmlEsocial1.WriteElementString("nrRecibo", xRow_eSocial2("resultado"))
                End If


                ' perApur is yyyy-mm cut from a yyyymmdd date. Payroll types "1" and "A" use the
                ' period end; otherwise it is the period start when chk408 is checked, or else the
                ' date returned in wd by Data_Xmeses_Data.
                If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
                    xmlEsocial1.WriteElementString("perApur", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2))
                Else
                    If Frm400x.chk408.Checked = True Then
                        xmlEsocial1.WriteElementString("perApur", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
                    Else
                        Call Data_Xmeses_Data(FolhaUSU_DataF, 1, "I")
                        xmlEsocial1.WriteElementString("perApur", Mid(wd, 1, 4) & "-" & Mid(wd, 5, 2))
                    End If
                End If

                ' For this one F10CliN and Empresa_Numero pair, indGuia is not written.
                If F10CliN = 2538 And Empresa_Numero = 22 Then
                Else

                    'Guia da Rescisão
                    k = nTabREG
                    ' nTabREG is saved in k, set to 8 for the read into xTabREG8, and restored
                    ' afterwards so the caller's selector is unchanged. indGuia 1 is written when
                    ' the newest row (acesso DESC) has campotxt16 starting with "22".
                    nTabREG = 8
                    Call Leitura_TabREG("0", 101, 1, "", "", "", "", "", "", "", "", "", "acesso DESC")
                    If xTabREG8.Rows.Count > 0 Then
                        xRow_REG8 = xTabREG8.Rows(0)
                        If Mid(xRow_REG8("campotxt16"), 1, 2) = "22" Then
                            xmlEsocial1.WriteElementString("indGuia", "1")
                        End If
                    End If
                    nTabREG = k
                End If


                'Restante
                xmlEsocial1.WriteElementString("tpAmb", eSocial_Ambiente)
                xmlEsocial1.WriteElementString("procEmi", "1")
                xmlEsocial1.WriteElementString("verProc", Versao_Prog)

                ' Closes ideEvento; the shared helper then writes ideEmpregador as its sibling.
                xmlEsocial1.WriteEndElement()
                Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(xmlEsocial1)

                wRZY = ""
                If ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()

                ' The totals are recomputed from xTabTOTAL, which still holds this registration's
                ' rows from the totals gate, because the same-CPF read went to xTabTOTAL2.
                TotLiq1 = 0 : ToTLiq2 = 0 : ToTLiq13 = 0 : TotPens = 0 : wRS(13) = ""
                If xTabTOTAL.Rows.Count > 0 Then
                    For z2 = 0 To xTabTOTAL.Rows.Count - 1
                        xRow_TOTAL = xTabTOTAL.Rows(z2)

                        'Abono - Loop do Funcionário
                        If (xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "1") And (xRow_TOTAL("valor_proventos") > 0 Or xRow_TOTAL("valor_base_fgts_acidente") > 0 Or xRow_TOTAL("valor09") > 0) Then
                            ' wRZY becomes the tpPgto code. Type N or 1 rows with positive
                            ' proventos, FGTS base or valor09, or an "F" row, give "1". An "R" row
                            ' gives "2", or "3" when the category is above 700. Example: rows N
                            ' then R with category 701 give "3"; with category 301 they give "2"
                            ' and the loop stops at once.
                            wRZY = "1"
                        Else
                            If xRow_TOTAL("folhatipo") = "F" And wRZY <> "1" Then wRZY = "1"
                        End If
                        If xRow_TOTAL("folhatipo") = "R" Then
                            wRZY = "2"
                            If Val(xRow_CAD("esocial_tab01_categoriaw")) > 700 Then wRZY = "3"
                        End If

                        'final
                        If xRow_TOTAL("folhatipo") = "F" Then
                            ToTLiq2 = xRow_TOTAL("valor_liquido")
                            TotPens = 1
                        Else
                            If xRow_TOTAL("folhatipo") <> "A" Then 'Desprezando "A" para evitar nao envio 13/08/2021

                                OK = 1
                                ' Outside December, the payroll-type filter applies and type "1"
                                ' net goes to ToTLiq13. In December every row that is not "A" or
                                ' "F" is taken, type "1" rows feed ToTLiq13, and wRS(13) marks
                                ' that the 13th came from the December payroll.
                                If Mid(FolhaUSU_DataF, 5, 2) <> "12" Then
                                    'Processar Mensal e IR - 08/07/2021
                                    If FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") <> "1" Then OK = 0
                                    If FolhaUSU_Tipo <> "1" And xRow_TOTAL("folhatipo") = "1" Then OK = 0
                                    If OK = 1 Then
                                        If xRow_TOTAL("folhatipo") <> "1" Then
                                            TotLiq1 = TotLiq1 + xRow_TOTAL("valor_liquido")
                                        Else
                                            ToTLiq13 = ToTLiq13 + xRow_TOTAL("valor_liquido")
                                        End If
                                    End If
                                Else
                                    'Descontos Folha 12
                                    'Ajuste 06/08/2021 - Qdo é Folha Mensal 12, a Folha 13 deveria estar no infoPgto 13o Salario
                                    If xRow_TOTAL("folhatipo") <> "1" Then
                                        TotLiq1 = TotLiq1 + xRow_TOTAL("valor_liquido")
                                    Else
                                        wRS(13) = "13"
                                        ToTLiq13 = ToTLiq13 + xRow_TOTAL("valor_liquido")
                                    End If
                                End If

                            End If

                        End If


                        'Soma o Dep de outro registro
                        ww1(11) = xRow_TOTAL("valor_dep_irrf")

                        If wRZY = "2" Then Exit For
                    Next


                Else
                    ' A missing totals row here is counted as an error, because the event element
                    ' is already open.
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    MsgBox("Funcionário SEM movimento" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), vbInformation, "ERRO 13411 - Lannelor - eSocial")
                    Erro_s1210 = Erro_s1210 + 1
                End If

                'ideBenef
                '<========================================================================================>
                xmlEsocial1.WriteStartElement("ideBenef")
                ' ideBenef stays open until the four closing calls at the end, so infoPgto and
                ' infoIRComplem become its children.
                xmlEsocial1.WriteElementString("cpfBenef", xRow_CAD("cpf"))

                'infoPgto
                '<=====================================================================================>
                k = 1
                ' k is set to 1 just above, so this block is entered for every event whatever the
                ' totals are.
                If k = 1 Or TotLiq1 > 0 Or ToTLiq2 > 0 Or TotIrrf > 0 Then ' Incluir o IRRF - 26/07/2021

                    'Erro
                    If wRZY = "" Then
                        ' An empty wRZY means no totals row set a payment type; it is counted as
                        ' an error, but the block still continues.
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Tipo da Folha NÃO encontrado.  Campo 21 S-1210 - Avise ao SUPORTE" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), vbInformation, "ERRO 13412 - Lannelor - eSocial")
                        Erro_s1210 = Erro_s1210 + 1
                    End If

                    'Verificar Ini da 13
                    If xRow_CAD("situacao") = "D" And xRow_CAD("esocial_tab01_categoriaw") >= 700 And Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then wRZY = "3"

                    p1 = 0
                    If wRZY = "1" Or wRZY = "2" Or wRZY = "3" Or wRZY = "7" And TotLiq1 > 0 Then
                        'Assunto 734934822 - 26/07/2021
                        xmlEsocial1.WriteStartElement("infoPgto")

                        'Colocando a data do pgto - 06/08/2021
                        OK = 1
                        ' A dismissal in this payroll month makes dtPgto the dismissal date, and
                        ' OK = 0 prevents a second, period-based dtPgto.
                        If xRow_CAD("situacao") = "D" Then
                            If Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                                xmlEsocial1.WriteElementString("dtPgto", Mid(xRow_CAD("datademissao"), 1, 4) & "-" & Mid(xRow_CAD("datademissao"), 5, 2) & "-" & Mid(xRow_CAD("datademissao"), 7, 2))
                                OK = 0
                            End If
                        End If

                        If OK = 1 Then

                            'Verifica 12 efetiva
                            If FolhaUSU_Tipo <> "1" Then
                                ' For payroll types other than "1", dtPgto is the period end when
                                ' chk408 is checked, otherwise the first day of the month returned
                                ' by Data_Xmeses_Data. For type "1", both branches write the
                                ' period end.
                                If Frm400x.chk408.Checked = True Then 'Flag 03/2022
                                    xmlEsocial1.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2))
                                Else
                                    Call Data_Xmeses_Data(FolhaUSU_DataF, 1, "I")
                                    xmlEsocial1.WriteElementString("dtPgto", Mid(wd, 1, 4) & "-" & Mid(wd, 5, 2) & "-01")
                                End If
                            Else
                                If Mid(FolhaUSU_DataF, 5, 2) = "12" Then
                                    xmlEsocial1.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2)) 'Flag 02/2022
                                Else
                                    xmlEsocial1.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2))
                                End If
                            End If

                        End If
                        xmlEsocial1.WriteElementString("tpPgto", wRZY)

                        ' Passes the regular totals and the same-CPF registration to the detPgto
                        ' writer, which adds payment detail inside this infoPgto.
                        Call Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl(xmlEsocial1, wRegGenerico, wRZY, TotLiq1, wT2, ToTLiq2)

                        xmlEsocial1.WriteEndElement()
                    End If
                End If

                'infoPgto - 13 Salário
                k = 0
                ' When there is no 13th-salary net, the type "1" totals are read so that an
                ' infoPgto is still sent if they carry IRRF. This read replaces the contents of
                ' xTabTOTAL.
                If ToTLiq13 = 0 Then
                    Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "1", "")
                    If xTabTOTAL.Rows.Count = 0 Then
                    Else
                        xRow_TOTAL = xTabTOTAL.Rows(0)
                        If xRow_TOTAL("valor_irrf") > 0 Then k = 1
                    End If
                End If

                If ToTLiq13 > 0 Or k = 1 Then
                    'Erro
                    If wRZY = "" Then
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Tipo da Folha NÃO encontrado.  Campo 21 S-1210 - Avise ao SUPORTE" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), vbInformation, "Mensagem 13412 - Lannelor - eSocial")
                        Erro_s1210 = Erro_s1210 + 1
                    End If


                    'Assunto 734934822 - 26/07/2021
                    p1 = 0
                    xmlEsocial1.WriteStartElement("infoPgto")
                    ' The dtPgto day defaults to "20"; a dismissal whose two-digit day is below
                    ' "20" uses that day instead, so a dismissal on day 15 gives a dtPgto ending
                    ' -12-15. The nested single-line If tests the day only when a dismissal date
                    ' exists.
                    w1s = "20" : If Val(xRow_CAD("datademissao")) > 0 Then If Mid(xRow_CAD("datademissao"), 7, 2) < "20" Then w1s = Mid(xRow_CAD("datademissao"), 7, 2)
                    xmlEsocial1.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-12" & "-" & w1s)

                    'Colocando o tipo da 13 no tpPgto - 04/08/2021
                    If wRS(13) = "13" Then
                        xmlEsocial1.WriteElementString("tpPgto", "1")
                    Else
                        'Verificar 1a parcela de dezembro
                        If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                            xmlEsocial1.WriteElementString("tpPgto", wRZY)
                        Else
                            xmlEsocial1.WriteElementString("tpPgto", "1")
                        End If
                    End If

                    'Assunto 734934822 - 26/07/2021
                    Call Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl_Folha13(xmlEsocial1, wRegGenerico, wRZY, ToTLiq13)
                    xmlEsocial1.WriteEndElement()

                End If

                'infoIRComplem - 01/08/2022
                Call Leitura_TabDEP(0, xRow_CAD("registro"), "")
                k = 0 : wPrimeiro = 0 : wZW = 0
                ' w1s selects rescission totals ("R") when the dismissal month equals FolhaUSU,
                ' otherwise normal ("N"); the autenticacao of the first matching row holds pension
                ' codes.
                Acesso_TabCAD = xRow_CAD("registro") : w1s = "N" : If Val(xRow_CAD("datademissao")) > 0 And Mid(xRow_CAD("datademissao"), 1, 6) = FolhaUSU Then w1s = "R"
                Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, w1s, "")
                If xTabTOTAL.Rows.Count > 0 Then
                    xRow_TOTAL = xTabTOTAL.Rows(0)
                    If xRow_TOTAL.IsNull("autenticacao") = True Then
                    Else
                        If Len(Trim(xRow_TOTAL("autenticacao"))) >= 6 Then
                            ' autenticacao is read as consecutive six-character pension codes; a
                            ' 12-character value gives two passes, the second reading
                            ' Mid(autenticacao, 7, 6). Each code is matched against acesso in the
                            ' employee's pension rows, and each match writes an infoDep with the
                            ' pensioner's CPF and records that CPF in wDep.
                            For z3 = 1 To Len(Trim(xRow_TOTAL("autenticacao"))) / 6
                                wZW = wZW + 1
                                Acesso_TabCAD = xRow_CAD("registro")
                                Call Leitura_TabPensao("")
                                If xTabPensao.Rows.Count = 0 Then
                                    Call ZeroAntes(xRow_CAD("registro"), 6)
                                    MsgBox("Matricula " & CampoZero & " com PENSIONISTA NÃO encontrada", vbCritical, "ERRO 12928 - s1210 NÃO vai ser Gravado")
                                    Erro_s1210 = Erro_s1210 + 1
                                Else
                                    For z4 = 0 To xTabPensao.Rows.Count - 1
                                        xRow_Pensao = xTabPensao.Rows(z4)
                                        If xRow_Pensao("acesso") = Val(Mid(xRow_TOTAL("autenticacao"), (z3 - 1) * 6 + 1, 6)) Then
                                            wDep(wZW) = xRow_Pensao("cpf")

                                            ' infoIRComplem is opened by whichever section finds
                                            ' content first, and the wPrimeiro check keeps it from
                                            ' being opened twice.
                                            If wPrimeiro = 0 Then
                                                xmlEsocial1.WriteStartElement("infoIRComplem")
                                                wPrimeiro = 1
                                            End If

                                            xmlEsocial1.WriteStartElement("infoDep")
                                            xmlEsocial1.WriteElementString("cpfDep", xRow_Pensao("cpf"))
                                            xmlEsocial1.WriteEndElement()

                                            wDep(wZW) = xRow_Pensao("cpf")

                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If


                'Prepara a primeira parte da pensão
                nTabTOTAL = 0
                ' The full totals are read into xTabTOTAL again so that every row can contribute
                ' dependents and alimony.
                Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "", "")

                'infoIRComplem
                '<=========================================================================================>
                k = 0
                Dim nRec As Int16 = 0
                Dim wDepCPF(20) As String
                Dim k1 As Int16 = 0
                For z2 = 0 To xTabTOTAL.Rows.Count - 1
                    xRow_TOTAL = xTabTOTAL.Rows(z2)
                    OK = 1
                    ' OK marks a row whose esocial_recibo holds a nonzero code list. A row
                    ' qualifies when it has both a dependent count and a dependent value, or such
                    ' a list, and is not type "F".
                    If xRow_TOTAL.IsNull("esocial_recibo") = True Then
                        OK = 0
                    Else
                        If Val(xRow_TOTAL("esocial_recibo")) = 0 Then OK = 0
                    End If

                    If (xRow_TOTAL("qtd_dep_irrf") > 0 And xRow_TOTAL("valor_dep_irrf") > 0 Or OK = 1) And xRow_TOTAL("folhatipo") <> "F" Then

                        'infolRComplem
                        '<====================================================================================================>
                        Dim wT1 As Int16 = 0
                        If xRow_TOTAL.IsNull("esocial_recibo") = True Then
                            nRec = 0
                        Else
                            ' esocial_recibo is a list of six-character dependent codes, so its
                            ' length divided by 6 is the dependent count; an 18-character value
                            ' gives 3.
                            nRec = Len(xRow_TOTAL("esocial_recibo")) / 6
                        End If

                        'Teve Pensão
                        Dim wp1s As String = ""
                        ' pagamento_data holds one flag per code position; "S" at position z3
                        ' marks the z3-th dependent as receiving alimony, and wT1 counts those
                        ' flags.
                        If xRow_TOTAL.IsNull("pagamento_data") = False Then wp1s = xRow_TOTAL("pagamento_data")
                        Dim wp1 As Int16 = 0
                        For z3 = 1 To nRec
                            Acesso_TabDEP = Val(Mid(xRow_TOTAL("esocial_recibo"), 6 * (z3 - 1) + 1, 6))
                            Call Leitura_TabDEP(Acesso_TabDEP, xRow_CAD("registro"), "")
                            If xTabDEP.Rows.Count = 0 Then
                                Call ZeroAntes(xRow_CAD("registro"), 6)
                                MsgBox("Matricula " & CampoZero & " IRRF com Dependente NÃO encontrado", vbCritical, "ERRO 12929 - s1210 NÃO vai ser Gravado")
                                Erro_s1210 = Erro_s1210 + 1
                            Else
                                xRow_DEP = xTabDEP.Rows(0)
                                wp1 = 1
                                ' A dependent already written from the pension codes (found in
                                ' wDep) is not written again; its CPF and alimony flag are still
                                ' recorded for the deduction below.
                                For z4 = 1 To 9
                                    If xRow_DEP.IsNull("cpf") = True Then
                                        Erro_s1210 = Erro_s1210 + 1
                                    Else
                                        If wDep(z4) = xRow_DEP("cpf") Then
                                            wp1 = 0
                                            wDepCPF(z3) = xRow_DEP("cpf")
                                            If Mid(wp1s, z3, 1) = "S" Then wT1 = wT1 + 1
                                            Exit For
                                        End If
                                    End If
                                Next
                                ' A dependent not found in wDep gets its own infoDep, and
                                ' infoIRComplem is opened first if needed.
                                If wp1 = 1 Then

                                    'Teste de quando existir dependente sem CPF
                                    If xRow_DEP.IsNull("cpf") = True Then
                                        'Cancela se existir pensionista sem CPF cadastrado
                                        Call ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - DEPENDENTE SEM CPF - Matricula = " & CampoZero, vbCritical, "ERRO 12888 - Remessa s1210 NÃO será enviada") : Erro_s1210 = Erro_s1210 + 1
                                    Else
                                        wDepCPF(z3) = xRow_DEP("cpf")
                                        If xRow_TOTAL.IsNull("pagamento_data") = False Then
                                            If Mid(xRow_TOTAL("pagamento_data"), z3, 1) = "S" Then wT1 = wT1 + 1
                                        End If
                                    End If

                                    If wPrimeiro = 0 Then
                                        wPrimeiro = 1
                                        xmlEsocial1.WriteStartElement("infoIRComplem")
                                    End If

                                    xmlEsocial1.WriteStartElement("infoDep")

                                    'Cancela se existir pensionista sem CPF cadastrado
                                    If xRow_DEP.IsNull("cpf") = True Then

                                        Call ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - DEPENDENTE SEM CPF - Matricula = " & CampoZero, vbCritical, "ALERTA 12889 - Remessa s1210 NÃO será enviada") : Erro_s1210 = Erro_s1210 + 1
                                    Else
                                        xmlEsocial1.WriteElementString("cpfDep", xRow_DEP("cpf"))

                                        xmlEsocial1.WriteEndElement()
                                    End If
                                End If
                            End If
                        Next

                        'Pensão Alimentícia
                        '<====================================================================================================>
                        If xRow_TOTAL("valor_dep_irrf") > 0 Then
                            ' Writes one dedDepen per flagged dependent, all under a single
                            ' infoIRCR that is opened with tpCR 056107 and tracked by k1. tpRend
                            ' is 12 for type "1" rows and 11 otherwise.
                            For z3 = 1 To nRec
                                If Mid(wp1s, z3, 1) = "S" And wT1 > 0 Then
                                    ' In a single-line If, every statement after Then belongs to
                                    ' the condition, so splitting these lines would change which
                                    ' calls run.
                                    If wPrimeiro = 0 Then wPrimeiro = 1 : xmlEsocial1.WriteStartElement("infoIRComplem")
                                    If k1 = 0 Then xmlEsocial1.WriteStartElement("infoIRCR") : xmlEsocial1.WriteElementString("tpCR", "056107") : k1 = 1

                                    xmlEsocial1.WriteStartElement("dedDepen")

                                    If xRow_TOTAL("folhatipo") = "1" Then
                                        xmlEsocial1.WriteElementString("tpRend", "12")
                                    Else
                                        xmlEsocial1.WriteElementString("tpRend", "11")
                                    End If

                                    w1s = wDepCPF(z3)
                                    xmlEsocial1.WriteElementString("cpfDep", w1s)

                                    Acesso_TabDEP = Val(Mid(xRow_TOTAL("esocial_recibo"), 6 * (z3 - 1) + 1, 6))
                                    Call Leitura_TabDEP(Acesso_TabDEP, xRow_CAD("registro"), "")
                                    xRow_DEP = xTabDEP.Rows(0)

                                    'Vlr Pensão alimentícia
                                    If Mid(wp1s, z3, 1) = "S" And wT1 > 0 Then
                                        ' The row's value is shared evenly among the flagged
                                        ' dependents and rounded half up: 1001 over two dependents
                                        ' gives Int(500.5 + 0.5) = 501 each.
                                        w1 = Int(xRow_TOTAL("valor_dep_irrf") / wT1 + 0.5)
                                    Else
                                        w1 = 0
                                    End If

                                    Call ZeroAntes(w1, 10)
                                    ' Amounts are whole numbers of cents; the ten-character
                                    ' CampoZero is split into eight digits, a dot and two
                                    ' decimals, so 0000012345 is written as 00000123.45.
                                    xmlEsocial1.WriteElementString("vlrDedDep", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                                    xmlEsocial1.WriteEndElement()
                                End If
                            Next
                        End If

                    End If
                Next

                'Pensão Judicias
                SQLTEXTO = "SELECT * FROM tabmov WHERE registro = " & Str(xRow_CAD("registro")) & " AND folha = " & Str(FolhaUSU) & "AND verba >= " & Str(280) & " AND verba <=" & Str(288)

                ' Loads this payroll's movements for verbas 280 to 288 into xTabMOV.
                Call ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")
                ' Slots 1, 3 and 5 sum verbas 281, 282 and 283 from type "N" rows; slots 2, 4 and
                ' 6 sum the same verbas from type "1" rows. Slot 0 is unused.
                Dim wVxE(6) As Int32
                p1 = 0 : For z3 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(z3)
                    'Pensão Judicia (281, 282, 283) - só eses aceitam Códigos de RRA de processos judiciais
                    If xRow_MOV("verba") = 281 And xRow_MOV("folhatipo") = "N" Then wVxE(1) = wVxE(1) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 282 And xRow_MOV("folhatipo") = "N" Then wVxE(3) = wVxE(3) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 283 And xRow_MOV("folhatipo") = "N" Then wVxE(5) = wVxE(5) + xRow_MOV("valor")

                    If xRow_MOV("verba") = 281 And xRow_MOV("folhatipo") = "1" Then wVxE(2) = wVxE(2) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 282 And xRow_MOV("folhatipo") = "1" Then wVxE(4) = wVxE(4) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 283 And xRow_MOV("folhatipo") = "1" Then wVxE(6) = wVxE(6) + xRow_MOV("valor")

                    ' p1 is set for any loaded row, even one that fills no slot, so the
                    ' surrounding elements can be opened with no penAlim inside.
                    p1 = 1
                Next
                If p1 > 0 Then
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    wRS(100) = CampoZero
                    If wPrimeiro = 0 Then
                        wPrimeiro = 1
                        xmlEsocial1.WriteStartElement("infoIRComplem")
                    End If

                    If k1 = 0 Then xmlEsocial1.WriteStartElement("infoIRCR") : xmlEsocial1.WriteElementString("tpCR", "056107") : k1 = 1

                    For z3 = 1 To 6
                        If wVxE(z3) > 0 Then

                            xmlEsocial1.WriteStartElement("penAlim")
                            ' Odd slots are the regular payroll (tpRend 11) and even slots the
                            ' 13th (tpRend 12).
                            If z3 = 1 Or z3 = 3 Or z3 = 5 Then
                                xmlEsocial1.WriteElementString("tpRend", "11")
                            Else
                                xmlEsocial1.WriteElementString("tpRend", "12")
                            End If

                            ' The pensioner code is the prefix 91, 92 or 93 for verbas 281, 282 or
                            ' 283, followed by the padded registration in wRS(100). A padded
                            ' registration 000123 with verba 282 gives 92000123.
                            If z3 = 1 Or z3 = 2 Then wRS(1) = "91" & wRS(100)
                            If z3 = 3 Or z3 = 4 Then wRS(1) = "92" & wRS(100)
                            If z3 = 5 Or z3 = 6 Then wRS(1) = "93" & wRS(100)

                            SQLTEXTO = "SELECT * FROM tabpensao WHERE pensionista_codigo = " & wRS(1)
                            Call ACCESS_DATASET(SQLTEXTO, "tabpensao", "FOLHAnnn")
                            If xTabPensao.Rows.Count = 0 Then
                                Call ZeroAntes(xRow_CAD("registro"), 6)
                                MsgBox("Matricula " & CampoZero & " - Pensionista NÃO ENCONTRADA" & vbNewLine & vbNewLine & "Lançamento no MOV de Pensão sem a Pensionista", vbCritical, "ERRO: 15221 - Remessa s1210 NÃO vai ser enviada") : Erro_s1210 = Erro_s1210 + 1
                            Else
                                xRow_Pensao = xTabPensao.Rows(0)
                                If Val(xRow_Pensao("cpf")) = 0 Then
                                    MsgBox("Pensionista " & wRS(1) & " SEM CPF", vbCritical, "ERRO: 15222 - Remessa NÃO vai ser enviada") : Erro_s1210 = Erro_s1210 + 1
                                End If
                                w1s = xRow_Pensao("cpf")
                                xmlEsocial1.WriteElementString("cpfDep", w1s)

                                Call ZeroAntes(wVxE(z3), 10)
                                xmlEsocial1.WriteElementString("vlrDedPenAlim", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                            End If
                            ' penAlim is closed even when the pensioner was not found, which keeps
                            ' the XML balanced.
                            xmlEsocial1.WriteEndElement()
                        End If
                    Next
                End If
                ' k1 = 1 means infoIRCR was opened by the dedDepen or penAlim section; it is
                ' closed here once.
                If k1 = 1 Then
                    xmlEsocial1.WriteEndElement()
                End If

                'planSaude
                '<======================================================================================>
                'Inserido 01/07/2020 - Tem Layout para apenas um plano de Saude de empregado
                'Tem Layou para apenas 9 dependentes por plano
                Dim wDC2 As Int16 = 0
                ' planSaude runs only when table 22 had rows at the start; the table is read again
                ' here, this time by codigo.
                If wxTab = 1 Then
                    Acesso_TABTAB = 0 : TabTab = 22
                    Call Leitura_TABTAB("", "codigo")
                    '<================================>
                    Dim wMatR(9, 9) As String
                    Dim nPlano As Int16 = 0
                    Dim Res As Int16 = 0
                    Dim wMatR00 As String = ""
                    wRS(10) = ""
                    ' wMatR groups the active plan lines, with row nPlano for each plan and column
                    ' Res for each line within it.
                    For z3 = 0 To xTabTab.Rows.Count - 1
                        xRow_TABTAB = xTabTab.Rows(z3)
                        If xRow_TABTAB("situacao") = "A" Then

                            'Pega o saldo passado da composicao de saude
                            wRS(10) = Space(12)
                            ' Each active plan line names its verba in positions 21 to 24 of
                            ' textomemo; only lines with a movement in this payroll are kept.
                            Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), "", 0, "", -1, "")
                            If xTabMOV.Rows.Count > 0 Then
                                xRow_MOV = xTabMOV.Rows(0) : Call ZeroAntes(xRow_MOV("valor"), 12) : wRS(10) = CampoZero
                                ' Consecutive lines with the same first six characters of codigo
                                ' share a plan row, and a new code starts the next row at column
                                ' 1. The grouping therefore depends on lines with equal codes
                                ' being adjacent.
                                If wMatR00 <> Mid(xRow_TABTAB("codigo"), 1, 6) Then Res = 1 : nPlano = nPlano + 1 Else Res = Res + 1

                                'Pega o saldo ativo, dessa forma, acumula se for diferentes verbas para um CPF
                                Call ZeroAntes(xRow_TABTAB("acesso"), 8) : wRS(90) = CampoZero
                                wDC2 = 0
                                Dim WW2s As String = ""
                                'Verifica se o Dep no tabtab foi usado no Fluxo mensal ou se é último movimento ou tem ref aberto
                                If Mid(xRow_TABTAB("codigo"), 7, 1) = "D" Then
                                    Call Leitura_TabREG(xRow_CAD("registro"), 33, xRow_TABTAB("acesso"), "", "", "", "", "", "", "", "", "", "")
                                    If xTabREG.Rows.Count > 0 Then
                                        For III = 0 To xTabREG.Rows.Count - 1
                                            xRow_REG = xTabREG.Rows(III)
                                            If Val(xRow_REG("data1f")) = 0 Or Val(Mid(xRow_REG("data1f"), 1, 6)) >= FolhaUSU Then
                                                wDC2 = wDC2 + 1 : Call ZeroAntes(xRow_REG("ref1"), 6) : WW2s = WW2s & CampoZero
                                            End If
                                        Next III
                                        If wDC2 = 0 Then
                                            MsgBox("ERRO - QTD DEP = 0", vbCritical, "ERRO 12844")
                                        End If
                                    End If
                                Else
                                    ' A line that is not a dependent line stores "1" in place of
                                    ' the dependent list.
                                    WW2s = 1
                                End If
                                Call ZeroAntes(wDC2, 2)

                                'Alimenta os dados para fazer os totais por CPF - Tipo Saúde
                                wMatR(nPlano, Res) = Mid(xRow_TABTAB("codigo"), 1, 6) & Mid(xRow_TABTAB("textomemo"), 21, 4) & " " & Mid(xRow_TABTAB("codigo"), 7, 1) & " " & wRS(90) & " = " & Mid(xRow_TABTAB("textomemo"), 1, 14) & wRS(10) & " " & CampoZero & " " & WW2s

                                wMatR00 = Mid(xRow_TABTAB("codigo"), 1, 6)
                            End If

                        End If
                    Next

                    Dim R1 As Int16 = 0
                    Dim R11 As Int16 = 0
                    Dim T1 As Int32 = 0
                    Dim T2 As Int32 = 0
                    Dim wCPFs(20) As String
                    Dim nCPF As Int16 = 0
                    Dim Rk As Int16 = 0
                    Dim wTq(19) As Int32
                    ' For each plan row, T1 sums the titular ("A") amounts and T2 the dependent
                    ' ("D") amounts. Each dependent line's amount is split evenly over its refs
                    ' and stored in wCPFs as a CPF followed by its share.
                    For x = 1 To 9
                        'Com o Acesso do Funcionario pega o registro45
                        T1 = 0 : T2 = 0 : ww1(2) = 0 : nCPF = 0 : Rk = 0
                        For y = 1 To 9
                            ' Total de despesas com plano de saúde por dependente = registro 45 / quantidade de CPF (pois cada uma conta como dependente incluso)
                            If Mid(wMatR(x, y), 12, 1) = "A" Then T1 = T1 + Val(Mid(wMatR(x, y), 39, 12)) : wDC2 = 1
                            If Mid(wMatR(x, y), 12, 1) = "D" Then 'Matricula do dependente
                                ' Total de despesas com plano de saúde por titular
                                T2 = T2 + Val(Mid(wMatR(x, y), 39, 12))
                                ' The ref count comes from the text starting at position 55;
                                ' twelve characters give 2 dependents.
                                wDC2 = Len(Trim(Mid(wMatR(x, y), 55, 60))) / 6
                                Rk = Rk + 1
                                wTq(Rk) = Val(Mid(wMatR(x, y), 14, 8)) 'reg
                                For z = 1 To wDC2
                                    Acesso_TabDEP = Val(Mid(wMatR(x, y), 55 + (z - 1) * 6, 6))
                                    Call Leitura_TabDEP(Acesso_TabDEP, 0, "")
                                    If xTabDEP.Rows.Count = 0 Then
                                        ' End terminates the application at once when a listed
                                        ' dependent is missing.
                                        Call ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - DEPENDENTE NÃO ENCONTRADO" & Str(Acesso_TabDEP) & " Matricula = " & CampoZero, vbCritical, "ERRO 12818 - Lannelor vai ser Fechado") : End
                                    Else
                                        xRow_DEP = xTabDEP.Rows(0)
                                        nCPF = nCPF + 1
                                        Call ZeroAntes(Val(xRow_DEP("cpf")), 11) : wRS(1) = CampoZero
                                        ' Each entry is the 11-digit CPF followed by the 12-digit
                                        ' share; 30000 over 2 dependents gives 15000 each, with
                                        ' halves rounded up.
                                        Call ZeroAntes(Int(Val(Mid(wMatR(x, y), 39, 12)) / wDC2 + 0.5), 12) : wRS(2) = CampoZero
                                        wCPFs(nCPF) = wRS(1) & wRS(2)
                                    End If
                                Next

                            End If
                        Next
                        'Grava o registro com acesso ao dep e aos planos contratados
                        If T1 > 0 Or T2 > 0 Then

                            ' The operator CNPJ and ANS code come from the TabTab row whose acesso
                            ' is stored in the plan row's first line. TabTab = 0 makes this read
                            ' look the row up by Acesso_TABTAB.
                            If wPrimeiro = 0 Then xmlEsocial1.WriteStartElement("infoIRComplem") : wPrimeiro = 1

                            xmlEsocial1.WriteStartElement("planSaude")

                            TabTab = 0
                            Acesso_TABTAB = Val(Mid(wMatR(x, 1), 14, 8))
                            Call Leitura_TABTAB("", "")

                            xRow_TABTAB = xTabTab.Rows(0)

                            xmlEsocial1.WriteElementString("cnpjOper", Mid(xRow_TABTAB("textomemo"), 1, 14))
                            xmlEsocial1.WriteElementString("regANS", Mid(xRow_TABTAB("codigo"), 1, 6))

                            Call ZeroAntes(T1, 10)
                            ' vlrSaudeTit is written even when only dependents have amounts (T1 =
                            ' 0).
                            xmlEsocial1.WriteElementString("vlrSaudeTit", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                            R1 = 1
                        End If

                        If T2 > 0 Then
                            R11 = 1
                            'Total de Dep para Plano de Saúde
                            If Rk = 0 Then Call ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - NENHUM PLANO DE DEPENDENTE ENCONTRADO -  Matricula = " & CampoZero, vbCritical, "ERRO 12819 - Lannelor vai ser Fechado") : End
                            Dim W_MENSAGEIRO_15(19) As String, PV As Int16 = 0
                            ' Each dependent line's active links are walked again. A CPF gets one
                            ' infoDepSau holding the sum of its shares across all lines of this
                            ' plan, and W_MENSAGEIRO_15 records written CPFs so none is repeated;
                            ' PV and that list start empty for each plan.
                            For yy = 1 To Rk

                                'Verifica todos os dependentes dentro do total
                                Call Leitura_TabREG(xRow_CAD("registro"), 33, wTq(yy), "", "", "", "", "", "", "", "", "", "") : For III = 0 To xTabREG.Rows.Count - 1
                                    xRow_REG = xTabREG.Rows(III)
                                    If Val(xRow_REG("data1f")) = 0 Or Val(Mid(xRow_REG("data1f"), 1, 6)) >= FolhaUSU Then

                                        OK = 1
                                        Call Leitura_TabDEP(xRow_REG("ref1"), 0, "")
                                        If xTabDEP.Rows.Count = 0 Then
                                            Call ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - DEPENDENTE NÃO ENCONTRADO" & Str(Acesso_TabDEP) & " Matricula = " & CampoZero & vbNewLine & "Suporte: Verifique TABREG se OP2=33 para esse Plano", vbCritical, "ERRO 12819 - Lannelor vai ser Fechado") : End
                                        Else
                                            xRow_DEP = xTabDEP.Rows(0)
                                        End If

                                        For iw = 1 To PV
                                            If xRow_DEP("cpf") = W_MENSAGEIRO_15(iw) Then OK = 0
                                        Next iw

                                        If OK = 1 Then

                                            Total = 0
                                            For iw = 1 To nCPF
                                                If xRow_DEP("cpf") = Mid(wCPFs(iw), 1, 11) Then
                                                    Total = Total + Val(Mid(wCPFs(iw), 12, 12))
                                                End If
                                            Next iw

                                            If Total > 0 Then
                                                xmlEsocial1.WriteStartElement("infoDepSau")

                                                xmlEsocial1.WriteElementString("cpfDep", xRow_DEP("cpf"))

                                                Call ZeroAntes(Total, 10) : xmlEsocial1.WriteElementString("vlrSaudeDep", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))

                                                xmlEsocial1.WriteEndElement()

                                                Total = 0 : PV = PV + 1
                                                W_MENSAGEIRO_15(PV) = xRow_DEP("cpf")
                                            End If

                                        End If

                                    End If

                                Next

                            Next yy

                        End If
                        ' Closes planSaude for each plan row that had amounts.
                        If T1 > 0 Or T2 > 0 Then
                            xmlEsocial1.WriteEndElement()
                        End If
                    Next
                End If


                'Final Geral
                If wPrimeiro = 1 Then
                    ' Closes infoIRComplem only when some section opened it.
                    xmlEsocial1.WriteEndElement()
                End If
                ' Closes ideBenef, evtPgtos, eSocial and evento, in that order.
                xmlEsocial1.WriteEndElement()
                xmlEsocial1.WriteEndElement()
                xmlEsocial1.WriteEndElement()
                xmlEsocial1.WriteEndElement()

                'Salva o Marcador das Etapas
                eSocial_Etapas_1210 = xRow_CAD("registro")
                eSocial_Etapas_Reg9 = xRow_CAD("registro")

                ELww = ELww + 1
                Call ZeroAntes(xRow_CAD("registro"), 6)
                ' Log line: "1210=" plus the padded registration, then the event ID from column
                ' 51, then the eight-digit eSocial acesso from column 101.
                mWW(ELww) = "1210" & "=" & CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
                Call ZeroAntes(xRow_eSocial("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
            End If
            '<============================================================>

        Next
        '<==========================================================================>


        '<====================================================================>
        xmlEsocial1.WriteEndDocument()
        Finally
        ' Closing in Finally releases the file even when writing throws, so Kill can remove it
        ' later.
        xmlEsocial1.Close()
        End Try

        ' Any counted error stops the application after the message.
        If Erro_s1210 > 0 Then
            MsgBox("XML S1210 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End : Contador_1210 = -1
        End If

        If Contador_1210 <= 0 Then
            ' A file with no events is deleted, and mWW2(210, 3) counts such empty stages;
            ' otherwise the stage tally in Mat_eSocial_Etapas(52) grows.
            Kill(Arquivo) : mWW2(210, 3) = mWW2(210, 3) + 1
        Else
            Mat_eSocial_Etapas(52) = Mat_eSocial_Etapas(52) + 1
        End If

        ' Pops this procedure's entry from the ELLocal stack, never letting it go below zero.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
