' Builds one batch XML file of eSocial S-1210 payment events (evtPgtos) for the current payroll
' period, with at most one event per worker. The routine walks the pending 1210 remittance rows
' and filters each worker by payroll match, resume point, selection, dismissal and admission
' dates, and existing totals. For each worker that passes, it writes ideEvento, the employer
' block, up to two infoPgto blocks (regular and 13th salary) and an infoIRComplem block with
' dependents, IRRF deductions, alimony and health-plan values. Data moves through shared
' module-level tables and rows that each Leitura_ call refills, so the order of the reads matters.
' A batch holds at most 50 events, the last worker written becomes the resume point, and the file
' is deleted when no event was written.
Imports System.Xml
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Module SR_eSocial_2022

    Sub Gravacao_eSocial_2023_S1210_Remuneracao_Trabalhador(ByVal wEtapa As Short)
        ' Pushes this routine's name onto the LocalPro trace stack. Every exit path must pop it
        ' again, as the early Exit Sub on the next line and the end of the routine do.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S1210_Rendimentos_Trabalho"
        Dim k As Short
        Dim zReg As Short
        Dim p As Integer
        Dim q As Integer
        Dim r As Integer
        Dim s As Integer
        Dim t As Integer
        Dim u As Integer
        Dim v As Short
        Dim xSel As Short
        Dim wSel As Short
        Dim wRetifica As Short
        Dim wDepPlanSaude As Integer
        Dim w1t As String
        Dim k2 As Short
        Dim k1 As Short
        Dim k4 As Short
        Dim x1 As Short
        Dim ControleR2299 As Short
        Dim p4 As Short
        Dim p24 As Short
        Dim el1 As Short
        Dim TabTAB_Tipo(,) As String
        Dim xcTabTAB_Tipo As Short
        Dim xc2TabTAB_Tipo As Short
        Dim wVerba As String
        Dim x5 As Short
        Dim x4 As Short
        Dim zTit As Integer
        Dim zDep As Integer

        ' Runs only when no single layout is chosen (0) or when 1210 is chosen. It pops the trace
        ' stack before leaving.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1210 Then ELLocal = ELLocal - 1 : Exit Sub
        ' Counters and the stage slot are reset only on the first stage. Later stages keep
        ' counting from where the previous call stopped.
        If wEtapa = 1 Then Contador_1210 = 0 : Contador_9992 = 0 : Mat_eSocial_Etapas(52) = 0
        Erro_s1210 = 0
        Dim wRubricaSaudeFamiliar As Short
        ' Table 22 of TABTAB holds the health-plan rubrics. If it has any rows, the planSaude
        ' section near the end of each event is turned on.
        Acesso_TABTAB = 0 : TabTab = 22 : Call Leitura_TABTAB("", "")
        If xTabTab.Rows.Count > 0 Then wRubricaSaudeFamiliar = 1

        nTABeSocial = 0 : wwsNew(100) = ""
        ' With a selection, only the first selected register's pending records are read. Otherwise
        ' all pending 1210 records for this payroll are read, ordered by worker code.
        If ELselREG = 1 Then
            Leitura_TabeSocial("0", "1210", mselREG(1), "0", "", FolhaUSU, "codigo1")
            ' An empty result gives the loop no rows, so no event is written and the file is
            ' deleted at the end.
            If xTabeSocial.Rows.Count = 0 Then ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("Nenhum Registro de Remessa s1210 Encontrado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12488 - Lannelor - eSocial")
        Else
            Leitura_TabeSocial("0", "1210", 0, "0", "", FolhaUSU, "codigo1")
        End If
        ' The verba matrix is loaded only once, when ELselVerbas shows it has not been filled yet.
        wwsNew(1) = "" : If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()
        '
        Call Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "1210", wEtapa, "1")
        '
        Dim writer As New XmlTextWriter(Arquivo, Nothing) : Call eSocial_XML_Cabecalho_EnviarLoteEventos(writer, "3")
        ' criar nó principal
        For zReg = 0 To xTabeSocial.Rows.Count - 1
            ' k carries the decision for the whole iteration. Each later check can only clear it,
            ' and an event is written only if it is still 1 at the writing step.
            xRow_eSocial = xTabeSocial.Rows(zReg)
            ' Remittance rows from another payroll or payroll type are ignored.
            If xRow_eSocial("folha") <> FolhaUSU Or xRow_eSocial("folhatipo") <> FolhaUSU_Tipo Then
                k = 0
            Else
                y = 0 : k = Funcao_eSocial_Remessa_Liberada()
                If ELselREG > 0 Then If xSel = ELselREG Then Exit For
                ' Resume point: workers whose code is at or below the last one written on an
                ' earlier stage are skipped, so a later stage continues after the previous batch.
                If xRow_eSocial("codigo1") <= eSocial_Etapas_1210 Then k = 0
                If k = 1 Then
                    ' With a manual selection, the row is kept only if its worker code is in
                    ' mselREG(1..ELselREG).
                    If ELselREG > 0 Then
                        k = 0
                        For wSel = 1 To ELselREG
                            If mselREG(wSel) = xRow_eSocial("codigo1") Then k = 1 : Exit For
                        Next
                    End If
                End If
            End If

            ' Caps the batch at 50 events. Once the counter reaches 50 the loop ends, and the
            ' remaining workers wait for the next stage, which starts after eSocial_Etapas_1210.
            If Contador_1210 = 50 Then k = 0 : Exit For

            If k = 1 Then
                ' Loads the worker record into xRow_CAD, which every later step of this iteration
                ' reads.
                nTabCAD = 0 : Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                Frm200x.LBLMENSAG.Text = Str(xRow_CAD("registro"))
                If xRow_CAD.IsNull("datademissao") Then
                Else
                    ' Dates are yyyymmdd strings, so the text comparison follows calendar order.
                    ' For example, dismissal "20180415" is less than "20180501", so the worker is
                    ' skipped. A message is shown only when the worker was picked manually.
                    If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") < "20180501" Then k = 0 : If ELselREG > 0 Then ZeroAntes(xRow_CAD("registro"), 6) : BarraData(xRow_CAD("datademissao"), "I") : MsgBox("Funcionário " & CampoZero & "-" & Trim(xRow_CAD("nome")) & " demitido em " & wd, MsgBoxStyle.Information, "Mensagem 12387: eSocial s1210 NÃO SERÁ ENVIADO")
                End If
                ' Admission after the period end date means the worker has nothing to report for
                ' this payroll.
                If xRow_CAD("dataadmissao") > FolhaUSU_DataF Then
                    '
                    ' caso a admissão tenha sido em mes posterior ao da folha NÃO criar s1210
                    '
                    k = 0 : If ELselREG > 0 Then ZeroAntes(xRow_CAD("registro"), 6) : BarraData(xRow_CAD("dataadmissao"), "I") : MsgBox("Funcionário " & CampoZero & "-" & Trim(xRow_CAD("nome")) & " admissão em " & wd, MsgBoxStyle.Information, "Mensagem 12388: eSocial s1210 NÃO SERÁ ENVIADO")
                End If
            End If

            ' u collects the IRRF of all total rows. wDepPlanSaude will hold the code of a second
            ' registration with the same CPF, if one is found.
            u = 0 : wDepPlanSaude = 0
            If k = 1 Then
                ' A worker with no totals for this payroll is dropped.
                nTabTOTAL = 0 : Call Leitura_TabTotal(xRow_eSocial("codigo1"), FolhaUSU, 0, "", "")
                If xTabTOTAL.Rows.Count = 0 Then
                    k = 0 : If ELselREG > 0 Then ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("Funcionário Selecionado mas NÃO tem movimento. NÃO será Enviado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 13410 - Lannelor - eSocial")
                Else
                    ' p sums the net pay of rows that are neither "F" nor "A" and that match the
                    ' payroll type, s keeps the net of the "F" row, and u adds IRRF over all rows.
                    p = 0 : q = 0 : s = 0 : t = 0 : v = 0
                    '
                    'verificar se o trabalhador está n a tabtotal para este periódico
                    If xTabTOTAL.Rows.Count > 0 Then
                        For z2 = 0 To xTabTOTAL.Rows.Count - 1
                            xRow_TOTAL = xTabTOTAL.Rows(z2)
                            t = xRow_TOTAL("valor_base_fgts_acidente")    ' fgts_rescisao
                            u = u + xRow_TOTAL("valor_irrf")
                            ' Row type "F" gives s its net value, and rows of type "A" are left
                            ' out of both sums.
                            If xRow_TOTAL("folhatipo") = "F" Then
                                s = xRow_TOTAL("valor_liquido")
                            ElseIf xRow_TOTAL("folhatipo") <> "A" Then
                                OK = 1
                                ' The two checks make 13th-salary rows ("1") count only in a
                                ' 13th-salary payroll and keep them out of any other payroll. For
                                ' example, with FolhaUSU_Tipo "N", a "1" row sets OK to 0.
                                If FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") <> "1" Then OK = 0
                                If FolhaUSU_Tipo <> "1" And xRow_TOTAL("folhatipo") = "1" Then OK = 0
                                If OK = 1 Then p = p + xRow_TOTAL("valor_liquido")
                            End If
                        Next
                    End If
                    ' 
                    ' incluído dia 27/11/2023 - desmembramento 13o.
                    If wDepPlanSaude > 0 Then
                        nTabTOTAL = 2 : Call Leitura_TabTotal(wDepPlanSaude, FolhaUSU, 0, "", "")
                        If xTabTOTAL.Rows.Count = 0 Then
                            k = 0 : If ELselREG > 0 Then ZeroAntes(wDepPlanSaude, 6) : MsgBox("Funcionário Selecionado mas NÃO tem movimento. NÃO será Enviado" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 13416 - Lannelor - eSocial")
                        Else
                            q = 0 : v = 0
                            If xTabTOTAL2.Rows.Count > 0 Then
                                For z2 = 0 To xTabTOTAL2.Rows.Count - 1
                                    xRow_TOTAL2 = xTabTOTAL2.Rows(z2)
                                    t = xRow_TOTAL2("valor_base_fgts_acidente")    ' fgts_rescisao
                                    If xRow_TOTAL2("folhatipo") = "F" Then
                                        s = xRow_TOTAL2("valor_liquido")
                                    ElseIf xRow_TOTAL2("folhatipo") <> "A" Then
                                        OK = 1
                                        If FolhaUSU_Tipo = "1" And xRow_TOTAL2("folhatipo") <> "1" Then OK = 0
                                        If FolhaUSU_Tipo <> "1" And xRow_TOTAL2("folhatipo") = "1" Then OK = 0
                                        If OK = 1 Then q = q + xRow_TOTAL2("valor_liquido")
                                    End If
                                Next
                            End If
                        End If
                    End If
                    '
                    nTabTOTAL = 0 : If u > 0 And p = 0 Then p = 1
                End If
            End If
            '
            If k = 1 Then
                ' Looks for another registration with the same CPF. Single quotes in the CPF are
                ' doubled before they go into the SQL text, and the results are ordered by
                ' registro, so the lowest other code comes first.
                wDepPlanSaude = 0 : nTabCAD = 2 : SQLTEXTO = "SELECT * FROM tabcad WHERE cpf = '" + Replace(Convert.ToString(xRow_CAD("cpf")), "'", "''") + "'" + " AND registro <> " + Str(xRow_CAD("registro")) + " order by registro" : Call Leitura_TABCAD()
                If xTabCAD2.Rows.Count > 0 Then
                    xRow_CAD2 = xTabCAD2.Rows(0)
                    ' And binds tighter than Or. The second registration counts if it is active
                    ' and admitted by the period end, or if it was dismissed within this payroll
                    ' month.
                    If xRow_CAD2("situacao") <> "D" And xRow_CAD2("dataadmissao") <= FolhaUSU_DataF Or xRow_CAD2("situacao") = "D" And Val(Mid(xRow_CAD2("datademissao"), 1, 6)) = FolhaUSU Then
                        ' For a CPF with two registrations, only the higher-numbered one writes
                        ' the event. It carries the other's net pay in q and its code in
                        ' wDepPlanSaude. The lower one is dropped through k = 0.
                        If xRow_CAD("registro") > xRow_CAD2("registro") Then
                            nTabTOTAL = 2 : Call Leitura_TabTotal(xRow_CAD2("registro"), FolhaUSU, 0, "", "")
                            If xTabTOTAL2.Rows.Count > 0 Then
                                ' Only non-"F", non-"A" rows that match the payroll type add to q,
                                ' using the same type rule as p.
                                wDepPlanSaude = xRow_CAD2("registro")
                                q = 0
                                For z2 = 0 To xTabTOTAL2.Rows.Count - 1
                                    xRow_TOTAL2 = xTabTOTAL2.Rows(z2)
                                    If xRow_TOTAL2("folhatipo") <> "F" And xRow_TOTAL2("folhatipo") <> "A" Then
                                        OK = 1
                                        If FolhaUSU_Tipo = "1" And xRow_TOTAL2("folhatipo") <> "1" Then OK = 0
                                        If FolhaUSU_Tipo <> "1" And xRow_TOTAL2("folhatipo") = "1" Then OK = 0
                                        If OK = 1 Then q = q + xRow_TOTAL2("valor_liquido")
                                    End If
                                Next
                                ' Leaves xRow_TOTAL2 on the first row of the second registration's
                                ' totals for later readers.
                                xRow_TOTAL2 = xTabTOTAL2.Rows(0)
                            End If
                        Else
                            k = 0
                        End If
                    End If
                End If
            End If
            ' Resets both table selectors to their default buffers, so the next reads fill xTabCAD
            ' and xTabTOTAL again.
            nTabCAD = 0 : nTabTOTAL = 0
            If k = 1 Then

                ' Opens evento, eSocial, evtPgtos and ideEvento. Each one is closed explicitly
                ' further down, in reverse order.
                writer.WriteStartElement("evento")

                Contador_9992 = Contador_9992 + 1
                ' The event Id comes from the running 1210 counter, so each event in the batch
                ' gets its own Id. The same Id goes on both evento and evtPgtos.
                Contador_1210 = Contador_1210 + 1 : Call eSocial_Gerador_ID(Contador_1210)

                writer.WriteAttributeString("Id", eSocial_ID)

                writer.WriteStartElement("eSocial")
                '
                writer.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtPgtos/v_S_01_02_00")
                writer.WriteStartElement("evtPgtos")
                '
                writer.WriteAttributeString("Id", eSocial_ID)


                writer.WriteStartElement("ideEvento")

                x1 = 0
                ' The payroll kind passed to the receipt check is "N" for normal, "R" for a worker
                ' dismissed by the period end, or "1" for a 13th-salary payroll, which overrides
                ' the others.
                w1s = "N"
                If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") <= FolhaUSU_DataF Then w1s = "R"
                If FolhaUSU_Tipo = "1" Then w1s = "1"
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, xRow_CAD("registro"), FolhaUSU, w1s) = True Then
                    '
                    If wRetifica = 6 Then
                        x1 = 1
                    Else
                        ZeroAntes(xRow_CAD("registro"), 6) : Resposta = MsgBox("Encontramos Recibo do s" + Trim(Str(eSocial_Layout1)) + " para este Funcionário" + vbLf + vbLf + "Você deseja enviar uma RETIFICAÇÃO do s" + Trim(Str(eSocial_Layout1)) + vbLf + vbLf + "Funcionário: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                        '
                        If Resposta = 6 Then
                            wRetifica = 6
                            x1 = 1

                        End If

                    End If
                End If
                '
                If x1 = 0 Then
                    ' indRetif is 1 for an original event. It is 2 for a retification, which also
                    ' needs the previous receipt number, read from the shared xRow_eSocial2 row.
                    writer.WriteElementString("indRetif", "1")
                Else
                    writer.WriteElementString("indRetif", "2")
                    writer.WriteElementString("nrRecibo", xRow_eSocial2("resultado"))

                End If

                ' The period under assessment is year-month of the period end for 13th-salary and
                ' "A" payrolls. Otherwise it is the start month when chk408 is checked, or the
                ' month Data_Xmeses_Data returns in wd.
                If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
                    writer.WriteElementString("perApur", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2))
                Else
                    If Frm400x.chk408.Checked = True Then
                        writer.WriteElementString("perApur", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
                    Else
                        Data_Xmeses_Data(FolhaUSU_DataF, 1, "I") : writer.WriteElementString("perApur", Mid(wd, 1, 4) & "-" & Mid(wd, 5, 2))
                    End If

                End If
                '
                writer.WriteElementString("tpAmb", eSocial_Ambiente)
                ' procEmi 1 marks the event as produced by the payroll software, and verProc sends
                ' this program's version.
                writer.WriteElementString("procEmi", "1")
                writer.WriteElementString("verProc", Versao_Prog)
                '
                writer.WriteEndElement()
                '
                Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(writer)
                '
                w1t = ""

                If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()
                ' p, s and r are rebuilt from the worker's own totals for the payment blocks, so
                ' the values from the earlier check are discarded. wRS(13) flags a December 13th
                ' salary.
                p = 0 : s = 0 : r = 0 : v = 0 : wRS(13) = ""
                If xTabTOTAL.Rows.Count > 0 Then
                    For z2 = 0 To xTabTOTAL.Rows.Count - 1
                        xRow_TOTAL = xTabTOTAL.Rows(z2)
                        '
                        ' 25/01/2013 de acordo com o desenhista do eSocial
                        If (xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "1") And (xRow_TOTAL("valor_proventos") > 0 Or xRow_TOTAL("valor_base_fgts_acidente") > 0 Or xRow_TOTAL("valor09") > 0) Then
                            ' tpPgto becomes "1" when a normal or 13th-salary row has earnings,
                            ' FGTS base or valor09 above zero, or when an "F" row exists. An "R"
                            ' row forces "2" and ends the scan.
                            w1t = "1"
                        ElseIf xRow_TOTAL("folhatipo") = "F" And w1t <> "1" Then
                            w1t = "1"
                        End If
                        '
                        If xRow_TOTAL("folhatipo") = "R" Then w1t = "2"

                        ' For "F" rows, s takes the row's net and v marks that such a row was
                        ' seen.
                        If xRow_TOTAL("folhatipo") = "F" Then
                            s = xRow_TOTAL("valor_liquido")
                            v = 1
                        ElseIf xRow_TOTAL("folhatipo") <> "A" Then
                            OK = 1
                            ' Outside December, the type filter applies: 13th-salary rows add to r
                            ' and others add to p. In December, every non-"F", non-"A" row counts.
                            ' For example, "N" net 3000 and "1" net 1500 give p = 3000, r = 1500
                            ' and wRS(13) = "13".
                            If Mid(FolhaUSU_DataF, 5, 2) <> "12" Then
                                If FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") <> "1" Then OK = 0
                                If FolhaUSU_Tipo <> "1" And xRow_TOTAL("folhatipo") = "1" Then OK = 0
                                If OK = 1 Then
                                    If xRow_TOTAL("folhatipo") <> "1" Then
                                        p = p + xRow_TOTAL("valor_liquido")
                                    Else
                                        r = r + xRow_TOTAL("valor_liquido")
                                    End If
                                End If
                            Else

                                If xRow_TOTAL("folhatipo") <> "1" Then
                                    p = p + xRow_TOTAL("valor_liquido")
                                Else
                                    wRS(13) = "13" : r = r + xRow_TOTAL("valor_liquido")
                                End If
                            End If
                        End If
                        ' Keeps the IRRF dependent value of the last row read. When an "R" row
                        ' ends the scan, that row's value is kept.
                        ww1(11) = xRow_TOTAL("valor_dep_irrf")
                        ' The loop stops at the first row that sets tpPgto to "2", so rows after
                        ' it are not added to p or r.
                        If w1t = "2" Then Exit For
                    Next
                Else
                    ' Each error counted here stops the whole file from being sent at the end of
                    ' the routine.
                    ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("Funcionário SEM movimento" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "ERRO 13411 - Lannelor - eSocial") : Erro_s1210 = Erro_s1210 + 1
                End If
                '
                '
                writer.WriteStartElement("ideBenef")
                ' The beneficiary is identified by the worker's CPF. Every infoPgto and
                ' infoIRComplem written below stays inside this ideBenef element.
                writer.WriteElementString("cpfBenef", xRow_CAD("cpf"))
                '
                Declara.k = 1
                ' Declara.k is set to 1 just before this line, so the condition is true for every
                ' worker and the regular payment block depends only on tpPgto.
                If Declara.k = 1 Or p > 0 Or s > 0 Or u > 0 Then

                    ' evitar o erro 1061
                    If w1t = "" Then ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("Tipo da Folha NÃO encontrado.  Campo 21 S-1210 - Avise ao SUPORTE" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 13412 - Lannelor - eSocial") : Erro_s1210 = Erro_s1210 + 1
                    ' A worker with category 700 or higher who was dismissed in this payroll month
                    ' gets tpPgto "3".
                    If xRow_CAD("situacao") = "D" And xRow_CAD("esocial_tab01_categoriaw") >= 700 And Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then w1t = "3"
                    '
                    p1 = 0

                    ' And binds tighter than Or, so the condition reads as tpPgto 1, 2 or 3, or
                    ' tpPgto 7 with p above zero.
                    If w1t = "1" Or w1t = "2" Or w1t = "3" Or w1t = "7" And p > 0 Then

                        writer.WriteStartElement("infoPgto")

                        OK = 1
                        ' A worker dismissed in this payroll month is paid on the dismissal date.
                        ' For example, "20230815" becomes "2023-08-15", and the other date rules
                        ' are skipped.
                        If xRow_CAD("situacao") = "D" Then
                            If Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                                writer.WriteElementString("dtPgto", Mid(xRow_CAD("datademissao"), 1, 4) & "-" & Mid(xRow_CAD("datademissao"), 5, 2) & "-" & Mid(xRow_CAD("datademissao"), 7, 2))
                                OK = 0
                            End If
                        End If
                        ' Outside a 13th-salary payroll, the payment date is the period end when
                        ' chk408 is checked. Otherwise it is day 01 of the month Data_Xmeses_Data
                        ' returns. A 13th-salary payroll always uses the period end date.
                        If OK = 1 Then
                            If FolhaUSU_Tipo <> "1" Then

                                If Frm400x.chk408.Checked = True Then
                                    writer.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2))
                                Else
                                    Data_Xmeses_Data(FolhaUSU_DataF, 1, "I") : writer.WriteElementString("dtPgto", Mid(wd, 1, 4) & "-" & Mid(wd, 5, 2) & "-01")
                                End If
                            Else
                                If Mid(FolhaUSU_DataF, 5, 2) = "12" Then

                                    writer.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2))
                                Else
                                    writer.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2))
                                End If

                            End If
                        End If

                        ' tpPgto must come before the payment detail elements written by the
                        ' detPgtoFl call.
                        writer.WriteElementString("tpPgto", w1t)

                        ' The detail writer gets the regular net p, the second registration's code
                        ' and net q, and the "F" net s.
                        Call Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl(writer, wDepPlanSaude, w1t, p, q, s)


                        writer.WriteEndElement()
                    End If

                End If

                Declara.k = 0
                ' When no 13th-salary net was found, the 13th-salary totals are read again. A
                ' positive IRRF in the first row still forces a 13th-salary payment block. This
                ' read replaces xTabTOTAL, which is reloaded later.
                If r = 0 Then
                    Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "1", "")
                    If xTabTOTAL.Rows.Count = 0 Then
                    Else
                        xRow_TOTAL = xTabTOTAL.Rows(0)
                        If xRow_TOTAL("valor_irrf") > 0 Then Declara.k = 1
                    End If
                End If
                ' Second infoPgto for the 13th salary. It is written when there is 13th-salary net
                ' pay or 13th-salary IRRF.
                If r > 0 Or Declara.k = 1 Then
                    If w1t = "" Then ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("Tipo da Folha NÃO encontrado.  Campo 21 S-1210 - Avise ao SUPORTE" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 13412 - Lannelor - eSocial") : Erro_s1210 = Erro_s1210 + 1
                    p1 = 0
                    writer.WriteStartElement("infoPgto")
                    w1s = "20"
                    ' The 13th-salary payment date is December 20 of the period year, or the
                    ' dismissal day when that day is earlier. For example, dismissal "20230815"
                    ' gives "2023-12-15". The two-digit days compare correctly as text.
                    If Val(xRow_CAD("datademissao")) > 0 Then If Mid(xRow_CAD("datademissao"), 7, 2) < "20" Then w1s = Mid(xRow_CAD("datademissao"), 7, 2)
                    writer.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-12-" & w1s)

                    ' A December 13th salary is always tpPgto 1. Otherwise, a worker dismissed
                    ' this month keeps the regular tpPgto, and everyone else gets 1.
                    If wRS(13) = "13" Then
                        writer.WriteElementString("tpPgto", "1")

                    Else
                        If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then writer.WriteElementString("tpPgto", w1t) Else writer.WriteElementString("tpPgto", "1")
                    End If
                    ' The 13th-salary detail writer receives only the 13th-salary net r, besides
                    ' the second registration's code.
                    Call Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl_Folha13(writer, wDepPlanSaude, w1t, r)
                    writer.WriteEndElement()
                End If

                ' The dependents go to xTabDEP and the pensions to xTabPensao. Both feed the
                ' infoDep list below.
                Call Leitura_TabDEP(0, xRow_CAD("registro"), "")
                Declara.k = 0
                ControleR2299 = 0
                Acesso_TabCAD = xRow_CAD("registro")
                Call Leitura_TabPensao("")
                ' Holds the CPFs of pensions with no end date, in slots 1 to 9.
                Dim vCPF_Pen10(9) As String
                Dim xDep_Pen As Short

                xDep_Pen = 0
                If xTabPensao.Rows.Count > 0 Then
                    For z3 = 0 To xTabPensao.Rows.Count - 1
                        xRow_Pensao = xTabPensao.Rows(z3)
                        ' A zero or empty datafinal means the pension is still active.
                        If Val(xRow_Pensao("datafinal")) = 0 Then
                            xDep_Pen = xDep_Pen + 1 : vCPF_Pen10(xDep_Pen) = xRow_Pensao("cpf")
                        End If
                    Next
                End If
                ' An active dependent with a non-zero CPF who is not an active pensioner becomes
                ' one infoDep. A missing CPF is treated as "0" and skipped.
                If xTabDEP.Rows.Count > 0 Then
                    For z3 = 0 To xTabDEP.Rows.Count - 1
                        xRow_DEP = xTabDEP.Rows(z3)
                        If xRow_DEP.IsNull("cpf") = True Then
                            ZeroAntes(xRow_DEP("acesso"), 11) : w1s = "0"
                        Else
                            w1s = xRow_DEP("cpf")
                        End If
                        If Val(w1s) <> 0 And xRow_DEP("situacao") <> "D" Then
                            '
                            ' localizar se é dependente
                            OK = 1
                            '
                            ' verificar se dependente não é um pensionista
                            '
                            For z4 = 1 To xDep_Pen
                                If w1s = vCPF_Pen10(z4) Then OK = 0
                            Next
                            ' infoIRComplem is opened by the first element that needs it.
                            ' ControleR2299 records that it is open, so it is opened only once and
                            ' closed once before ideBenef.
                            If OK = 1 Then
                                ' novas regras do Esocial para o ano de 2022 (20/11/2020)
                                ' não somar mais os CPFs dos Pensionistas/Pensionistas para abatimento do IRRF
                                If Declara.k = 0 Then
                                    ControleR2299 = 1
                                    writer.WriteStartElement("infoIRComplem")
                                End If
                                Declara.k = 1 : writer.WriteStartElement("infoDep") : writer.WriteElementString("cpfDep", w1s)
                                writer.WriteEndElement()
                            End If
                        End If
                    Next
                End If
                ' Every active pensioner CPF is also written as an infoDep, after the regular
                ' dependents.
                If xDep_Pen > 0 Then
                    If ControleR2299 = 0 Then
                        ControleR2299 = 1
                        writer.WriteStartElement("infoIRComplem")
                    End If
                    For z3 = 1 To xDep_Pen
                        w1s = vCPF_Pen10(z3)
                        writer.WriteStartElement("infoDep")
                        writer.WriteElementString("cpfDep", w1s)
                        writer.WriteEndElement()
                    Next
                End If
                '
                ' dependentes de InfoIrCR - pegar dos proventos
                Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "", "")
                Declara.k = 0
                p4 = 0
                ' xTabTOTAL was just reloaded with all of the worker's totals. p4 records whether
                ' the single infoIRCR wrapper is already open.
                For z2 = 0 To xTabTOTAL.Rows.Count - 1
                    xRow_TOTAL = xTabTOTAL.Rows(z2)
                    ' Only rows that are not "F" and that have both a dependent count and a
                    ' dependent deduction value produce dedDepen entries.
                    If xRow_TOTAL("qtd_dep_irrf") > 0 And xRow_TOTAL("valor_dep_irrf") > 0 And xRow_TOTAL("folhatipo") <> "F" Then
                        '
                        ' localizar metade de cada cpf do proventos_de_terceiros de acordo com qtd_dep_irrf
                        '
                        Dim vCPF_IR(10) As String
                        p24 = 0
                        Call Leitura_TabDEP(0, xRow_CAD("registro"), "acesso")
                        EL = 0
                        p24 = 0
                        ' Only IR-deductible ("S"), active dependents with a non-zero CPF are
                        ' collected, in access order.
                        For z3 = 0 To xTabDEP.Rows.Count - 1
                            xRow_DEP = xTabDEP.Rows(z3)
                            If xRow_DEP("descir") = "S" And xRow_DEP("situacao") <> "D" Then
                                If xRow_DEP.IsNull("cpf") = True Then
                                Else
                                    If Val(xRow_DEP("cpf")) = 0 Then
                                    Else
                                        EL = EL + 1 : vCPF_IR(EL) = xRow_DEP("cpf")
                                        p24 = p24 + 1
                                    End If
                                End If
                            End If
                        Next
                        ' The row's deduction is split evenly among the collected CPFs, with one
                        ' dedDepen each. If no CPF qualifies, nothing is written and infoIRCR is
                        ' not opened.
                        For z3 = 1 To p24
                            If ControleR2299 = 0 Then
                                ControleR2299 = 1 : writer.WriteStartElement("infoIRComplem")
                            End If
                            If p4 = 0 Then
                                ' The first deduction opens infoIRComplem if needed and one
                                ' infoIRCR with a fixed tpCR. Later rows reuse that same infoIRCR.
                                writer.WriteStartElement("infoIRCR") : writer.WriteElementString("tpCR", "056107") : p4 = 1
                            End If
                            writer.WriteStartElement("dedDepen")
                            ' tpRend is 12 for 13th-salary rows and 11 for other rows.
                            If xRow_TOTAL("folhatipo") = "1" Then
                                writer.WriteElementString("tpRend", "12")
                            Else
                                writer.WriteElementString("tpRend", "11")
                            End If
                            w1s = vCPF_IR(z3) : writer.WriteElementString("cpfDep", w1s)
                            ' Rounds the share to the nearest integer. For example, 37918 split
                            ' between 2 CPFs gives 18959, padded to ten digits "0000018959", then
                            ' written as "00000189.59" (eight digits, a dot, two decimals).
                            w1 = Int(xRow_TOTAL("valor_dep_irrf") / p24 + 0.5) : ZeroAntes(w1, 10) : writer.WriteElementString("vlrDedDep", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                            writer.WriteEndElement()
                        Next
                    End If
                Next
                '
                ' verba 282 e verba 283 (pensão alimentícia
                SQLTEXTO = "SELECT * FROM tabmov WHERE registro = " & Str(xRow_CAD("registro")) & " AND folha = " & Str(FolhaUSU) & "AND verba >= " & Str(280) & " AND verba <=" & Str(288)
                ' Loads the worker's movement lines for verbas 280 to 288 in this payroll into
                ' xTabMOV.
                Call ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")
                Dim xSomaPenAlim(6) As Integer
                p1 = 0
                For z3 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(z3)
                    ' Six alimony sums: slots 1, 3 and 5 hold verbas 281, 282 and 283 for normal
                    ' payroll ("N"), and slots 2, 4 and 6 hold the same verbas for 13th salary
                    ' ("1").
                    If xRow_MOV("verba") = 281 And xRow_MOV("folhatipo") = "N" Then xSomaPenAlim(1) = xSomaPenAlim(1) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 282 And xRow_MOV("folhatipo") = "N" Then xSomaPenAlim(3) = xSomaPenAlim(3) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 283 And xRow_MOV("folhatipo") = "N" Then xSomaPenAlim(5) = xSomaPenAlim(5) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 281 And xRow_MOV("folhatipo") = "1" Then xSomaPenAlim(2) = xSomaPenAlim(2) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 282 And xRow_MOV("folhatipo") = "1" Then xSomaPenAlim(4) = xSomaPenAlim(4) + xRow_MOV("valor")
                    If xRow_MOV("verba") = 283 And xRow_MOV("folhatipo") = "1" Then xSomaPenAlim(6) = xSomaPenAlim(6) + xRow_MOV("valor")
                    ' p1 is set by any row returned, even when none of its values lands in the six
                    ' sums.
                    p1 = 1
                Next
                ' Opens infoIRComplem and infoIRCR only if they are not open yet, so alimony
                ' shares the infoIRCR started by the dependent deductions.
                If p1 > 0 Then
                    ' verificar se tem dependente de pensão alimentícia
                    ZeroAntes(xRow_CAD("registro"), 6) : wRS(100) = CampoZero
                    If ControleR2299 = 0 Then
                        ControleR2299 = 1 : writer.WriteStartElement("infoIRComplem")
                    End If
                    If p4 = 0 Then
                        writer.WriteStartElement("infoIRCR") : writer.WriteElementString("tpCR", "056107") : p4 = 1
                    End If
                    ' One penAlim per non-zero slot. Odd slots are tpRend 11 and even slots are
                    ' tpRend 12.
                    For z3 = 1 To 6
                        If xSomaPenAlim(z3) > 0 Then
                            writer.WriteStartElement("penAlim")
                            If z3 = 1 Or z3 = 3 Or z3 = 5 Then writer.WriteElementString("tpRend", "11") Else writer.WriteElementString("tpRend", "12")
                            '
                            If z3 = 1 Or z3 = 2 Then
                                ' The pensioner code is a two-digit prefix per verba pair followed
                                ' by the six-digit worker code. For example, worker 1234 in slot 3
                                ' looks up "92001234".
                                wRS(1) = "91" & wRS(100)
                            End If
                            If z3 = 3 Or z3 = 4 Then
                                wRS(1) = "92" & wRS(100)
                            End If
                            If z3 = 5 Or z3 = 6 Then
                                wRS(1) = "93" & wRS(100)
                            End If
                            ' This query replaces xTabPensao, the pension list loaded earlier for
                            ' the infoDep section.
                            SQLTEXTO = "SELECT * FROM tabpensao WHERE pensionista_codigo = " & wRS(1)
                            Call ACCESS_DATASET(SQLTEXTO, "tabpensao", "FOLHAnnn")
                            '
                            If xTabPensao.Rows.Count = 0 Then
                                '
                                ZeroAntes(xRow_CAD("registro"), 6)
                                MsgBox("Matricula " & CampoZero & " com Pensionista NÃO ENCONTRADA" & vbNewLine & vbNewLine & "Lançamento no MOV de Pensão sem a Pensionista", MsgBoxStyle.Critical, "ERRO: 15221 - Remessa s1210 NÃO vai ser enviada")
                                Erro_s1210 = Erro_s1210 + 1
                            Else
                                xRow_Pensao = xTabPensao.Rows(0)
                                ' A pensioner without a CPF is still written, but the error count
                                ' makes the whole file fail at the end.
                                If Val(xRow_Pensao("cpf")) = 0 Then
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    MsgBox("Matricula " & CampoZero & " com Pensionista SEM CPF", MsgBoxStyle.Critical, "ERRO: 15222 - Remessa NÃO vai ser enviada")
                                    Erro_s1210 = Erro_s1210 + 1
                                End If

                                w1s = xRow_Pensao("cpf") : writer.WriteElementString("cpfDep", w1s)
                                ' The alimony sum is formatted like the other amounts: ten
                                ' zero-padded digits, split into eight digits, a dot and two
                                ' decimals.
                                ZeroAntes(xSomaPenAlim(z3), 10) : writer.WriteElementString("vlrDedPenAlim", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                            End If
                            writer.WriteEndElement()
                        End If
                    Next
                End If

                ' Closes infoIRCR only when one of the two sections above opened it.
                If p4 = 1 Then writer.WriteEndElement() ' fecha InfoIRCR

                ' infoSaudeColet - 2300-22 RubricaSaudeFamiliar
                el1 = 0
                ' Builds a 9 by 9 grid of plan lines from the active table-22 rows. A new row
                ' starts whenever the first six characters of codigo change, and each column holds
                ' one line with a movement in this payroll.
                If wRubricaSaudeFamiliar = 1 Then ' rubrica de dependentes
                    Acesso_TABTAB = 0 : TabTab = 22 : Call Leitura_TABTAB("", "codigo")
                    ReDim TabTAB_Tipo(9, 9) : xcTabTAB_Tipo = 0 : xc2TabTAB_Tipo = 0 : wVerba = ""
                    wRS(10) = ""


                    For z3 = 0 To xTabTab.Rows.Count - 1
                        xRow_TABTAB = xTabTab.Rows(z3)
                        ' For active rubrics, wRS(10) defaults to 12 blanks and is replaced by the
                        ' 12-digit movement value when a movement exists.
                        If xRow_TABTAB("situacao") = "A" Then
                            wRS(10) = Space(12)


                            ' Characters 21 to 24 of textomemo hold the verba searched in this
                            ' worker's "N" movements for the payroll.
                            Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, Val(Mid(xRow_TABTAB("textomemo"), 21, 4)), "N", 0, "", -1, "")
                            If xTabMOV.Rows.Count > 0 Then
                                xRow_MOV = xTabMOV.Rows(0) : ZeroAntes(xRow_MOV("valor"), 12) : wRS(10) = CampoZero
                                ' Moves to a new grid row when the six-character prefix changes,
                                ' and to the next column when it repeats.
                                If wVerba <> Mid(xRow_TABTAB("codigo"), 1, 6) Then
                                    xc2TabTAB_Tipo = 1 : xcTabTAB_Tipo = xcTabTAB_Tipo + 1
                                Else
                                    xc2TabTAB_Tipo = xc2TabTAB_Tipo + 1
                                End If

                                ZeroAntes(xRow_TABTAB("acesso"), 8) : wRS(90) = CampoZero
                                el1 = 0
                                Dim cDep As String = ""
                                ' Character 7 of codigo marks the line type. "D" lines count the
                                ' worker's type-33 links to this rubric that have no end date or
                                ' end before the payroll month, and they concatenate each link's
                                ' ref1 as six digits into cDep.
                                If Mid(xRow_TABTAB("codigo"), 7, 1) = "D" Then
                                    Call Leitura_TabREG(xRow_CAD("registro"), 33, xRow_TABTAB("acesso"), "", "", "", "", "", "", "", "", "", "")
                                    If xTabREG.Rows.Count > 0 Then
                                        For k1 = 0 To xTabREG.Rows.Count - 1
                                            xRow_REG = xTabREG.Rows(k1)
                                            If Val(xRow_REG("data1f")) = 0 Or Val(Mid(xRow_REG("data1f"), 1, 6)) < FolhaUSU Then
                                                el1 = el1 + 1
                                                ZeroAntes(xRow_REG("ref1"), 6) : cDep = cDep & CampoZero
                                            End If
                                        Next
                                    End If
                                Else
                                    el1 = 1
                                End If
                                ' el1 is written as two digits. A "D" line with no current link
                                ' reports an error but is still stored.
                                ZeroAntes(el1, 2) : If el1 = 0 Then MsgBox("ERRO - QTD DEP = 0", MsgBoxStyle.Critical, "ERRO 12444")

                                ' Fixed layout read back by position: 1-6 prefix, 7-10 verba, 12
                                ' type, 14-21 access, 25-38 name, 39-50 value, 52-53 count, and
                                ' dependent codes from 55 in blocks of six.
                                TabTAB_Tipo(xcTabTAB_Tipo, xc2TabTAB_Tipo) = Mid(xRow_TABTAB("codigo"), 1, 6) & Mid(xRow_TABTAB("textomemo"), 21, 4) & " " & Mid(xRow_TABTAB("codigo"), 7, 1) & " " & wRS(90) & " = " & Mid(xRow_TABTAB("nome"), 1, 14) & wRS(10) & " " & CampoZero & " " & cDep
                                wVerba = Mid(xRow_TABTAB("codigo"), 1, 6)
                            End If
                        End If
                    Next
                    'consistir Nome do Plano / Beneficiário / Valor Titular (Proventos) e Valor Dependente (Folha 13o.)
                    '
                    x5 = 0 : x4 = 0 : zTit = 0 : zDep = 0
                    Dim vCPF_Dep(20) As String
                    Dim xDep_CPF As Short = 0
                    Dim xPlanoSaude As Short = 0
                    Dim yCodPlano(9) As Integer

                    ' Walks every grid row, which is one plan group, and its nine columns. Empty
                    ' cells match neither type, so they add nothing.
                    x = 1
                    Do
                        zTit = 0 : zDep = 0 : xPlanoSaude = 0 : xDep_CPF = 0
                        ww1(2) = 0
                        y = 1
                        Do
                            ' An "A" line adds its value to the holder's health amount zTit for
                            ' the group.
                            If Mid(TabTAB_Tipo(x, y), 12, 1) = "A" Then
                                zTit = zTit + Val(Mid(TabTAB_Tipo(x, y), 39, 12))
                                el1 = 1
                            End If
                            If Mid(TabTAB_Tipo(x, y), 12, 1) = "D" Then
                                zDep = zDep + Val(Mid(TabTAB_Tipo(x, y), 39, 12))
                                ' A "D" line adds its value to zDep. The number of dependents is
                                ' the length of the code list divided by six, and the line's
                                ' access code is kept in yCodPlano for the dependent listing.
                                el1 = Len(Trim(Mid(TabTAB_Tipo(x, y), 55, 60))) / 6
                                xPlanoSaude = xPlanoSaude + 1 : yCodPlano(xPlanoSaude) = Val(Mid(TabTAB_Tipo(x, y), 14, 8))
                                For z = 1 To el1

                                    ' Each six-digit code is a dependent access key, used to fetch
                                    ' that dependent's CPF.
                                    Acesso_TabDEP = Val(Mid(TabTAB_Tipo(x, y), 55 + (z - 1) * 6, 6))
                                    Call Leitura_TabDEP(Acesso_TabDEP, 0, "")
                                    If xTabDEP.Rows.Count = 0 Then
                                        ' A missing dependent shows a message and ends the whole
                                        ' program, so the open XML file is not finished.
                                        ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - DEPENDENTE NÃO ENCONTRADO" & Str(Acesso_TabDEP) & " Matricula = " & CampoZero, MsgBoxStyle.Critical, "ERRO 12818 - Lannelor vai ser Fechado") : End
                                    Else
                                        ' Each entry joins an 11-digit CPF and a 12-digit share.
                                        ' For example, a line of 30000 split among 3 dependents
                                        ' gives each CPF 10000.
                                        xRow_DEP = xTabDEP.Rows(0) : xDep_CPF = xDep_CPF + 1 : ZeroAntes(Val(xRow_DEP("cpf")), 11) : wRS(1) = CampoZero
                                        ' calcular valor total de cada plano de acordo com a QTD de cada código / soma de cada CPF
                                        ZeroAntes(Int(Val(Mid(TabTAB_Tipo(x, y), 39, 12)) / el1 + 0.5), 12) : wRS(2) = CampoZero : vCPF_Dep(xDep_CPF) = wRS(1) & wRS(2)
                                    End If
                                Next
                            End If
                            y = y + 1
                        Loop While y <= 9
                        '
                        If zTit > 0 Or zDep > 0 Then
                            '
                            If ControleR2299 = 0 Then
                                ' A group with any holder or dependent amount writes one
                                ' planSaude, opening infoIRComplem first if no earlier section
                                ' did.
                                writer.WriteStartElement("infoIRComplem") : ControleR2299 = 1
                            End If
                            writer.WriteStartElement("planSaude")
                            ' The plan operator comes from the TABTAB row whose access is in
                            ' characters 14 to 21 of the group's first line. The first 14
                            ' characters of its name give cnpjOper and the first 6 of its codigo
                            ' give regANS.
                            TabTab = 0 : Acesso_TABTAB = Val(Mid(TabTAB_Tipo(x, 1), 14, 8)) : Call Leitura_TABTAB("", "")
                            xRow_TABTAB = xTabTab.Rows(0)
                            writer.WriteElementString("cnpjOper", Mid(xRow_TABTAB("nome"), 1, 14))
                            writer.WriteElementString("regANS", Mid(xRow_TABTAB("codigo"), 1, 6))
                            ' The holder amount is always written, even when it is zero.
                            ZeroAntes(zTit, 10) : writer.WriteElementString("vlrSaudeTit", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                            x5 = 1
                        End If
                        If zDep > 0 Then
                            x4 = 1
                            ' obter relação de dependente de cada plano 13o
                            '
                            Dim vDepNoPlano() As String
                            Dim xDepPlano As Short

                            ' Dependent amounts with no "D" line recorded end the program.
                            If xPlanoSaude = 0 Then
                                ZeroAntes(xRow_CAD("registro"), 6) : MsgBox("ERRO - NENHUM PLANO DE DEPENDENTE ENCONTRADO -  Matricula = " & CampoZero, MsgBoxStyle.Critical, "ERRO 12819 - Lannelor vai ser Fechado") : End
                            End If
                            ReDim vDepNoPlano(9)
                            xDepPlano = 0
                            ' Lists the current dependents linked to each dependent line and
                            ' writes each CPF once per group, checked against vDepNoPlano.
                            For k2 = 1 To xPlanoSaude
                                Call Leitura_TabREG(xRow_CAD("registro"), 33, yCodPlano(k2), "", "", "", "", "", "", "", "", "", "")
                                For k1 = 0 To xTabREG.Rows.Count - 1
                                    xRow_REG = xTabREG.Rows(k1)
                                    ' A link counts when data1f is empty or zero, or when its
                                    ' year-month is before the payroll month.
                                    If Val(xRow_REG("data1f")) = 0 Or Val(Mid(xRow_REG("data1f"), 1, 6)) < FolhaUSU Then

                                        OK = 1
                                        Call Leitura_TabDEP(xRow_REG("ref1"), 0, "")
                                        If xTabDEP.Rows.Count = 0 Then
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            MsgBox("ERRO - DEPENDENTE NÃO ENCONTRADO" & Str(Acesso_TabDEP) & " Matricula = " & CampoZero, MsgBoxStyle.Critical, "ERRO 12819 - Lannelor vai ser Fechado") : End
                                        Else
                                            xRow_DEP = xTabDEP.Rows(0)
                                        End If
                                        '
                                        ' verificar se ja foi gravado
                                        For k4 = 1 To xDepPlano
                                            ' This check keeps a dependent linked to several lines
                                            ' in the same group from getting more than one
                                            ' infoDepSau.
                                            If xRow_DEP("cpf") = vDepNoPlano(k4) Then OK = 0
                                        Next
                                        If OK = 1 Then
                                            writer.WriteStartElement("infoDepSau")
                                            writer.WriteElementString("cpfDep", xRow_DEP("cpf"))
                                            ' 22/01/2016 corrigindo valor gravado no XML
                                            Total = 0
                                            ' The dependent's amount adds every share stored for
                                            ' that CPF in this group. For example, shares of 10000
                                            ' and 5000 give "00000150.00".
                                            For k4 = 1 To xDep_CPF
                                                If xRow_DEP("cpf") = Mid(vCPF_Dep(k4), 1, 11) Then Total = Total + Val(Mid(vCPF_Dep(k4), 12, 12))
                                            Next
                                            ZeroAntes(Total, 10) : writer.WriteElementString("vlrSaudeDep", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                                            writer.WriteEndElement()
                                            xDepPlano = xDepPlano + 1 : vDepNoPlano(xDepPlano) = xRow_DEP("cpf")
                                        End If
                                    End If
                                Next
                            Next

                        End If
                        ' Closes planSaude under the same condition that opened it, so the element
                        ' nesting stays balanced.
                        If zTit > 0 Or zDep > 0 Then writer.WriteEndElement() ' fecha planSaude


                        x = x + 1
                    Loop While x <= 9


                End If
                ' Closes infoIRComplem only if some section opened it, then closes the outer
                ' elements in the reverse order of their opening.
                If ControleR2299 = 1 Then writer.WriteEndElement() ' fecha infoIRComplem
                writer.WriteEndElement() ' fecha ideBenef

                writer.WriteEndElement() ' fecha evtPgtos
                writer.WriteEndElement() ' fecha eSocial
                writer.WriteEndElement() ' fecha evento

                ' The worker written last becomes the resume point for the next stage's filter on
                ' codigo1.
                eSocial_Etapas_1210 = xRow_CAD("registro")        ' codigo do trabalhador que mandou o s1210 para o eSocial
                eSocial_Etapas_Reg9 = xRow_CAD("registro") ' registro de controle
                ' Log line layout: "1210=" plus the six-digit worker code, padded with spaces to
                ' 50 characters, then the event Id.
                ELww = ELww + 1 : ZeroAntes(xRow_CAD("registro"), 6) : mWW(ELww) = "1210" & "=" & CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
                ' The eight-digit remittance access code is then placed after padding to 100
                ' characters, which links the log line back to the eSocial row.
                ZeroAntes(xRow_eSocial("acesso"), 8) : mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
            End If
        Next
        '
        writer.WriteEndDocument() : writer.Close()

        ' Any counted error discards the batch with a message and ends the program.
        If Erro_s1210 > 0 Then MsgBox("XML S1210 - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial") : End : Contador_1210 = -1
        ' If at least one event was written, the 1210 stage slot is counted. Otherwise the empty
        ' file is deleted and mWW2(210, 3) is incremented.
        If Contador_1210 > 0 Then Mat_eSocial_Etapas(52) = Mat_eSocial_Etapas(52) + 1 Else Kill(Arquivo) : mWW2(210, 3) = mWW2(210, 3) + 1
        ' Pops this routine from the trace stack, clamping at zero so the index never goes
        ' negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
