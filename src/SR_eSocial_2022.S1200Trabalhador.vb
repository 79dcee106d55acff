Imports System.Xml
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Sockets
Partial Module SR_eSocial_2022

    ''' <summary>
    ''' Writes one S-1200 XML batch for the current payroll (FolhaUSU). wEtapa 1 starts a fresh run;
    ''' later stages continue after the last registration already written.
    ''' </summary>
    Sub Gravacao_eSocial_2022_S1200_Remuneracao_Trabalhador(wEtapa As Short)

        '1200:  Remuneração de Trabalhador

        ELLocal += 1
        ' LocalPro/ELLocal work as a call-trace stack; every exit path must decrement ELLocal
        ' again.
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S1200_Remuneracao_Trabalhadior"

        ' Runs only when no layout filter is set (0) or the filter is 1200.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1200 Then
            ELLocal -= 1
            Exit Sub
        End If

        Dim II As Short
        Dim J As Short
        Dim I As Short
        Dim k As Short
        Dim acheiReg As Integer
        Dim xOK As Short
        Dim xREGdiasW As Short
        Dim FolhaW As Short
        Dim Tem0150_Periodo_Ja_Expirado As Short
        Dim NaoEnviar_POR_Recibo As Short
        Dim Wcta01 As Short
        Dim wDtAssConv As String
        Dim RespostaW As Short
        Dim wSemTotais As Short
        Dim wTotOutrEmpr As Integer
        Dim wTemTotais As Boolean



