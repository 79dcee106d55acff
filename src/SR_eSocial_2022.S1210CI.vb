' Builds the eSocial S-1210 payment-event batch XML for the contributors of the current payroll
' (FolhaUSU), and routes the worker S-1210 to a routine chosen by payroll period. The contributor
' routine walks the xTabeSocial rows of that payroll. It filters them by release status and, when
' ELCI is set, by the selected mCI codes, then writes one evento per contributor with one infoPgto
' per branch whose total is nonzero. The routines share module state: the ELLocal/LocalPro
' procedure-name stack, pushed on entry and popped on each exit; the Contador_1210/Contador_9992
' counters, which stage 1 resets; CampoZero as the output of ZeroAntes; and mWW, where each
' generated event Id is recorded.
Partial Module SR_eSocial_2022

    Public Sub Gravacao_eSocial_2022_S1210_CI(ByVal wEtapa As Short)
        ' Pushes this routine's name onto the LocalPro stack; both exit paths below pop it again
        ' and clamp the index at zero.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_2022_S1210_CI"
        Dim conta, pWww As Short
        Dim wProto As Short
        Dim wConta As Short
        Dim wVlRem_Trab_Ate_o_Dia_15, wVlRem_Trab_do_dia_16_ate_Final_Mes As Integer
        Dim wVlIR As Integer
        Dim wVerbaCi As Short
        Dim wFolha_Anual As Short
        Dim xProxCI As Integer
        Dim wVlPgto(9999) As Integer
        Dim wwRes(9999) As Short


        ' Layout filter: 0 means every layout runs, so this routine continues only for 0 or 1210;
        ' the early exit must pop ELLocal like the normal end does.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1210 Then
            ELLocal -= 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If
        '-----------------------------------------------------------------------------------------------------------------------------------------
        'Recibo_Retorno
        '-----------------------------------------------------------------------------------------------------------------------------------------
        If wEtapa = 1 Then
            ' Only stage 1 restarts the counters, so later stages keep numbering events where the
            ' previous stage stopped.
            Contador_1210 = 0 'Contador de Registros
            Contador_9992 = 0 'Contador de Registros
            Mat_eSocial_Etapas(52) = 0
        End If

        Dim wAchei_Recibo As Short = 0

        Leitura_TabeSocial("0", "1210", 0, "0", "C", FolhaUSU, "codigo1")
        wwsNew(1) = ""
        EvitaDUP_Aviso_em_Processamento(1, "Montando os Arquivos XML de Remessa S1210 - Etapa = " & Str(wEtapa))

        '-----------------------------------------------------------------------------------------------------------
        'Select Cadastro de Centro de Custo x Verba
        If ELselVerbas = 0 Then
            ' The verb matrix is filled only when ELselVerbas shows it is still empty.
            Preenche_Matriz_TabVERBA()
        End If
        '---------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------------
        Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "1210", wEtapa, "1")
        ' No encoding is passed, so XmlTextWriter writes UTF-8; the file stays open until the
        ' Close after the loop.
        Dim xncampo As New System.Xml.XmlTextWriter(Arquivo, Nothing)   'Create an XML File
        eSocial_XML_Cabecalho_EnviarLoteEventos(xncampo, "3")
        '-----------------------------------------------------------------------------------------------------------
        'CI
        For x As Short = 0 To xTabeSocial.Rows.Count - 1
            xRow_eSocial = xTabeSocial.Rows(x)
            '---------------------------------------------------------------------------
            '---------------------------------------------------------------------------
            If (xRow_eSocial!folha <> FolhaUSU) Then
                wProto = 0
            Else
                y = 0
                wProto = Funcao_eSocial_Remessa_Liberada()
                '------------------------------------------------------------------
                If ELCI > 0 Then
                    ' With a contributor selection active, the batch is capped at 50 events; Exit
                    ' For still reaches the document close below.
                    If Contador_1210 >= 50 Then Exit For
                End If
                '------------------------------------------------------------------
                If wProto = 1 Then
                    ' When a selection exists, a released row is kept only if some mCI entry's
                    ' first 6 characters equal codigo1 numerically, e.g. "000123..." matches
                    ' codigo1 123.
                    If ELCI > 0 Then
                        wProto = 0
                        For CI As Short = 1 To ELCI
                            If Val(Mid$(mCI(CI), 1, 6)) = xRow_eSocial!codigo1 Then
                                wProto = 1
                                Exit For
                            End If
                        Next
                    End If
                End If
                '------------------------------------------------------------------
                If wProto = 1 Then
                    Leitura_tabci(xRow_eSocial!codigo1)
                    If xtabci.Rows.Count > 0 Then
                        xRow_CI = xtabci.Rows(0)
                    Else
                        ' A contributor code without a tabci record only raises a message here;
                        ' the row is still processed below.
                        MSGBOX_ROTINA("9999", "84939")
                    End If
                End If
                '------------------------------------------------------------------
            End If
            '---------------------------------------------------------------------------------------------------
            If wProto = 1 Then
                xncampo.WriteStartElement("evento")
                Contador_9992 += 1
                Contador_1210 += 1
                Leitura_tabci(xRow_eSocial!codigo1)
                xRow_CI = xtabci.Rows(0)

                eSocial_Gerador_ID(Contador_1210)
                '-----------------------------------------------------------------------------------------------------------
                'WRITE nos ARQUIVOS PS, TX, CS 
                If xProxCI <> xRow_eSocial!codigo1 Then
                    conta = 0
                End If
                xProxCI = xRow_eSocial!codigo1
                xncampo.WriteAttributeString("Id", eSocial_ID)
                xncampo.WriteStartElement("eSocial")
                xncampo.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtPgtos/v_S_01_02_00")
                '--------------------------------------------------------------------------------------------------
                xncampo.WriteStartElement("evtPgtos")
                xncampo.WriteAttributeString("Id", eSocial_ID)
                '--------------------------------------------------------------------------------------------------
                xncampo.WriteStartElement("ideEvento")
                Dim wwTipo As Short = 0
                eTry = 1123
                ' If an existing receipt is found and the user confirms, the event becomes a
                ' rectification (indRetif 2) carrying nrRecibo; otherwise it is an original
                ' (indRetif 1).
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, xRow_CI!acesso, FolhaUSU, "C") Then
                    Resposta = MsgBox(("Encontramos Recibo do s" & Trim(Str(eSocial_Layout1)) & " para este Contribuinte" & vbLf & vbLf & "Você deseja enviar uma RETIFICAÇÃO do s" & Trim(Str(eSocial_Layout1)) & vbLf & vbLf & "Funcionário: " & CampoZero & "-") + xRow_CI!nome, vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                    If Resposta = vbYes Then
                        wwTipo = 1
                    End If
                End If
                If wwTipo = 0 Then
                    xncampo.WriteElementString("indRetif", "1")
                Else
                    xncampo.WriteElementString("indRetif", "2")
                    xncampo.WriteElementString("nrRecibo", xRow_eSocial2!resultado)
                End If

                '---------------------------
                '27/06/2016 - Problema com Rescisão
                nTABeSocial = 0

                ' FolhaUSU_DataI is read as yyyymm..., e.g. "20220315" gives perApur "2022-03".
                xncampo.WriteElementString("perApur", Mid$(FolhaUSU_DataI, 1, 4) & "-" & Mid$(FolhaUSU_DataI, 5, 2))
                xncampo.WriteElementString("tpAmb", eSocial_Ambiente)
                xncampo.WriteElementString("procEmi", "1")
                xncampo.WriteElementString("verProc", Versao_Prog)
                xncampo.WriteEndElement()
                '--------------------------------------------------------------------------------------------------
                xncampo.WriteStartElement("ideEmpregador")
                xncampo.WriteElementString("tpInsc", xRow_EMP!cnpj_tipo)

                ' For tpInsc 1 only the first 8 characters of the CNPJ (its root) are sent; tpInsc
                ' 2 sends the whole number.
                If xRow_EMP!cnpj_tipo = "1" Then
                    xncampo.WriteElementString("nrInsc", Mid$(xRow_EMP!cnpj, 1, 8))
                ElseIf xRow_EMP!cnpj_tipo = "2" Then
                    xncampo.WriteElementString("nrInsc", xRow_EMP!cnpj)
                End If
                xncampo.WriteEndElement()
                '--------------------------------------------------------------------------------------------------
                xncampo.WriteStartElement("ideBenef")
                xncampo.WriteElementString("cpfBenef", xRow_CI!cpf)

                Dim wSituacao As String = ""
                Leitura_tabcim(0, xRow_CI!acesso, FolhaUSU, "acesso")

                wVlRem_Trab_Ate_o_Dia_15 = 0
                wVlIR = 0

                For z2 = 0 To xTabcim.Rows.Count - 1
                    xRow_CIm = xTabcim.Rows(z2)
                    w1 = xRow_CIm!valor
                    If xRow_CI!categoria = 15 Then
                        w1 = Int(w1 * 0.2)
                    End If
                    wVlRem_Trab_Ate_o_Dia_15 = wVlRem_Trab_Ate_o_Dia_15 + w1 - xRow_CIm!valorinss - xRow_CIm!valorir - xRow_CIm!valoriss
                    wVlIR = wVlIR + xRow_CIm!valorir
                Next
                ' ReDim clears both per-branch arrays for each contributor, so totals never carry
                ' over from the previous one.
                ReDim wVlPgto(9999)
                ReDim wwRes(9999)
                For z1 = 0 To xTabcim.Rows.Count - 1
                    xRow_CIm = xTabcim.Rows(z1)
                    If xRow_CIm.IsNull("filial") Then
                        z2 = 0
                    Else
                        ' The branch index comes from the first 4 characters of filial; a null or
                        ' zero filial falls back to CNPJ characters 9-12, the company's own branch
                        ' number.
                        z2 = Val(Mid$(xRow_CIm!filial, 1, 4))
                    End If
                    If z2 = 0 Then
                        z2 = Val(Mid$(xRow_EMP!cnpj, 9, 4))
                    End If

                    '---------------------------------------------------------------------------------------------------
                    w1 = xRow_CIm!valor
                    If xRow_CI!categoria = 15 Then
                        ' Category 15 pays 20% of valor, rounded half up, e.g. valor 1003 gives
                        ' Int(200.6 + 0.5) = 201.
                        w1 = Int((w1 * 0.2) + 0.5)
                    End If
                    '---------------------------------------------------------------------------------------------------
                    wVlPgto(z2) = wVlPgto(z2) + w1
                    '-------------------------------------------------------------------------------------------------------------------------------------------
                    If xRow_CI!categoria = 15 Then
                        w1 = Int(((xRow_CIm!valorpensao * 15) / 25) + 1 / 2)
                        w2 = xRow_CIm!valorpensao - w1
                    End If
                    '-------------------------------------------------------------------------------------------------------------------------------------------
                    If xRow_CIm.IsNull("filial") Then
                        wwRes(z2) = Val(Mid$(xRow_EMP!cnpj, 13, 2))
                    Else
                        If Val(Mid$(xRow_CIm!filial, 5, 2)) = 0 Then
                            wwRes(z2) = Val(Mid$(xRow_EMP!cnpj, 13, 2))
                        Else
                            wwRes(z2) = Val(Mid$(xRow_CIm!filial, 5, 2))
                        End If
                    End If
                Next

                '----------------------------------------------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------------------------------------------
                wSituacao = "1"
                ' The label and GoTo form a loop over branch indexes 1 to 9999; an index of 0 is
                ' never written.
                z1 = 1
Gravacao_eSocial_2022_12_idRRA:
                '---------------------------------------------------------------------------------------------------
                If wVlPgto(z1) <> 0 Then
                    xncampo.WriteStartElement("infoPgto")
                    '-------------------------------------------------------------------
                    '23/07/2020 - Dezembro -> Data Fatal não pode ser no Dia 31 (Nos Casos de Férias )
                    If FolhaUSU_Tipo <> "1" Then
                        xncampo.WriteElementString("dtPgto", Mid$(FolhaUSU_DataF, 1, 4) & "-" & Mid$(FolhaUSU_DataF, 5, 2) & "-" & Mid$(FolhaUSU_DataF, 7, 2))
                    Else
                        If Mid$(FolhaUSU_DataF, 5, 2) = "12" Then
                            xncampo.WriteElementString("dtPgto", Mid$(FolhaUSU_DataF, 1, 4) & "-" & Mid$(FolhaUSU_DataF, 5, 2) & "-" & "20")
                        Else
                            xncampo.WriteElementString("dtPgto", Mid$(FolhaUSU_DataF, 1, 4) & "-" & Mid$(FolhaUSU_DataF, 5, 2) & "-" & Mid$(FolhaUSU_DataF, 7, 2))
                        End If
                    End If
                    '-------------------------------------------------------------------
                    xncampo.WriteElementString("tpPgto", wSituacao)

                    p1 = 0

                    ' Type "1" sends only the year as perRef, e.g. "2022"; other types send
                    ' yyyy-mm. wSituacao is always "1" here, so the block always runs.
                    If wSituacao <> "3" Then
                        If FolhaUSU_Tipo = "1" Then
                            xncampo.WriteElementString("perRef", Mid$(FolhaUSU_DataI, 1, 4))
                        Else
                            xncampo.WriteElementString("perRef", Mid$(FolhaUSU_DataI, 1, 4) & "-" & Mid$(FolhaUSU_DataI, 5, 2))
                        End If
                        '---------------------------------

                    End If
                    '---------------------------------------------------------------------------------------------------
                    '---------------------------------------------------------------------------------------------------
                    ZeroAntes(xRow_eSocial!codigo1, 6)
                    wwsNew(10) = CampoZero

                    conta += 1
                    ZeroAntes(conta, 2)

                    CampoZero = wwsNew(10) & CampoZero
                    xncampo.WriteElementString("ideDmDev", CampoZero)
                    '----------------------------------------------------------------------------------


                    ZeroAntes(wVlPgto(z1), 8)
                    xncampo.WriteElementString("vrLiq", Mid$(CampoZero, 1, 6) & "." & Mid$(CampoZero, 7, 2))
                    xncampo.WriteEndElement()
                End If
                z1 += 1
                '------------------------------------------------------------------------------------------------
                If z1 <= 9999 Then
                    GoTo Gravacao_eSocial_2022_12_idRRA
                End If
                '---------------------------------------------------------------------------------------------------
                '---------------------------------------------------------------------------------------------------
                xncampo.WriteEndElement()
                xncampo.WriteEndElement()
                xncampo.WriteEndElement()
                xncampo.WriteEndElement()
                ELww += 1

                ZeroAntes(xRow_CI!acesso, 6)
                ' Fixed-column record: "1210=" plus the 6-digit acesso, eSocial_ID starting at
                ' column 51, and the 8-digit event-table acesso starting at column 101.
                mWW(ELww) = "1210=" & CampoZero
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
                ZeroAntes(xRow_eSocial!acesso, 8)
                mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
                '-----------------------------------------------------------------------------------------------------------
            End If
        Next
        xncampo.WriteEndDocument()
        xncampo.Close()
        EvitaDUP_Aviso_em_Processamento(0, "")
        If wConta > 0 Then
            MsgBox("XML S1210 - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial")
            End
            Contador_1210 = -1
        End If

        ' A file with no events is deleted and counted in mWW2(210,3); otherwise stage slot 52
        ' records one more generated file.
        If Contador_1210 <= 0 Then
            Kill(Arquivo)
            mWW2(210, 3) += 1
        Else
            Mat_eSocial_Etapas(52) += 1
        End If
        '-----------------------------------------------------------------------------------------------------
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho(ByVal wEtapa As Short)
        ' FolhaUSU is a yyyymm number: periods from January 2024 onward use the 2024 layout
        ' routine, and earlier ones use the 2023 routine.
        If FolhaUSU >= 202401 Then
            SR_eSocial_2024.Gravacao_eSocial_2024_S1210_Remuneracao_Trabalhador(wEtapa)
        Else
            Gravacao_eSocial_2023_S1210_Remuneracao_Trabalhador(wEtapa)
        End If
    End Sub
End Module
