' Builds the eSocial S-1005 batch XML (establishment table events) from pending tabesocial rows,
' writing one evento per accepted row. The routine checks the selected layout and loads filiais
' and parameters. It then decides whether the batch covers filiais (F) or tomadores (T), queries
' pending rows, opens an XmlTextWriter on Arquivo, and writes the header, the events and the
' closing tags. It relies on module-level state such as xRow_EMP, xRow_Filial, xRow_TOMA,
' wwsNew(1), CampoZero, CampoNumero, the counters and the ELLocal/LocalPro trace stack. The file
' is deleted when no event was written.
Imports System.Xml
Imports System.Math
Partial Module SR_eSocial_2022


    Public Sub Gravacao_eSocial_2022_S1005_Estabelecimentos(ByVal TipoOperacao As String)
        Dim wTpInsc As String
        Dim Acesso As Short = 0
        Dim EL1st As Short = 0
        Dim wtfilho As Short = 0

        Dim TemosFilial_TEM_And_TOMA_KO As Short = 0 'Tem Filial e Tem Toma
        Dim w1q As String

        ' Runs only when no specific layout is chosen (0) or S-1005 is chosen; otherwise the
        ' counter is reset so callers see zero events.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1005 Then
            Contador_1005 = 0
            Exit Sub
        End If

        ' Pushes a trace entry; the normal exit paths below pop it and clamp ELLocal at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S1005_Estabelecimentos_Obras"

        Frm200_Mensagem1("Aguarde:  Montando os Arquivos XML de Remessa S1005")
        Frm300x.Visible = False

        Contador_1005 = 0
        Contador_9991 = 0
        Frm200x.PBar2.Visible = False
        Frm200x.lblContador.Visible = False

        Acesso_TabFilial = 0
        Leitura_TabFilial("")
        ' With no filial rows the value is 1, so filial batches report the company CNPJ as is;
        ' above 1, nrInsc is built from the company root plus the filial suffix.
        If xTabFilial.Rows.Count = 0 Then
            TemosFilial_TEM_And_TOMA_KO = 1 'ERRO. Vai ser uma Filial Fake (sem cnpj)
        Else
            TemosFilial_TEM_And_TOMA_KO = xTabFilial.Rows.Count - 1
            TemosFilial_TEM_And_TOMA_KO = xTabFilial.Rows.Count 'Vai nas FILIAIS e TOMADORES
        End If

        eSocial_Leitura_Tabreg_op1_101()
        w1q = ""
        ' Single-line If/Else If chain: when mPara1(4) is not "S" the batch is filial; otherwise
        ' chk432 gives F and chk439 gives T, with chk432 checked first.
        If mPara1(4) <> "S" Then w1q = "F" Else If Frm400x.chk432.Checked = True Then w1q = "F" Else If Frm400x.chk439.Checked = True Then w1q = "T" '------- Não é Remessa e personalizada - (Filial ou Tomador)
        If w1q <> "F" And w1q <> "T" Then  'Novamente nao tem tipo de Remessa (F) Filial ou (T) Tomador
            MsgBox("Precisa Definir se a Remessa é de Filial ou Tomador", vbInformation + vbOKOnly, "Mensagem 14865: Atenção Remessa NÃO vai ser enviada")
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ' Picks S-1005 rows whose resultado does not contain ".<ambiente>." for the current
        ' environment, newest acesso first; quotes in the environment are doubled.
        SQLTEXTO = "SELECT * FROM tabesocial WHERE layout = '1005' and resultado not LIKE '%." & Replace(eSocial_Ambiente, "'", "''") & ".%' ORDER BY acesso DESC"
        ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
        If xTabeSocial.Rows.Count = 0 Then
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        wwsNew(1) = ""
        wwsNew(1) = ""
        Call Evita_DUP_eSocial_Nome_XML(RTrim(RTrim(eSocial_Path)), eSocial_Lote, "1005", 1, "1")
        ' The writer opens whatever path Arquivo holds after the preceding call, so that call must
        ' come first.
        Dim wXML As New System.Xml.XmlTextWriter(Arquivo, Nothing)
        ' On any exception the writer is closed to release the file, and the exception is rethrown
        ' unchanged.
        Try

        eTry = 100 'Start

        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")
        For Acesso = 0 To xTabeSocial.Rows.Count - 1
            xRow_eSocial = xTabeSocial.Rows(Acesso)

            ' A row is kept only when this returns 1; a non-empty selection list (mselFILIAL, 1 to
            ' ELselFilial) also requires codigo2 to match an entry.
            EL1st = Funcao_eSocial_Remessa_Liberada()
            eTry = 120

            eTry = 122
            If ELselFilial > 0 And EL1st = 1 Then
                EL1st = 0
                For z2 = 1 To ELselFilial
                    If Trim(xRow_eSocial("codigo2")) = Trim(mselFILIAL(z2)) Then
                        EL1st = 1
                        Exit For
                    End If
                Next
            End If

            If EL1st <> 1 Then Continue For

            eTry = 124
            ' For filial batches with several filiais, the filial row is loaded by codigo2 (or
            ' unfiltered when cnpj_tipo is 3) and rows without a match are skipped; tomador
            ' batches skip rows whose tomador is not found.
            If w1q = "F" Then
                If TemosFilial_TEM_And_TOMA_KO = 0 Then
                ElseIf TemosFilial_TEM_And_TOMA_KO > 1 Then
                    If xRow_EMP("cnpj_tipo") = "3" Then
                        Leitura_TabFilial("")
                    Else
                        Leitura_TabFilial(RTrim(xRow_eSocial("codigo2")))
                    End If
                    If xTabFilial.Rows.Count > 0 Then xRow_Filial = xTabFilial.Rows(0) Else Continue For
                End If
            ElseIf w1q = "T" Then
                Leitura_TABTOMA(0, RTrim(xRow_eSocial("codigo2")))
                If xTabTOMA.Rows.Count > 0 Then xRow_TOMA = xTabTOMA.Rows(0) Else Continue For
            End If

            ' Counters advance only for rows that are actually written; Contador_1005 also numbers
            ' the generated Id.
            Contador_1005 = Contador_1005 + 1
            Contador_9991 = Contador_9991 + 1
            ' A first resultado character of "A" gives alteracao; anything else, empty included,
            ' gives inclusao.
            TipoOperacao = Mid(xRow_eSocial("resultado"), 1, 1)
            If TipoOperacao <> "I" And TipoOperacao <> "A" Then TipoOperacao = "I"
            wXML.WriteStartElement("evento")
            Call eSocial_Gerador_ID(Contador_1005)
            wXML.WriteAttributeString("Id", eSocial_ID)
            wXML.WriteStartElement("eSocial")
            wXML.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtTabEstab/v_S_01_02_00")

            wXML.WriteStartElement("evtTabEstab")
            wXML.WriteAttributeString("Id", eSocial_ID)

            Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
            Call EvitaDUP_eSocial_XML_9991_IdeEmpregador(wXML)

            wXML.WriteStartElement("infoEstab")
            If TipoOperacao = "A" Then wXML.WriteStartElement("alteracao") Else wXML.WriteStartElement("inclusao")

            wXML.WriteStartElement("ideEstab")
            If caepf > 0 Then
                wXML.WriteElementString("tpInsc", "3") 'Caepf
                wXML.WriteElementString("nrInsc", caepf_Numero)
            Else
                nTabREG = 0
                If w1q = "F" Then
                    If mPara1(1) = "S" Then 'Tem Tabreg de Filial
                        wwsNew(1) = "1" 'Filial
                        If xRow_EMP("cnpj_tipo") = "1" Then
                            wXML.WriteElementString("tpInsc", xRow_EMP("cnpj_tipo"))
                        ElseIf xRow_EMP("cnpj_tipo") = "2" Then
                            wXML.WriteElementString("tpInsc", "2") 'CEI
                        ElseIf xRow_EMP("cnpj_tipo") = "3" Then
                            wXML.WriteElementString("tpInsc", "2") 'Caepf
                        End If
                        If TemosFilial_TEM_And_TOMA_KO > 1 Then
                            ' Concatenates the first 8 digits of the company CNPJ with the
                            ' filial's stored suffix, e.g. root 12345678 and suffix 000299 give
                            ' 12345678000299.
                            wXML.WriteElementString("nrInsc", Mid(xRow_EMP("cnpj"), 1, 8) + xRow_Filial("cnpj"))
                        Else
                            wXML.WriteElementString("nrInsc", xRow_EMP("cnpj"))
                        End If
                    Else  'Matriz

                        If xRow_EMP("cnpj_tipo") = "1" Then
                            wXML.WriteElementString("tpInsc", xRow_EMP("cnpj_tipo"))
                        ElseIf xRow_EMP("cnpj_tipo") = "2" Then
                            wXML.WriteElementString("tpInsc", "2") 'CEI
                        ElseIf xRow_EMP("cnpj_tipo") = "3" Then
                            wXML.WriteElementString("tpInsc", "2") 'Caepf
                        End If
                        wXML.WriteElementString("nrInsc", xRow_EMP("cnpj"))
                    End If
                Else 'Tomador (Toma) ou "Remessa para Obra"
                    ' Tomador type 2 is sent as tpInsc 4, and wTpInsc keeps it for the cnpjResp
                    ' test below.
                    If xRow_TOMA("cnpj_tipo") = 2 Then
                        w1s = "4" 'Cei na OBRA
                    Else
                        w1s = xRow_TOMA("cnpj_tipo")
                    End If
                    wTpInsc = w1s
                    wXML.WriteElementString("tpInsc", w1s)
                    wXML.WriteElementString("nrInsc", xRow_TOMA("cnpj"))
                End If
            End If
            EvitaDUP_DataAbertura_Empresa_Leitura()
            Call Texto_Numero(Frm400x.lbl405b.Text)
            ' Positions 1-2 are taken as month and 3-6 as year, e.g. "032024" becomes "2024-03";
            ' the YYYYMM form is compared with today's, and a future month only warns, the event
            ' is still written.
            w1s = Mid(CampoNumero, 3, 4) & "-" & Mid(CampoNumero, 1, 2)
            eSocial_DataIni_Ambiente1 = w1s
            wXML.WriteElementString("iniValid", eSocial_DataIni_Ambiente1)
            If Mid(CampoNumero, 3, 4) & Mid(CampoNumero, 1, 2) > Mid(HojeInvertido, 1, 6) Then
                Erro_S1020 = 1
                MsgBox("Mes/Ano da Remessa (" & Mid(FolhaUSU_DataI, 1, 4) + "-" + Mid(FolhaUSU_DataI, 5, 2) & " > ANO/MES ATUAL", vbInformation, "ERRO 14782: eSOCIAL NÃO VAI ACEITAR")
            End If
            wXML.WriteEndElement()

            wXML.WriteStartElement("dadosEstab")

            wXML.WriteElementString("cnaePrep", xRow_EMP("cnae"))
            ' wTpInsc is assigned only in the tomador branch, so the company CNPJ goes out as
            ' cnpjResp only for tpInsc 4 obras.
            If wTpInsc = "4" And w1q = "T" Then
                wXML.WriteElementString("cnpjResp", xRow_EMP("cnpj"))

            End If
            If w1q = "T" Then
                ' The first tabcc row for the tomador may give a contracting CNPJ, written as
                ' cnpjResp unless null, "0" or equal to the company CNPJ.
                SQLTEXTO = "SELECT * FROM tabcc WHERE tomador = """ & Replace(xRow_TOMA("cnpj").ToString(), """", """""") & """"
                ACCESS_DATASET(SQLTEXTO, "tabcc", "FOLHAnnn")
                If xTabCC.Rows.Count > 0 Then
                    xRow_CC = xTabCC.Rows(0)
                    If xRow_CC.IsNull("cnpj_contratante") = True Then
                    Else
                        If Trim(xRow_CC("cnpj_contratante")) <> "0" And xRow_CC("cnpj_contratante") <> xRow_EMP("cnpj") Then wXML.WriteElementString("cnpjResp", Trim(xRow_CC("cnpj_contratante")))
                    End If
                End If
            End If
            ' Without chk408 the jump skips both the opening and the closing of aliqGilrat,
            ' keeping the element nesting balanced.
            If Frm400x.chk408.Checked = True Then
                'do nothing
            Else
                GoTo Salta

            End If
            wXML.WriteStartElement("aliqGilrat")

            ' Employers whose cnpj_tipo is not 1 get an empty aliqGilrat element.
            If xRow_EMP("cnpj_tipo") <> "1" Then
                GoTo Salta_aliqueGilrar3
            End If

            nTabREG = 2

            ' wwsNew(1) becomes the 6-digit establishment key for a specific FAP in tabreg, e.g.
            ' CNPJ 12345678000199 gives "000199".
            If w1q = "T" Then
                wwsNew(1) = Mid(xRow_EMP("cnpj"), 9, 6)
            Else
                If TemosFilial_TEM_And_TOMA_KO > 1 Then
                    wwsNew(1) = xRow_Filial("cnpj")
                Else
                    wwsNew(1) = Mid(xRow_EMP("cnpj"), 9, 6)
                End If
            End If

            If Frm400x.chk408.Checked = True Then ' Tem do GILRAT?
                'Temos que VER se a Filial vai ler tabreg (antes ou Depois), Leh a Fap especifica (caso exista)

                If mPara1(1) = "N" Or TemosFilial_TEM_And_TOMA_KO <= 1 Then 'Matriz - Le a FAP normal (Fap Empersa)
                    If w1q = "T" Then 'Tomador
                    Else 'Se for Matriz, vai tambem ver se existe FAP Especificao
                        ZeroAntes(xRow_EMP("fap_codigo"), 5)
                        wXML.WriteElementString("fap", Mid(CampoZero, 1, 1) + "." + Mid(CampoZero, 2, 4))
                        GoTo Salta_aliqueGilrar3
                    End If
                End If
                ' Ordered by folha descending, so row 0 holds the latest specific FAP.
                Leitura_TabREG("0", "34", wwsNew(1), "", "", "", "", "", "", "", "", "", "folha DESC")
                'Tem FAP personalizada - para Tomador ou Filial


                If xTabREG2.Rows.Count = 0 Then
                    'Nao tem FAP - Vai pela FAP da EMPRESA
                    ZeroAntes(xRow_EMP("fap_codigo"), 5)
                    wXML.WriteElementString("fap", Mid(CampoZero, 1, 1) + "." + Mid(CampoZero, 2, 4))
                    w1 = xRow_EMP("fap_codigo") * xRow_EMP("risco")
                    w1 = Int(w1)
                    ZeroAntes(w1, 5)
                Else
                    xRow_REG2 = xTabREG2.Rows(0)
                    CampoZero = xRow_REG2("campotxt24") 'Achou FAP especifica (TOMADOR ou FILIAL)

                    wXML.WriteElementString("fap", Mid(CampoZero, 1, 1) + "." + Mid(CampoZero, 2, 4))
                End If
            End If


Salta_aliqueGilrar3:
            wXML.WriteEndElement()
Salta:
            ' For CEI/CAEPF employers the CAEPF type is read back through wwsNew(1); "0" counts in
            ' wtfilho, which later discards the whole file.
            If xRow_EMP("cnpj_tipo") = "2" Or xRow_EMP("cnpj_tipo") = "3" Then
                Call Leitura_Tabreg5_TipoCaepf()
                If wwsNew(1) = "0" Then
                    MsgBox("Tipo CAEPF não Informado" + vbLf + vbLf + "Faça Correção pelo Menu 1-E-1-3" + vbLf + vbLf + "Arquivo para eSocial NÃO vai ser Gerado", MsgBoxStyle.Information, "Mensagem 14405 - Lannelor - eSocial")
                    wtfilho = wtfilho + 1
                Else


                    wXML.WriteStartElement("infoCaepf")
                    wXML.WriteElementString("tpCaepf", wwsNew(1))
                    wXML.WriteEndElement()
                End If
            End If

            ' infoObra is left out for this one client and company number combination.
            If F10Cliente = 1666 And Empresa_Numero = 26 Then
                GoTo jSalta
            End If
            If w1q = "T" Then
                wXML.WriteStartElement("infoObra")
                ' indSubstPatrObra is the first character of the tomador's observacoes, defaulting
                ' to "2" when null.
                If xRow_TOMA.IsNull("observacoes") = True Then
                    w1s = "2"
                Else
                    w1s = Mid(xRow_TOMA("observacoes"), 1, 1)
                End If
                wXML.WriteElementString("indSubstPatrObra", w1s)
                wXML.WriteEndElement()
            End If
jSalta:

            ' Six closes end dadosEstab, inclusao/alteracao, infoEstab, evtTabEstab, eSocial and
            ' evento, in that order, matching the opens of this iteration.
            wXML.WriteEndElement()

            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()

            ELww = ELww + 1
            ' Log record with fixed columns: "1005=codigo2" padded to column 50, then the event Id
            ' padded to column 100, then acesso zero-padded to 8 digits.
            mWW(ELww) = "1005=" & RTrim(xRow_eSocial("codigo2"))
            mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
            ZeroAntes(xRow_eSocial("acesso"), 8)
            mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero

        Next
        Catch
            wXML.Close()
            Throw
        End Try

        wXML.WriteEndElement()
        wXML.WriteEndElement()

        wXML.WriteEndDocument()
        wXML.Close()

        ' End terminates the whole application here. The XML file has already been closed and is
        ' deleted first.
        If wtfilho > 0 Then
            MsgBox("XML S1005 - NÃO será Enviado", vbCritical + vbOKOnly, "Lannelor - eSocial")
            Kill(Arquivo)
            End
            Contador_1005 = -1
        End If
        ' When every row was filtered out the empty batch file is removed; otherwise stage counter
        ' 2 is advanced.
        If Contador_1005 <= 0 Then
            Kill(Arquivo)
        Else

            Mat_eSocial_Etapas(2) = Mat_eSocial_Etapas(2) + 1

        End If
        ' Pops the trace entry pushed on entry.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