''A1209 A1306 A1402 Caso a remuneração não tenham valores a declarar pode-se omitir o grupo itensRemun, não inclua tags sem valor.
''A1313 Os Valores abaixo do último nível dos grupos itensRemun devem ser > 0(zero). Exclua do XML as tags que possuírem valor 0(zero).


        If wEtapa = 1 Then
            ' Only the first stage resets the run counters; later stages add to them.
            Contador_1200 = 0
            Contador_9991 = 0
            Mat_eSocial_Etapas(51) = 0

        End If
        ' Wcta01 counts blocking errors for this batch; any value above zero stops the program at
        ' the end.
        Wcta01 = 0

        Call Verifica_QTD_Filiais()

        nTABeSocial = 0
        wwsNew(100) = ""
        Call Leitura_TabeSocial("0", "1200", 0, "0", "", FolhaUSU, "codigo1")
        wwsNew(1) = ""

        Call Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "1200", wEtapa, "1")
        Dim xmlw1 As XmlTextWriter
        ' Passing Nothing as the encoding makes the writer use UTF-8.
        xmlw1 = New XmlTextWriter(Arquivo, Nothing)
        Try

        Call eSocial_XML_Cabecalho_EnviarLoteEventos(xmlw1, "3")

        If ELselREG > 0 Then
            If ELselREG > 50 Then
            End If
        End If

        For I = 0 To xTabeSocial.Rows.Count - 1
            xRow_eSocial = xTabeSocial.Rows(I)
            ' Rows from another payroll are skipped, and payroll type "1" must match on both the
            ' row and the current payroll.
            If xRow_eSocial.Item("folha") <> FolhaUSU Then
                k = 0
            ElseIf xRow_eSocial.Item("folhatipo") = "1" And FolhaUSU_Tipo <> "1" Then
                k = 0
            ElseIf xRow_eSocial.Item("folhatipo") <> "1" And FolhaUSU_Tipo = "1" Then
                k = 0
            Else
                y = 0
                k = Funcao_eSocial_Remessa_Liberada()
                If ELselREG > 0 Then
                    ' With a manual selection, the loop stops once as many events as selected
                    ' registrations have been written.
                    If Contador_1200 >= ELselREG Then Exit For
                End If

                ' Resume point: eSocial_Etapas_1200 is set to the last registration written in
                ' this stage, so a later stage skips every row up to it and continues after it.
                If xRow_eSocial.Item("codigo1") <= eSocial_Etapas_1200 Then k = 0

                If k = 1 Then
                    If ELselREG > 0 Then
                        k = 0
                        ' mselREG(1..ELselREG) holds the selected registrations; a row outside the
                        ' list is skipped.
                        For J = 1 To ELselREG
                            If mselREG(J) = xRow_eSocial.Item("codigo1") Then
                                k = 1
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

            ' Rows flagged "C" are never sent, whatever the earlier checks decided.
            If xRow_eSocial.Item("flag1") = "C" Then k = 0

            If k = 1 Then
                Tem0150_Periodo_Ja_Expirado = 0
                acheiReg = 0

                Call Leitura_TABCAD_1REG(xRow_eSocial.Item("codigo1"))

                ' A registration missing from the cadastre blocks the whole batch, not just this
                ' worker.
                If xTabCAD.Rows.Count = 0 Then
                    k = 0
                    Call ZeroAntes(xRow_eSocial.Item("codigo1"), 6)
                    MsgBox("Matricula " & CampoZero & " NÃO encontrada." & vbCrLf & "Não seria Contribuinte Individual?", vbInformation, "ERRO 12343: Remessa NÃO será enviada")
                    Wcta01 = Wcta01 + 1
                Else
                    ' Dates are yyyymmdd strings, so this text comparison is chronological;
                    ' workers terminated before 20180430 are never sent.
                    If xRow_CAD.Item("situacao") = "D" And xRow_CAD.Item("datademissao") < "20180430" Then k = 0
                    ' Workers terminated in the payroll month itself are skipped here unless their
                    ' category is 722.
                    If xRow_CAD.Item("situacao") = "D" And Mid(xRow_CAD.Item("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And xRow_CAD.Item("esocial_tab01_categoriaw") <> 722 Then k = 0

                    ' Workers admitted after the end of the payroll period are skipped.
                    If xRow_CAD.Item("dataadmissao") > FolhaUSU_DataF Then k = 0
                End If
            End If

            If k = 1 Then
                Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                Call EvitaDUP_Aviso_em_Processamento(1, "eSocial - Remessa s1210 - Registro: " & CampoZero)
                Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, FolhaUSU_Tipo, "")
                ' Totals fallback order: the current payroll type, then "F", then "R" only for
                ' workers terminated before this month or in this month with category 722. The
                ' same order is repeated below and both places must stay alike.
                If xTabTOTAL.Rows.Count = 0 And FolhaUSU_Tipo = "N" Then
                    Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "F", "")
                    If xTabTOTAL.Rows.Count = 0 Then
                        If xRow_CAD.Item("situacao") = "D" Then
                            If Mid(xRow_CAD.Item("datademissao"), 1, 6) < Mid(FolhaUSU_DataI, 1, 6) Or (Mid(xRow_CAD.Item("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And xRow_CAD.Item("esocial_tab01_categoriaw") = 722) Then
                                Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "R", "")
                            End If
                        End If
                    End If
                End If

                If xTabTOTAL.Rows.Count = 0 Then
                    If (FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1") And xRow_CAD.Item("esocial_tab01_categoriaw") Then            'Incluído para testes
                    Else
                        ' Last fallback is type "A"; if that is also empty the worker is skipped
                        ' with a message, but Wcta01 is not raised, so the batch still goes out.
                        Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "A", "")

                        If xTabTOTAL.Rows.Count = 0 Then
                            Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                            MsgBox("NÃO ENCONTRADO TOTAIS - NÃO SERÁ ENVIADO" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD.Item("nome"), vbInformation, "Mensagem 12290 - Lannelor - eSocial")
                            k = 0
                        End If
                    End If
                End If
            End If

            If k = 1 Then
                FolhaW += 1
                ' A batch holds at most 50 events; the 51st eligible worker ends the loop before
                ' any element is opened for it, and is picked up by the next stage through the
                ' resume point.
                If Contador_1200 = 50 Then
                    k = 0
                    Exit For
                End If

                xmlw1.WriteStartElement("evento")
                Contador_9992 = Contador_9992 + 1
                Contador_1200 += 1
                Call eSocial_Gerador_ID(Contador_1200)

                xmlw1.WriteAttributeString("Id", eSocial_ID)

                xmlw1.WriteStartElement("eSocial")
                xmlw1.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtRemun/v_S_01_02_00")

                xmlw1.WriteStartElement("evtRemun")

                xmlw1.WriteAttributeString("Id", eSocial_ID)

                xmlw1.WriteStartElement("ideEvento")

                NaoEnviar_POR_Recibo = 0
                ' Once the user answers Yes, RespostaW keeps 6 for the rest of the run, so later
                ' workers who also have a receipt are sent as rectifications without asking again.
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU_Tipo) = True Then
                    If RespostaW = 6 Then
                        NaoEnviar_POR_Recibo = 1
                    Else
                        Resposta = MsgBox("Encontramos Recibo do s" & Trim(Str(eSocial_Layout1)) & " para este Funcionário" & vbLf & vbLf & "Você deseja enviar uma RETIFICAÇÃO do s" & Trim(Str(eSocial_Layout1)) & vbLf & vbLf & "Funcionário: " & CampoZero & "-" & xRow_CAD.Item("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                        If Resposta = 6 Then
                            RespostaW = 6
                            NaoEnviar_POR_Recibo = 1
                        End If
                    End If
                End If

                If NaoEnviar_POR_Recibo = 0 Then
                    xmlw1.WriteElementString("indRetif", "1")
                Else
                    xmlw1.WriteElementString("indRetif", "2")
                    ' A rectification needs the earlier receipt number, which is read from
                    ' xRow_eSocial2; it must hold that worker's row when this line runs.
                    xmlw1.WriteElementString("nrRecibo", xRow_eSocial2.Item("resultado"))
                End If

                '2021 -  A440 - Remuneração no mês de retorno ao trabalho
                '        Deve-se informar os valores das verbas referentes a todo o mês em "remunPerApur".

                If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
                    ' Types "1" and "A" are reported per year: perApur is the year only, e.g.
                    ' "2022", and is omitted before 201901.
                    xmlw1.WriteElementString("indApuracao", "2")
                    If FolhaUSU >= 201901 Then
                        xmlw1.WriteElementString("perApur", Mid(FolhaUSU_DataI, 1, 4))
                    End If
                Else
                    xmlw1.WriteElementString("indApuracao", "1")
                    ' Monthly period from the yyyymmdd start date: 20220301 gives "2022-03".
                    xmlw1.WriteElementString("perApur", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
                End If

                xmlw1.WriteElementString("tpAmb", eSocial_Ambiente)
                xmlw1.WriteElementString("procEmi", "1")
                xmlw1.WriteElementString("verProc", Versao_Prog)

                xmlw1.WriteEndElement()

                wwsNew(1) = "1200"

                Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(xmlw1)

                xmlw1.WriteStartElement("ideTrabalhador")

                xmlw1.WriteElementString("cpfTrab", xRow_CAD.Item("cpf"))

                '2021 - A473 Tag <infoMV >

                Call Leitura_TabREG(xRow_CAD.Item("registro"), "0026", "0001", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count > 0 Then
                    wTotOutrEmpr = 0
                    ' This pass only adds up other-employer income; the second pass below writes
                    ' the rows. Both passes must keep the same period and company filters, or the
                    ' indMV total will not match the rows listed.
                    For z2 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z2)
                        ' FolhaUSU is a yyyymm number, so a row counts when the payroll month
                        ' falls inside data1i..data1f.
                        If FolhaUSU >= Val(xRow_REG.Item("data1i")) And FolhaUSU <= Val(xRow_REG.Item("data1f")) Then
                            ' Only the first 8 CNPJ digits (the company root) are compared, so
                            ' branches of the employer itself are never counted as another
                            ' employer.
                            If Mid(xRow_EMP.Item("cnpj"), 1, 8) <> Mid(xRow_REG.Item("campotxt16"), 1, 8) Then
                                wTotOutrEmpr = wTotOutrEmpr + Val(xRow_REG.Item("campotxt24"))
                            End If
                        End If
                    Next
                    If wTotOutrEmpr > 0 Then
                        xmlw1.WriteStartElement("infoMV")

                        ' The ceiling comes from the highest INSS bracket that is filled in; if
                        ' none is above zero, ValorTetoInss keeps whatever value it already had.
                        If Tabela_Inss6 > 0 Then
                            ValorTetoInss = Tabela_Inss6
                        ElseIf Tabela_Inss5 > 0 Then
                            ValorTetoInss = Tabela_Inss5
                        ElseIf Tabela_Inss4 > 0 Then
                            ValorTetoInss = Tabela_Inss4
                        ElseIf Tabela_Inss3 > 0 Then
                            ValorTetoInss = Tabela_Inss3
                        ElseIf Tabela_Inss2 > 0 Then
                            ValorTetoInss = Tabela_Inss2
                        ElseIf Tabela_Inss1 > 0 Then
                            ValorTetoInss = Tabela_Inss1
                        End If

                        ' indMV 3 when the other-employer income alone is above the ceiling,
                        ' otherwise 2.
                        If wTotOutrEmpr > ValorTetoInss Then
                            xmlw1.WriteElementString("indMV", "3")
                        Else
                            xmlw1.WriteElementString("indMV", "2")
                        End If

                    End If

                    For z2 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(z2)
                        If FolhaUSU >= Val(xRow_REG.Item("data1i")) And FolhaUSU <= Val(xRow_REG.Item("data1f")) Then
                            If Mid(xRow_EMP.Item("cnpj"), 1, 8) <> Mid(xRow_REG.Item("campotxt16"), 1, 8) Then
                                xmlw1.WriteStartElement("remunOutrEmpr")
                                xmlw1.WriteElementString("tpInsc", "1")
                                xmlw1.WriteElementString("nrInsc", xRow_REG.Item("campotxt16"))
                                ' Categories above 1000 carry a 201000 offset: 201101 - 201000 =
                                ' 101, written as three digits.
                                w1s = xRow_CAD.Item("esocial_tab01_categoriaw")
                                If Val(w1s) > 1000 Then
                                    w1 = Val(w1s) - 201000
                                    Call ZeroAntes(w1, 3)
                                    w1s = CampoZero
                                End If

                                If xRow_CAD.Item("esocial_tab01_categoria") = 201101 Then CampoZero = "101"
                                xmlw1.WriteElementString("codCateg", w1s)
                                Call ZeroAntes(Val(xRow_REG.Item("campotxt24")), 8) 'Chave 31 para 26/02/2019
                                ' campotxt24 holds the amount in cents: padded to "00123456" it is
                                ' written as "001234.56".
                                xmlw1.WriteElementString("vlrRemunOE", Mid(CampoZero, 1, 6) & "." & Mid(CampoZero, 7, 2))
                                xmlw1.WriteEndElement()

                            End If
                        End If
                    Next
                    ' infoMV is closed only when it was opened above, i.e. when the other-employer
                    ' total is above zero.
                    If wTotOutrEmpr > 0 Then
                        xmlw1.WriteEndElement()
                    End If

                End If

                ' Category 111 gets infoInterm with the worked days read from movement type 3.
                If xRow_CAD.Item("esocial_tab01_categoriaw") = 111 Then
                    xmlw1.WriteStartElement("infoInterm")
                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 3, FolhaUSU_Tipo, 0, "", -1, "")
                    ' With no movement the day count defaults to 5.
                    xREGdiasW = 5
                    If xTabMOV.Rows.Count > 0 Then
                        xRow_MOV = xTabMOV.Rows(0)
                        ' qtd / 800 gives days, e.g. 4000 gives 5; assignment to Short rounds a
                        ' fraction to the nearest even integer.
                        xREGdiasW = xRow_MOV.Item("qtd") / 800
                    Else
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                    End If

                    ' The day count never goes above 30.
                    If xREGdiasW > 30 Then xREGdiasW = 30

                    If xREGdiasW < 10 Then
                        Call ZeroAntes(xREGdiasW, 1)
                    Else
                        Call ZeroAntes(xREGdiasW, 2)
                    End If

                    xmlw1.WriteElementString("dia", CampoZero)
                    xmlw1.WriteEndElement()
                End If

                xmlw1.WriteEndElement()

                wSemTotais = 0
                ' When no pay items were selected, the pay item matrix is loaded in full before
                ' itensRemun reads it.
                If ELselVerbas = 0 Then
                    Call Preenche_Matriz_TabVERBA()
                End If

                '2021 -  A441 - Na remuneração de trabalhador licenciado /afastado / cessão com ônus para o cessionário consulte tambem mensagem Ac441
                '        No mês de retorno de trabalhador licenciado / afastado / cessão, a remuneração do mês de retorno a atividade normal 
                '        do trabalhador deve ser informada no evento de apuração do mês de retorno em "remunOutrEmpr" ou "infoMV/remunOutrEmpr"
                '        em qualquer retorno do trabalhador de licença/afastamento/cessão e na volta antecipada de férias. 
                '        Nos example 3, 4 e 5 o trabalhador retornou em julho 11 (onze) dias afastados(o mês de julho foi declarado inteiro) 
                '        e em outubro 6(seis) dias afastados (o mês de outubro foi declarado inteiro).
                '20/12/2021 - Alterei o Tipo de Folha PLR (4) para Mensal (4) - Ver cad_totais_Coletivo

                Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, FolhaUSU_Tipo, "")
                ' Read the totals again so xRow_TOTAL holds the row whose amounts are written;
                ' unlike the eligibility step, type "1" does not try the "F" and "R" fallbacks
                ' here.
                If xTabTOTAL.Rows.Count = 0 And FolhaUSU_Tipo <> "1" Then
                    Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "F", "")
                    If xTabTOTAL.Rows.Count = 0 Then
                        If xRow_CAD.Item("situacao") = "D" Then
                            If Mid(xRow_CAD.Item("datademissao"), 1, 6) < Mid(FolhaUSU_DataI, 1, 6) Or (Mid(xRow_CAD.Item("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And xRow_CAD.Item("esocial_tab01_categoriaw") = 722) Then
                                Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "R", "")
                            End If
                        End If
                    End If
                End If
                If xTabTOTAL.Rows.Count > 0 Then
                    xRow_TOTAL = xTabTOTAL.Rows(0)
                Else
                    '2021 -  A441 - Na remuneração de trabalhador licenciado /afastado / cessão com ônus para o cessionário consulte tambem mensagem Ac441
                    '        No mês de retorno de trabalhador licenciado / afastado / cessão, a remuneração do mês de retorno a atividade normal 
                    '        do trabalhador deve ser informada no evento de apuração do mês de retorno em "remunOutrEmpr" ou "infoMV/remunOutrEmpr"
                    '        em qualquer retorno do trabalhador de licença/afastamento/cessão e na volta antecipada de férias. 
                    '        Nos example 3, 4 e 5 o trabalhador retornou em julho 11 (onze) dias afastados(o mês de julho foi declarado inteiro) 
                    '        e em outubro 6(seis) dias afastados (o mês de outubro foi declarado inteiro).
                    '20/12/2021 - Alterei o Tipo de Folha PLR (4) para Mensal (4) - Ver cad_totais_Coletivo

                    Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "A", "")
                    If xTabTOTAL.Rows.Count = 0 Then
                        If FolhaUSU_Tipo <> "1" Then
                            Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                            MsgBox("Totalização Folha Tipo " & FolhaUSU_Tipo & " NÃO encontrada - Avise ao SUPORTE" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD.Item("nome"), vbInformation, "Mensagem 12678 - Lannelor - eSocial")
                            Wcta01 = Wcta01 + 1
                        Else
                            ' For type "1" a worker without totals still gets the event, but
                            ' infoPerApur is left out (OK is forced to 0 below).
                            wSemTotais = 1
                        End If
                    Else
                        xRow_TOTAL = xTabTOTAL.Rows(0)
                    End If

                End If

                wTemTotais = xTabTOTAL.Rows.Count > 0

                'Se alterar este bloco de programação tem que COPIAR para o S1200

                'Pegar Verba no Cadastro Verba - Vai ter que ser retirado para os eventos de Loopings  

                Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "verba")

                xOK = 0
                xmlw1.WriteStartElement("dmDev")

                ' ideDmDev is the registration plus a two-digit suffix: 123 padded to six digits
                ' gives "00012300".
                Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                If F10Cliente = 1625 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And xRow_CAD.Item("registro") = 102 Then
                    CampoZero = CampoZero & "01"
                Else
                    CampoZero = CampoZero & "00"
                End If
                xmlw1.WriteElementString("ideDmDev", CampoZero)

                ' Same 201000 offset as in remunOutrEmpr.
                w1s = xRow_CAD.Item("esocial_tab01_categoriaw")
                If Val(w1s) > 1000 Then
                    w1 = Val(w1s) - 201000
                    Call ZeroAntes(w1, 3)
                    w1s = CampoZero
                End If

                If xRow_CAD.Item("esocial_tab01_categoria") = 201101 Then CampoZero = "101"

                xmlw1.WriteElementString("codCateg", w1s)

                OK = 0
                ' infoPerApur is written for active workers and for workers whose termination
                ' month is after the payroll month.
                If xRow_CAD.Item("situacao") <> "D" Or (xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) > FolhaUSU) Then OK = 1

                ' Also for a termination in this month when the category is 722, or when the
                ' payroll type is "1".
                If OK = 0 And xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) = FolhaUSU And xRow_CAD.Item("esocial_tab01_categoriaw") = 722 Then OK = 1
                If OK = 0 And FolhaUSU_Tipo = "1" And xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) = FolhaUSU Then OK = 1


                'Tem funcionários que não entraram no TOTAIS.
                If wSemTotais = 1 Then OK = 0

                ' Type "1" with category 722 never gets infoPerApur, even when the checks above
                ' allowed it.
                If FolhaUSU_Tipo = "1" And xRow_CAD.Item("esocial_tab01_categoriaw") = 722 Then OK = 0                'Retirado em 03/06/2019

                If OK = 1 Then
                    xOK = 1

                    xmlw1.WriteStartElement("infoPerApur")
                    Call Gravacao_eSocial_S1200_ideEstabLot(xmlw1)
                    ' The ideEstabLot helper reports its error count in ww1(0); read it right
                    ' after the call, since the next helper overwrites ww1.
                    Wcta01 = Wcta01 + ww1(0)
                    xmlw1.WriteStartElement("remunPerApur")
                    w1 = xRow_CAD.Item("esocial_tab01_categoriaw")
                    If w1 > 1000 Then w1 = w1 - 201000

                    ' Customer and company overrides for matricula. Only the first matching branch
                    ' runs, and some of them write no matricula at all.
                    If F10Cliente = 616 And Val(Mid(Empresa_Atual, 1, 4)) = 64 And xRow_CAD.Item("registro") = 24 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call Cliente_999999_Codigo_Especial()
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1019 And Val(Mid(Empresa_Atual, 1, 4)) = 4 And xRow_CAD.Item("registro") = 679 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call Cliente_999999_Codigo_Especial()
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1815 And Val(Mid(Empresa_Atual, 1, 4)) = 12 And (xRow_CAD.Item("registro") = 178 Or xRow_CAD.Item("registro") = 189) Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call Cliente_999999_Codigo_Especial()
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2527 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And (xRow_CAD.Item("registro") = 22 Or xRow_CAD.Item("registro") = 22) Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call Cliente_999999_Codigo_Especial()
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1625 And Val(Mid(Empresa_Atual, 1, 4)) = 1 And xRow_CAD.Item("registro") = 102 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1666 And Val(Mid(Empresa_Atual, 1, 4)) = 29 And (xRow_CAD.Item("registro") = 11 Or xRow_CAD.Item("registro") = 35) Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1975 And Empresa_Numero = 6 Then        'Não aceitam 0053 para cima
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        CampoZero = "CI" & CampoZero
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2428 And Empresa_Numero = 6 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2538 And Empresa_Numero = 1 And xRow_CAD.Item("registro") = 3 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2538 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1566 And Empresa_Numero = 2 And (xRow_CAD.Item("registro") = 127 Or xRow_CAD.Item("registro") = 146) Then        'Não utilizam           
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1800 And Empresa_Numero = 1 And xRow_CAD.Item("registro") = 1000 Then        'Envia  
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1651 And Empresa_Numero = 2 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1790 And Empresa_Numero = 10 And xRow_CAD.Item("registro") = 1 Then        'Coloquei 06/08/2020
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1798 And Empresa_Numero = 1 And xRow_CAD.Item("registro") = 15 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1975 And Empresa_Numero = 8 And xRow_CAD.Item("registro") = 1 Then     '10/06/2020 - Parar de colocar C
                        CampoZero = "001"
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1975 And Empresa_Numero = 1 And xRow_CAD.Item("registro") = 4 Then     '10/06/2020 - Parar de colocar C
                    ElseIf F10Cliente = 1975 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2541 Then     '04/05/2021 - Parar de colocar C
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 316 Then     '04/05/2021 - Parar de colocar C
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1907 Then     '04/05/2021 - Parar de colocar C
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2520 Then     '17/06/2021 - Parar de colocar C
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 801 Then     '08/07/2021 - Parar e colocar CI
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 1907 Then     '08/07/2021 - Parar e colocar CI
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 2265 And Empresa_Numero = 4 And xRow_CAD.Item("registro") = 1 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    ElseIf F10Cliente = 698 And Empresa_Numero = 44 And xRow_CAD.Item("registro") = 5 Then
                        xmlw1.WriteElementString("matricula", "DIR1")
                    ElseIf F10Cliente = 2265 And Empresa_Numero <> 4 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)

                    ElseIf F10Cliente = 1975 And Val(Empresa_Atual) = 6 Then

                    ElseIf F10Cliente = 1937 And Empresa_Numero = 17 Then                'Coloquei em 04/03/2021 - Na RAIS começou a aceitar letras.
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)                    'Devo lembrar que foi solicitação do Tribunal Superior do Trabalho que a coloquei
                        xmlw1.WriteElementString("matricula", CampoZero)

                    ElseIf w1 <> 721 And w1 <> 722 And w1 <> 723 Then        '21/08/2020 - Não estava enviando sem Matricula para não criar rubricas erradas.
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call Cliente_999999_Codigo_Especial()
                        If Trim(CampoZero) <> "" And Mid(CampoZero, 1, 1) <> "*" Then
                            xmlw1.WriteElementString("matricula", CampoZero)
                        End If
                    Else        '721 - Tinha código especial que deveria ser enviado sem matrícula.

                        Call Cliente_999999_Codigo_Especial()
                        If Trim(CampoZero) <> "" And Mid(CampoZero, 1, 1) <> "*" Then
                            xmlw1.WriteElementString("matricula", CampoZero)
                        End If
                    End If

                    ' These overrides run after the chain above and do not depend on which branch
                    ' of it matched.
                    If F10Cliente = 2022 And Empresa_Numero = 3 And xRow_CAD.Item("registro") = 100 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    End If

                    If F10Cliente = 2358 And Empresa_Numero = 1 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        xmlw1.WriteElementString("matricula", CampoZero)
                    End If

                    ' The class value itself is written, so indSimples is only ever "3" here.
                    If xRow_EMP.Item("simples") = "2" And Val(eSocial_ClassTrib) = "3" Then
                        Call ZeroAntes(Val(eSocial_ClassTrib), 1)
                        xmlw1.WriteElementString("indSimples", CampoZero)
                    End If


                    Call Gravacao_eSocial_S1200_itensRemun(xmlw1)

                    ' ww1 is read again here because itensRemun overwrote what ideEstabLot left in
                    ' it.
                    Tem0150_Periodo_Ja_Expirado = ww1(1)
                    acheiReg = ww1(0)

                    '2021 -  A441 - Na remuneração de trabalhador licenciado /afastado / cessão com ônus para o cessionário consulte tambem mensagem Ac441
                    '        No mês de retorno de trabalhador licenciado / afastamento / cessão, a remuneração do mês de retorno a atividade normal
                    '        do trabalhador deve ser informada no evento de apuração do mês de retorno em "remunOutrEmpr" ou "infoMV/remunOutrEmpr"
                    '        em qualquer retorno do trabalhador de licença/afastamento/cessão e na volta antecipada de férias.

                    If xRow_TOTAL.Item("valor_base_fgts_acidente") > 0 Or xRow_TOTAL.Item("valor09") > 0 Then

                        Call Gravacao_eSocial_S1200_Remuneracao_Trabalhador_itensRemun(xmlw1)

                    End If

                    '2021 -  A442 - Trabalhador Avulso
                    'Alimentado no S1210

                    'A1314 - Categoria 701 ou 721 ou 722 ou 723: é possível que existam alguns valores zerados nos grupos detalhamento de percepções (infoPercepcao) e detalhamento de descontos(infoDesconto). Entretanto, o último nível destes grupos deverá ser > 0(zero).

                    '2021 -  A443 - Dupla filiação

                    '2021 -  A444 - Trabalhador com multiplas categorias
                    '               Sobre os campos de valores expressos em dinheiro como "vrSalFx", "vrRemun" e outros:
                    '               Para aqueles trabalhadores que possuírem múltiplos vínculos empregatícios onde deve ocorrer o preenchimento do evento
                    '               S-1200(Ambiente > Empregadores > Informações para Cálculo da Remuneração) para ambas as modalidades(vínculos) de contratação(Ex: CLT / Estatuário), 
                    '               os valores informados para o vínculo / categoria CLT não podem ser informados também na categoria Avulso.
                    '               Por isso os valores de remuneração no(s) evento(s) de Remuneração Avulsa(S-1210) não podem coincidir com o valor de remuneração para o mesmo mês 
                    '               de referência no evento de Remuneração de trabalhador(S-1200).

                    w1 = xRow_CAD.Item("esocial_tab01_categoriaw")
                    If w1 > 1000 Then w1 = w1 - 201000

                    ' Exposure grade is omitted for categories 721, 722, 723 and 901.
                    If w1 <> 721 And w1 <> 722 And w1 <> 723 And w1 <> 901 Then
                        xmlw1.WriteStartElement("infoAgNocivo")

                        w1 = xRow_TOTAL.Item("agentenocivo")
                        'Texto Original: O valor do campo grauExp é determinado de acordo com a orientação contida no Perfil Profissiográfico Previdenciário(PPP)(grau de exposição ao agente nocivo).
                        'Códigos Válidos: 1 .. 3: constate no Perfil Profissiográfico Previdenciário(PPP).
                        'Obs.: De acordo com a informação da legislação de Segurança e Saúde no Trabalho sobre a classificação do estabelecimento quanto ao ramo de atividade, 
                        'consulte o quadro I da NR-4 e a convenção 148 da OIT para escolher o Grau de Risco de acidente do trabalho.
                        '1.Legal:
                        '1.1.Normativo:
                        '"O PPP poderá ser emitido pela empresa no caso de não existir laudo técnico de condições ambientais do trabalho, respeitados os prazos de validade previstos na legislação previdenciária."
                        '(Artigo 257, § 11, da Instrução Normativa INSS/PRES nº 45, de 2010)
                        If w1 >= 5 Then w1 = w1 - 4
                        If w1 = 0 Then w1 = 1
                        Call ZeroAntes(w1, 1)
                        xmlw1.WriteElementString("grauExp", CampoZero)
                        xmlw1.WriteEndElement()

                    End If

                    xmlw1.WriteEndElement()

                    xmlw1.WriteEndElement()

                End If

                'Se Rescisão Complementar
                If xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) < FolhaUSU Then
                    xOK = 1
                    ' Switching nTabREG to 6 sends this read into xTabREG6; the previous value is
                    ' parked in Declara.k and must be restored before any other TabREG read.
                    Declara.k = nTabREG
                    nTabREG = 6

                    Call Leitura_TabREG(0, "35", Mid(FolhaUSU_DataI, 1, 4), "", "", "", "", "", "", "", "", "", "acesso DESC")
                    ' With no agreement date for the year the event is still written, but Wcta01
                    ' blocks the batch at the end; so does a No at the confirmation.
                    If xTabREG6.Rows.Count = 0 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        MsgBox("Rescisão Complementar Matricula " & CampoZero & vbCrLf & "Precisa informar a Data Assinatura da Convenção" & vbCrLf & "Botão eSocial depois Menu G-9-D", vbInformation, "Mensagem 14333: Remessa s1200 NÃO vai ser Enviada")
                        Wcta01 = Wcta01 + 1
                    Else
                        xRow_REG6 = xTabREG6.Rows(0)

                        wDtAssConv = Mid(xRow_REG6.Item("data1i"), 1, 4) & "-" & Mid(xRow_REG6.Item("data1i"), 5, 2) & "-" & Mid(xRow_REG6.Item("data1i"), 7, 2)

                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call BarraData(xRow_REG6.Item("data1i"), "I")
                        Resposta = MsgBox("Rescisão Complementar Matricula " & CampoZero & vbCrLf & "Data Assinatura da Convenção: " & wd & vbCrLf & "Confirma?  Para alterar Botão eSocial depois Menu G-9-D", vbQuestion + vbYesNo, "Mensagem 14334: Remessa s1200")
                        If Resposta <> 6 Then
                            Wcta01 = Wcta01 + 1
                        End If

                    End If
                    nTabREG = Declara.k


                    'Rescisão
                    xmlw1.WriteStartElement("infoPerAnt")
                    xmlw1.WriteStartElement("ideADC")
                    ' dtAcConv uses the agreement date read and confirmed above: data1i 20210915
                    ' gives 2021-09-15.
                    xmlw1.WriteElementString("dtAcConv", wDtAssConv)
                    xmlw1.WriteElementString("tpAcConv", "D")

                    If F10Cliente = 716 Then
                        Declara.k = xRow_CAD.Item("sindicatow")
                        If Declara.k = 2 Or Declara.k = 4 Or Declara.k = 5 Then wDtAssConv = "2019-01-20"
                        If Declara.k = 3 Or Declara.k = 6 Then wDtAssConv = "2019-06-20"
                    End If

                    xmlw1.WriteElementString("dsc", "Dissidio Resolvido em Mes Posterior")
                    xmlw1.WriteElementString("remunSuc", "N")
                    xmlw1.WriteStartElement("idePeriodo")


                    '12.1 Regras de validação Layout S-1.1:
                    'A6298
                    'Para trabalhador regido pela CLT, a data no formato AAAA-MM de 'perRef' deve ser posterior ou igual a 2002-01.
                    'Para trabalhador avulso, a data no formato AAAA de 'perRef' deve ser posterior ou igual a 2020.

                    If xRow_CAD.Item("esocial_tab01_categoriaw") < 900 Then
                        xmlw1.WriteElementString("perRef", Mid(xRow_CAD.Item("datademissao"), 1, 4) & "-" & Mid(xRow_CAD.Item("datademissao"), 5, 2))
                    End If


                    Call Gravacao_eSocial_S1200_ideEstabLot(xmlw1)

                    Wcta01 = Wcta01 + ww1(0)

                    xmlw1.WriteStartElement("remunPerAnt")
                    w1 = xRow_CAD.Item("esocial_tab01_categoriaw")
                    If w1 > 1000 Then w1 = w1 - 201000
                    ' Unlike infoPerApur, 723 here gets a matricula from the special-code routine,
                    ' and no client overrides apply.
                    If w1 <> 721 And w1 <> 722 And w1 <> 901 Then
                        Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                        Call Cliente_999999_Codigo_Especial()
                        xmlw1.WriteElementString("matricula", CampoZero)

                        If xRow_EMP.Item("simples") = "2" And Val(eSocial_ClassTrib) = 3 Then
                            xmlw1.WriteElementString("indSimples", "3")
                        End If

                    End If

                    Call Gravacao_eSocial_S1200_itensRemun(xmlw1)
                    w1 = xRow_CAD.Item("esocial_tab01_categoriaw")
                    If w1 > 1000 Then w1 = w1 - 201000

                    If w1 <> 721 And w1 <> 722 And w1 <> 723 And w1 <> 901 Then
                        xmlw1.WriteStartElement("infoAgNocivo")

                        If wTemTotais Then w1 = xRow_TOTAL.Item("agentenocivo") Else w1 = Val(Preenche_Campo(xRow_CAD, "agentenocivow"))
                        'Texto Original: O valor do campo grauExp é determinado de acordo com a orientação contida no Perfil Profissiográfico Previdenciário(PPP)(grau de exposição ao agente nocivo).
                        'Códigos Válidos: 1 .. 3: constate no Perfil Profissiográfico Previdenciário(PPP).
                        'Obs.: De acordo com a informação da legislação de Segurança e Saúde no Trabalho sobre a classificação do estabelecimento quanto ao ramo de atividade, 
                        'consulte o quadro I da NR-4 e a convenção 148 da OIT para escolher o Grau de Risco de acidente do trabalho.
                        '1.Legal:
                        '1.1.Normativo:
                        '"O PPP poderá ser emitido pela empresa no caso de não existir laudo técnico de condições ambientais do trabalho, respeitados os prazos de validade previstos na legislação previdenciária."
                        '(Artigo 257, § 11, da Instrução Normativa INSS/PRES nº 45, de 2010)
                        If w1 >= 5 Then w1 = w1 - 4
                        If w1 = 0 Then w1 = 1
                        Call ZeroAntes(w1, 1)
                        xmlw1.WriteElementString("grauExp", CampoZero)
                        xmlw1.WriteEndElement()
                    End If

                    xmlw1.WriteEndElement()

                    xmlw1.WriteEndElement()
                    xmlw1.WriteEndElement()
                    xmlw1.WriteEndElement()

                End If

                If xOK = 1 Then
                    xmlw1.WriteEndElement()
                End If

                'Tem que ficar em  Outra parte
                II = 0
                ' II always stays 0 on this customer branch, so only the checkbox turns on
                ' infoComplCont.
                y = F10Cliente
                If II = 0 And y = 1815 And Val(Mid(Empresa_Atual, 1, 4)) = 12 Then
                    If xRow_CAD.Item("registro") = 178 Or xRow_CAD.Item("registro") = 189 Then II = 0
                End If

                If Frm400x.chk407.Checked = True Then II = 1
                If II = 1 Then
                    xmlw1.WriteStartElement("infoComplCont")

                    Call Leitura_TabFuncao(xRow_CAD.Item("funcaow"))
                    ' The worker's function must exist: with an empty table, Rows(0) throws and
                    ' the batch is never finished.
                    xRow_Funcao = xtabFuncao.Rows(0)

                    xmlw1.WriteElementString("codCBO", xRow_Funcao.Item("cbo"))
                    xmlw1.WriteEndElement()
                End If

                xmlw1.WriteEndElement()

                xmlw1.WriteEndElement()

                xmlw1.WriteEndElement()

                xmlw1.WriteEndElement()

                If k = 1 Then
                    ' Store the resume point only after the event is fully written, so the next
                    ' stage does not emit this worker twice.
                    eSocial_Etapas_1200 = xRow_CAD.Item("registro")
                    ELww = ELww + 1
                    Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                    ' Log line layout: "1200=" plus the registration, the event Id starting at
                    ' column 51, and the 8-digit access key starting at column 101.
                    mWW(ELww) = "1200=" & CampoZero
                    mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID

                    Call ZeroAntes(xRow_eSocial.Item("acesso"), 8)
                    mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero

                End If

            End If
        Next I
        Catch
            xmlw1.Close()
            Throw
        End Try

        ' The writer is closed before the error check, so the file is complete even when the
        ' program then ends.
        xmlw1.WriteEndDocument()

        xmlw1.Close()

        ' Any blocking error counted in Wcta01 (missing cadastre, missing totals, missing or
        ' refused agreement date, helper errors) stops the whole program with End after the file
        ' is closed, so no partial batch goes out.
        If Wcta01 > 0 Then
            MsgBox("XML S1200 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Contador_1200 = -1
        End If

        ' A batch with no events is deleted and counted in mWW2(200, 3); otherwise
        ' Mat_eSocial_Etapas(51) counts one more file produced.
        If Contador_1200 <= 0 Then
            Kill(Arquivo)
            mWW2(200, 3) = mWW2(200, 3) + 1
        Else
            Mat_eSocial_Etapas(51) = Mat_eSocial_Etapas(51) + 1
        End If

        ELLocal -= 1
        ' Keeps the trace index from going negative if the stack got out of step.
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
