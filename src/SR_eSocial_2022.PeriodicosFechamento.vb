' Builds eSocial batch XML files for the current payroll period: S-1280 complementary period
' information, S-1298 reopening of periodic events and S-1299 closing of periodic events. Each
' routine pushes its name on the Declara.LocalPro trail and returns early unless
' Declara.eSocial_Layout1 is 0 or its own event code. It then opens an XmlTextWriter on
' Declara.Arquivo, writes the batch header, writes events whose Id is Declara.eSocial_ID from
' eSocial_Gerador_ID, logs a sent-file line in Declara.mWW and closes the writer. The file is
' deleted when the event counter ends at zero or below, and Declara.ELLocal is popped and clamped
' at zero before returning.
Imports System.Xml

Partial Module SR_eSocial_2022

    ''' <summary>
    ''' Writes one S-1280 event for each xTabeSocial row that matches the current payroll and whose
    ''' resultado marks it for sending, all in a single batch file.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_s1280()

        '20 12 2022 - Alterar o Programa para eLeitura de TabeSocial

        Declara.ELLocal = Declara.ELLocal + 1
        ' ELLocal is the depth of this trail, so every exit path below has to decrement it again
        ' or the trail drifts.
        Declara.LocalPro(Declara.ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S1280_Informacoes_Complementares"

        Dim eTipoInscricao As Short = 0
        Dim vlinha As Short = 0
        Dim l As Short = 0
        Dim m As Short = 0
        Dim n As Short = 0

        ' A value of 0 runs every event routine and any other value runs only the matching one.
        ' For example, 1299 makes this routine pop the trail and return without touching any file.
        If Declara.eSocial_Layout1 <> 0 And Declara.eSocial_Layout1 <> 1280 Then
            Declara.ELLocal = Declara.ELLocal - 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Exit Sub
        End If

        ' The counter is reset so the check after the loop counts only events written in this
        ' call.
        Declara.Contador_1280 = 0
        Declara.Contador_9991 = 0
        Declara.Mat_eSocial_Etapas(51) = 0

        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Montando os Arquivos XML de Remessa S1280")

        Dim eCampo As Short = 0

        Declara.nTABeSocial = 0

        Declara.wwsNew(100) = ""
        ' The loop below walks xTabeSocial, so this read has to come before it.
        SR_Leitura.Leitura_TabeSocial("0", "1280", 0, "0", "", Declara.FolhaUSU, "acesso")

        Declara.wwsNew(1) = ""
        SR_EvitaDUP.Evita_DUP_eSocial_Nome_XML(RTrim(Declara.Frm400x.lbl405b.Text), Declara.eSocial_Lote, "1280", 1, "1")

        ' With Nothing as the encoding, XmlTextWriter writes UTF-8.
        Dim xw As New XmlTextWriter(Declara.Arquivo, Nothing)

        SR_eSocial_2022.eSocial_XML_Cabecalho_EnviarLoteEventos(xw, "3")

        ' nl is the last row index. An empty table gives -1, so the loop never runs, Contador_1280
        ' stays 0 and the file is deleted at the end.
        Dim nl As Short = xTabeSocial.Rows.Count - 1
        n = 0

        While n <= nl
            xRow_eSocial = xTabeSocial.Rows(n)

            ' A row is used only if its folha equals FolhaUSU and either both or neither of the
            ' row's folhatipo and FolhaUSU_Tipo are "1". For example, folhatipo "1" with
            ' FolhaUSU_Tipo "M" is skipped.
            If xRow_eSocial.Item("folha") <> Declara.FolhaUSU Then
                eTipoInscricao = 0
            ElseIf xRow_eSocial.Item("folhatipo") = "1" And Declara.FolhaUSU_Tipo <> "1" Then
                eTipoInscricao = 0
            ElseIf xRow_eSocial.Item("folhatipo") <> "1" And Declara.FolhaUSU_Tipo = "1" Then
                eTipoInscricao = 0
            Else
                Declara.y = 0
                ' Only a resultado starting with "I" or "A" selects the row. Any other text,
                ' including an empty one, leaves eTipoInscricao at 0.
                If Mid(xRow_eSocial.Item("resultado"), 1, 1) = "I" Or Mid(xRow_eSocial.Item("resultado"), 1, 1) = "A" Then eTipoInscricao = 1 Else eTipoInscricao = 0
            End If

            If eTipoInscricao = 1 Then
                vlinha = vlinha + 1

                SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "2 = Iniciando o Processamento S-1280: ")

                xw.WriteStartElement("evento")

                ' Contador_9992 is not reset in this routine, so it keeps counting across calls.
                Declara.Contador_9992 = Declara.Contador_9992 + 1

                'S-1280
                Declara.Contador_1280 = Declara.Contador_1280 + 1
                ' The counter has just been incremented, so the first event is generated with 1.
                ' The resulting eSocial_ID is used for both the evento and the evtInfoComplPer Id.
                eSocial_Gerador_ID(Declara.Contador_1280)

                xw.WriteAttributeString("Id", Declara.eSocial_ID)

                xw.WriteStartElement("eSocial")
                xw.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtInfoComplPer/v_S_01_02_00")
                xw.WriteStartElement("evtInfoComplPer")
                xw.WriteAttributeString("Id", Declara.eSocial_ID)
                xw.WriteStartElement("ideEvento")

                'envio formal
                Dim vrecibo As Short = 0

                ' When an earlier receipt is found, the user chooses between an original and a
                ' rectification. No is the default button, so pressing Enter sends indRetif 1.
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(1280, 0, Declara.FolhaUSU, "") Then
                    Declara.Resposta = MsgBox("Encontramos Recibo do s" & "1280" & vbLf & vbLf & "Você deseja enviar uma RETIFICAÇÃO do s" & "1280", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12919: Confirme com MUITO CUIDADO")

                    If Declara.Resposta = vbYes Then vrecibo = 1
                End If

                If vrecibo = 0 Then
                    xw.WriteElementString("indRetif", "1")
                Else
                    xw.WriteElementString("indRetif", "2")
                    xw.WriteElementString("nrRecibo", xRow_eSocial2.Item("resultado"))
                End If

                ' Tipo "1" or "A" gives annual apuração with the year only. For example,
                ' FolhaUSU_DataI "202311" gives perApur "2023" for those types and "2023-11" for
                ' any other type.
                If Declara.FolhaUSU_Tipo = "1" Or Declara.FolhaUSU_Tipo = "A" Then
                    xw.WriteElementString("indApuracao", "2")
                    xw.WriteElementString("perApur", Mid(Declara.FolhaUSU_DataI, 1, 4))
                Else
                    xw.WriteElementString("indApuracao", "1")
                    xw.WriteElementString("perApur", Mid(Declara.FolhaUSU_DataI, 1, 4) & "-" & Mid(Declara.FolhaUSU_DataI, 5, 2))
                End If

                xw.WriteElementString("tpAmb", Declara.eSocial_Ambiente)
                xw.WriteElementString("procEmi", "1")
                xw.WriteElementString("verProc", Declara.Versao_Prog)
                xw.WriteEndElement()

                xw.WriteStartElement("ideEmpregador")
                ' For tpInsc "1" only the first 8 characters of cnpj are written, for "2" the full
                ' value is written, and any other type writes no nrInsc.
                xw.WriteElementString("tpInsc", xRow_EMP.Item("cnpj_tipo"))

                If xRow_EMP.Item("cnpj_tipo") = "1" Then
                    xw.WriteElementString("nrInsc", Mid(xRow_EMP.Item("cnpj"), 1, 8))
                ElseIf xRow_EMP.Item("cnpj_tipo") = "2" Then
                    xw.WriteElementString("nrInsc", xRow_EMP.Item("cnpj"))
                End If
                xw.WriteEndElement()

                'Ind. Substi. Patronal
                xw.WriteStartElement("infoSubstPatr")
                ' p1 is forced to 1, so infoSubstPatr is always closed here. Its WriteEndElement
                ' sits inside the If, so the closes at the end of the event depend on this branch
                ' running.
                Declara.p1 = 1

                If Declara.p1 = 1 Then
                    xw.WriteElementString("indSubstPatr", "1")
                    xw.WriteElementString("percRedContrib", "00.00")
                    xw.WriteEndElement()
                End If

                ' infoAtivConcom is written only for this client number, inside evtInfoComplPer
                ' after infoSubstPatr.
                If Declara.F10Cliente = 2515 Then
                    xw.WriteStartElement("infoAtivConcom")
                    xw.WriteElementString("fatorMes", "00.00")
                    xw.WriteElementString("fator13", "00.00")
                    xw.WriteEndElement()
                End If

                ' These three calls close evtInfoComplPer, eSocial and evento, in that order.
                xw.WriteEndElement()
                xw.WriteEndElement()
                xw.WriteEndElement()


                'ARQUIVOS ENVIADOS
                '1280=000000
                Declara.ELww = Declara.ELww + 1
                ' ELww grows by one per event, so each event gets its own mWW slot instead of
                ' overwriting the previous one.
                Declara.mWW(Declara.ELww) = "1280" & "=" & "000000"
                ' The line layout is the code field padded to column 50, then eSocial_ID padded to
                ' column 100, then CampoZero. Space throws on a negative count, so each prefix
                ' must stay within its column.
                Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(50 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.eSocial_ID

                ' ZeroAntes is called with the row's acesso and width 8 before CampoZero is
                ' appended.
                SubRot.ZeroAntes(xRow_eSocial.Item("acesso"), 8)

                Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(100 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.CampoZero


            End If
            n = n + 1
        End While


        ' WriteEndDocument also closes the elements left open by the batch header.
        xw.WriteEndDocument()
        xw.Close()

        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")

        If m > 0 Then
            MsgBox("XML S1280 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Declara.Contador_1280 = -1
        End If

        ' With no event written, the empty batch file is removed and mWW2(200, 3) is counted.
        ' Otherwise step 51 of Mat_eSocial_Etapas is counted.
        If Declara.Contador_1280 <= 0 Then
            Kill(Declara.Arquivo)

            Declara.mWW2(200, 3) = Declara.mWW2(200, 3) + 1

        Else
            Declara.Mat_eSocial_Etapas(51) = Declara.Mat_eSocial_Etapas(51) + 1
        End If


        ' The trail is popped here to balance the push at entry.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes one S-1298 reopening event for the payroll period. No rows are filtered, so exactly
    ''' one event is always produced.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1298_Reabertura_Eventos_Periodicos()


        'V02.03 (26/02/2021)
        '- Alterações nos eventos S-1298, S-1299, S-1300 e S-1280.

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_2022_S1298_Reabertura_Eventos_Periodicos"

        Dim eTipoInscricao As Short = 0
        Dim vlinha As Short = 0
        Dim l As Short = 0
        Dim m As Short = 0

        If Declara.eSocial_Layout1 <> 0 And Declara.eSocial_Layout1 <> 1298 Then
            Declara.ELLocal = Declara.ELLocal - 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Exit Sub
        End If

        Declara.Contador_1298 = 0

        Dim eCampo As Short = 0

        SR_EvitaDUP.Evita_DUP_eSocial_Nome_XML(RTrim(Declara.Frm400x.lbl405b.Text), Declara.eSocial_Lote, "1298", 1, "1")

        ' The writer opens the name set up by Evita_DUP_eSocial_Nome_XML for event 1298.
        Dim xw As New XmlTextWriter(Declara.Arquivo, Nothing)

        SR_eSocial_2022.eSocial_XML_Cabecalho_EnviarLoteEventos(xw, "3")

        '***********************************************
        'S-1298 - Reabertura dos Eventos Periodicos

        Declara.y = 0


        'Meta no Lote de eventos S-1298
        xw.WriteStartElement("evento")
        ' Contador_1298 was reset to 0 above, so it becomes 1 here and the event ID is generated
        ' with 1.
        Declara.Contador_1298 = Declara.Contador_1298 + 1

        eSocial_Gerador_ID(Declara.Contador_1298)

        xw.WriteAttributeString("Id", Declara.eSocial_ID)


        xw.WriteStartElement("eSocial")

        xw.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtReabreEvPer/v_S_01_02_00")


        xw.WriteStartElement("evtReabreEvPer") '1
        xw.WriteAttributeString("Id", Declara.eSocial_ID)
        xw.WriteStartElement("ideEvento")

        ' The period rules match S-1280, with tipo "1" or "A" giving the year only and any other
        ' tipo giving YYYY-MM.
        If Declara.FolhaUSU_Tipo = "1" Or Declara.FolhaUSU_Tipo = "A" Then
            xw.WriteElementString("indApuracao", "2")
            xw.WriteElementString("perApur", Mid(Declara.FolhaUSU_DataI, 1, 4))
        Else
            xw.WriteElementString("indApuracao", "1")
            xw.WriteElementString("perApur", Mid(Declara.FolhaUSU_DataI, 1, 4) & "-" & Mid(Declara.FolhaUSU_DataI, 5, 2))
        End If
        xw.WriteElementString("tpAmb", Declara.eSocial_Ambiente)
        xw.WriteElementString("procEmi", "1")
        xw.WriteElementString("verProc", Declara.Versao_Prog)
        xw.WriteEndElement()

        'Ide. Empregador
        SR_EvitaDUP.EvitaDUP_eSocial_XML_9991_IdeEmpregador(xw)


        ' This closes evtReabreEvPer. WriteEndDocument then closes eSocial, evento and the header
        ' elements.
        xw.WriteEndElement()
        xw.WriteEndDocument()
        xw.Close()

        'ARQUIVOS ENVIADOS
        '1298=YYYYMM
        '
        Declara.ELww = 1

        ' ELww is set to 1, so this line overwrites the first slot. For example, FolhaUSU_DataI
        ' "202311" gives "1298=202311" before padding.
        Declara.mWW(Declara.ELww) = "1298" & "=" & Mid(Declara.FolhaUSU_DataI, 1, 6)
        Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(50 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.eSocial_ID
        SubRot.ZeroAntes(xRow_eSocial.Item("acesso"), 8)

        Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(100 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.CampoZero

        Declara.eTry = 229996

        If m > 0 Then
            MsgBox("XML S1298 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Declara.Contador_1298 = -1
        End If


        ' Contador_1298 was set to 1 above, so the file is kept unless the counter has been
        ' lowered in the meantime.
        If Declara.Contador_1298 <= 0 Then
            Kill(Declara.Arquivo)
        Else
        End If


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes one S-1299 closing event whose infoFech flags declare which event groups were sent
    ''' for the period.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1299_Fechamento_Eventos_Periodicos()

        'V02.03 (26/02/2021)
        '- Alterações nos eventos S-1298, S-1299, S-1300 e S-1280.

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_2022_S1299_Fechamento_Eventos_Periodicos"

        Dim eTipoInscricao As Short = 0
        Dim vlinha As Short = 0
        Dim l As Short = 0
        Dim m As Short = 0

        If Declara.eSocial_Layout1 <> 0 And Declara.eSocial_Layout1 <> 1299 Then
            Declara.ELLocal = Declara.ELLocal - 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Exit Sub
        End If

        Declara.Contador_1299 = 0

        Dim eCampo As Short = 0

        SR_EvitaDUP.Evita_DUP_eSocial_Nome_XML(RTrim(Declara.Frm400x.lbl405b.Text), Declara.eSocial_Lote, "1299", 1, "1")

        ' The writer opens the name set up by Evita_DUP_eSocial_Nome_XML for event 1299.
        Dim xw As New XmlTextWriter(Declara.Arquivo, Nothing)
        Declara.eTry = 6600
        SR_eSocial_2022.eSocial_XML_Cabecalho_EnviarLoteEventos(xw, "3")

        '***********************************************
        'S-1299 - Fechamento dos Eventos Periodicos

        Declara.y = 0

        'Meta no Lote de eventos S-1299
        xw.WriteStartElement("evento")
        Declara.Contador_1299 = Declara.Contador_1299 + 1

        eSocial_Gerador_ID(Declara.Contador_1299)

        xw.WriteAttributeString("Id", Declara.eSocial_ID)


        xw.WriteStartElement("eSocial")
        xw.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtFechaEvPer/v_S_01_02_00")
        Declara.eTry = 6610

        xw.WriteStartElement("evtFechaEvPer") '1
        xw.WriteAttributeString("Id", Declara.eSocial_ID)
        xw.WriteStartElement("ideEvento")
        If Declara.FolhaUSU_Tipo = "1" Or Declara.FolhaUSU_Tipo = "A" Then
            xw.WriteElementString("indApuracao", "2")
            xw.WriteElementString("perApur", Mid(Declara.FolhaUSU_DataI, 1, 4))
        Else
            xw.WriteElementString("indApuracao", "1")
            xw.WriteElementString("perApur", Mid(Declara.FolhaUSU_DataI, 1, 4) & "-" & Mid(Declara.FolhaUSU_DataI, 5, 2))
        End If
        xw.WriteElementString("tpAmb", Declara.eSocial_Ambiente)
        xw.WriteElementString("procEmi", "1")
        xw.WriteElementString("verProc", Declara.Versao_Prog)
        xw.WriteEndElement()

        'Ide. Empregador
        SR_EvitaDUP.EvitaDUP_eSocial_XML_9991_IdeEmpregador(xw)

        Leitura_TabREG(0, 24, 1, "", "", "", "", "", "", "", "", "", "acesso DESC")


        xw.WriteStartElement("infoFech") '2
        '-----------
        Dim pRRR As String = ""
        Dim passW As String = ""
        Dim vPassagem As Short = 0

        ' A non-empty lbl408b sets vPassagem, which forces evtRemun, evtPgtos and evtInfoComplPer
        ' to "N". pRRR is filled only in that same case.
        If Trim(Declara.Frm400x.lbl408b.Text) <> "" Then
            vPassagem = 1
            pRRR = Trim(Declara.Frm400x.lbl408b.Text)
        End If

        'S1200 - Remunerações

        '29 12 2022
        If F10CliN = 99655 And Empresa_Numero = 56 And FolhaUSU = 202312 Then
            ' This fixed client, company and period combination writes "N" regardless of the
            ' label.
            xw.WriteElementString("evtRemun", "N")
        Else
            ' Since pRRR is non-empty only when vPassagem is 1, evtRemun is "S" exactly when the
            ' label is empty and the combination above does not match.
            If vPassagem = 1 Then
                xw.WriteElementString("evtRemun", "N")
            Else
                If RTrim(pRRR) <> "" Then
                    xw.WriteElementString("evtRemun", "N")
                Else
                    xw.WriteElementString("evtRemun", "S")
                End If
            End If
        End If

        'S-1210 - Pagamentos

        '29 12 2022
        If F10CliN = 655 And Empresa_Numero = 56 And FolhaUSU = 202312 Then
            ' evtPgtos is "N" for the two listed combinations, when the label is set, or when
            ' FolhaUSU_Tipo is "1". Tipo "A" is not excluded, so it gives "S".
            xw.WriteElementString("evtPgtos", "N")
        ElseIf Declara.F10CliN = 2039 And Declara.Empresa_Numero = 55 And Declara.FolhaUSU = "202312" Then
            xw.WriteElementString("evtPgtos", "N")
        Else
            If vPassagem = 1 Then
                xw.WriteElementString("evtPgtos", "N")
            ElseIf Declara.FolhaUSU_Tipo = "1" Then 'ABR
                xw.WriteElementString("evtPgtos", "N")
            Else
                xw.WriteElementString("evtPgtos", "S")
            End If
        End If
        '-----------

        xw.WriteElementString("evtComProd", "N")
        ' evtComProd and this flag are always written as "N".
        xw.WriteElementString("evtContratAvNP", "N")

        ' Val returns 0 for non-numeric text, so an empty Empresa_Atual gives k = 0.
        Declara.k = CLng(Val(Declara.Empresa_Atual))

        If vPassagem = 1 Then
            xw.WriteElementString("evtInfoComplPer", "N")
        Else

            ' evtInfoComplPer is "S" only for the listed client and company combinations. Client
            ' 614 qualifies for any k. Client 1666 qualifies for every k except 24 to 26 and 28 to
            ' 34, so k = 27 or k = 0 gives "S".
            If Declara.F10Cliente = 480 And (Declara.k = 1 Or Declara.k = 102) Then
                xw.WriteElementString("evtInfoComplPer", "S")
            ElseIf (F10CliN = 2515 And k = 1) Or (F10CliN = 698 And k = 30) Or F10CliN = 614 Or _
                        ((F10CliN = 1666) And (k <> 24 And k <> 25 And k <> 26 And k <> 28 And k <> 29 And k <> 30 And k <> 31 And k <> 32 And k <> 33 And k <> 34)) Or (F10CliN = 1577 And k = 1) Then
                xw.WriteElementString("evtInfoComplPer", "S")
            Else
                xw.WriteElementString("evtInfoComplPer", "N")
            End If
        End If


        If xRow_EMP.Item("simples") = "3" Then
            'MEI
        End If

        '2
        xw.WriteEndElement()

        '1
        xw.WriteEndElement()

        ' This closes eSocial, after infoFech and evtFechaEvPer were closed just above. The next
        ' call closes evento.
        xw.WriteEndElement()

        xw.WriteEndElement()

        'ARQUIVOS ENVIADOS
        '1299=YYYYMM
        Declara.ELww = 1

        ' As in S-1298, the sent line goes into slot 1 with the first six characters of
        ' FolhaUSU_DataI after "1299=".
        Declara.mWW(Declara.ELww) = "1299" & "=" & Mid(Declara.FolhaUSU_DataI, 1, 6)
        Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(50 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.eSocial_ID
        SubRot.ZeroAntes(xRow_eSocial.Item("acesso"), 8)

        Declara.mWW(Declara.ELww) = RTrim(Declara.mWW(Declara.ELww)) & Space(100 - Len(RTrim(Declara.mWW(Declara.ELww)))) & Declara.CampoZero
        '
        Declara.eTry = 229996


        ' This closes the remaining header elements and completes the document before the file is
        ' released.
        xw.WriteEndDocument()
        xw.Close()

        If m > 0 Then
            MsgBox("XML S1299 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Declara.Contador_1299 = -1
        End If


        ' Contador_1299 was set to 1 when the event was written, so the file is deleted only if
        ' the counter drops to zero or below.
        If Declara.Contador_1299 <= 0 Then
            Kill(Declara.Arquivo)
        End If

        ' The trail is popped here to balance the push at entry.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0

    End Sub

End Module
