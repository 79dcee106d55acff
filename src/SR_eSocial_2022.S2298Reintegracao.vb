' Builds one eSocial batch XML file of S-2298 reinstatement events from the layout 2298 rows read
' into xTabeSocial, optionally limited to the workers listed in mselREG. Each row passes a release
' check and, when workers were selected, a membership check. The worker record loaded into
' xRow_CAD by Leitura_TABCAD_1REG then supplies the CPF and registration for the event. For each
' event written, an earlier receipt is looked up so the user can choose a rectification, and a
' fixed-width line is added to mWW linking the registration, event Id and table key. At the end
' the file is closed, then deleted if no event was written or a selected worker was not confirmed.
Imports System.Xml

Partial Module SR_eSocial_2022


    ''' <summary>
    ''' Works only when eSocial_Layout1 is 0 or 2298; any other value returns before counters or
    ''' files are touched.
    ''' </summary>
    Sub Gravacao_eSocial_2022_S2298_Reintegracao()
        '*** ATENÇÃO *** MESMO QUE ESTA SUBROTINA RECEBA ALTERAÇÕES, AS MESMAS devem ser INCLUIDAS na "Gravacao_eSocial_S2240_RemoveLarg" que faz o tratamento para o layout ANTIGO (pré-1.2)
        '*** ATENÇÃO *** MESMO QUE ESTA SUBROTINA recebe alterações, AS MESMAS devem ser INCLUIDAS na VERSAO ANTIGA "Gravacao_eSocial_S2240_RemoveLarg" também
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2298 Then Exit Sub
        Dim control1_s As Short
        Dim nao_confirmados, N0 As Short

        ' Table keys to delete once the file is written; the final loop deletes entries 1 to
        ' controle_exclusao, so index 0 is not used.
        Dim mExclusao(0 To 99) As Integer
        Dim controle_exclusao As Short

        '22/10/2020
        Contador_2298 = 0
        ' Contador_2298 numbers the events of this file, feeds the Id generator and the 50-event
        ' stop, and decides at the end whether the file is kept.
        Contador_9991 = 0
        Mat_eSocial_Etapas(15) = 0

        '15/02/2024
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2298 Then Exit Sub

        ' Pushes this routine's name on the LocalPro stack; the matching pop at the end clamps
        ' ELLocal at 0.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S2298_Desligamento"

        Frm200x.lblAguarde.Refresh()
        Frm200_Mensagem1("Aguarde:  Montando os Arquivos XML de Remessa S2298 - Demissão")

        '9/3/2020
        Dim y1 As Short

        '*** PONTO DE PARTIDA ***
        y1 = 0
        ' With exactly one selected worker, the table is read for mselREG(1) ordered by acesso
        ' descending and that worker's record is loaded once; otherwise every row is read ordered
        ' by codigo1.
        If ELselREG = 1 Then
            Leitura_TabeSocial("0", "2298", mselREG(1), "0", "", FolhaUSU, "acesso DESC")
            Leitura_TABCAD_1REG(mselREG(1))
        Else
            Leitura_TabeSocial("0", "2298", 0, "0", "", FolhaUSU, "codigo1")
        End If

        'CRIAR EM 04/11/2022
        Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2298", 1, "1")

        ' Nothing as the encoding makes the writer use UTF-8; the header helper opens the root
        ' element that is closed after the loop.
        Dim wtexto1 As XmlTextWriter = New XmlTextWriter(Arquivo, Nothing)
        wwsNew(1) = "2298"
        eSocial_XML_Cabecalho_EnviarLoteEventos(wtexto1, "2")

        If ELselREG > 0 Then
            N0 = ELselREG
        Else
            N0 = xTabeSocial.Rows.Count - 1
        End If

        For x As Integer = 0 To xTabeSocial.Rows.Count - 1

            xRow_eSocial = xTabeSocial.Rows(x)
            y = 0

            control1_s = 1
            '*** Eventos já enviados - 1.1 ***
            If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                control1_s = 0
            Else
                nTABeSocial = 0
                control1_s = 0

                control1_s = Funcao_eSocial_Remessa_Liberada()
                ' The check runs before writing, so a file holds at most 50 events: when the 51st
                ' releasable row comes up, the user is warned, the bars are hidden and the loop
                ' ends, but the file is still closed normally.
                If Contador_2298 = 50 Then
                    MSGBOX_ROTINA("5000", "Layout 2298 - RESCISÃO")
                    EvitaDUP_Aviso_em_Processamento(0, "")
                    Frm200x.PBar1.Visible = False
                    Frm200x.PBar2.Visible = False
                    Exit For
                End If
                '*** quando Empregados na mSELREG e já passou pela TabeSocial ***
                If control1_s = 1 And ELselREG > 0 Then
                    control1_s = 0
                    For xw As Integer = 1 To ELselREG
                        If mselREG(xw) = xRow_eSocial("codigo1") Then
                            control1_s = 1
                            Leitura_TABCAD_1REG(mselREG(xw))
                            Exit For
                        End If
                    Next
                Else
                    Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                End If
            End If

            If control1_s = 1 Then

                '*********************************************************************************
                '*** 15/02/2024 ******* NÃO VIMOS SENTIDO LIMITAR O EVENTO S-2298  ****************
                '*********************************************************************************
                If ELselREG > 0 Then
                    ' Compares the numeric value of the first six characters of datademissao with
                    ' FolhaUSU. For a selected worker, answering No (Resposta other than 6, vbYes)
                    ' counts the worker in nao_confirmados. The event is still written, but the
                    ' count later discards the whole file.
                    If Val(Mid(xRow_CAD("datademissao"), 1, 6)) <> FolhaUSU Then
                        OK = 0
                        ZeroAntes(xRow_CAD("registro"), 6)
                        BarraData(xRow_CAD("datademissao"), "I")
                        Resposta = MsgBox("Data da Demissão NÃO foi nesta Folha. CONFIRME COM CUIDADO" + vbLf + vbLf + "Anote: " & CampoZero & "-" & RTrim(xRow_CAD("nome")) & " em " & wd, vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 12222 - Atenção - Rescisão Complementar?")
                        If Resposta <> 6 Then
                            nao_confirmados = nao_confirmados + 1
                        End If
                    End If
                ElseIf ELselREG = 0 Then
                    ' Without a selection, a mismatch only sets OK and the event is still written.
                    If Val(Mid(xRow_CAD("datademissao"), 1, 6)) <> FolhaUSU Then
                        OK = 0
                    End If
                End If
            End If

            If control1_s = 1 Then
                wtexto1.WriteStartElement("evento")
                Contador_9991 = Contador_9991 + 1
                Contador_2298 = Contador_2298 + 1
                ' The Id comes from the counter just incremented, so the events of one file get
                ' sequence numbers 1, 2, 3, and the same Id goes on both evento and evtReintegr.
                eSocial_Gerador_ID(Contador_2298)
                wtexto1.WriteAttributeString("Id", eSocial_ID)

                wtexto1.WriteStartElement("eSocial")
                wtexto1.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtReintegr/v_S_01_01_00")
                wtexto1.WriteStartElement("evtReintegr")

                wtexto1.WriteAttributeString("Id", eSocial_ID)

                wtexto1.WriteStartElement("ideEvento")

                '*** fator que indica se é arquivos original ou retificação
                p1 = 0
                ' nTABeSocial is 2 only around the receipt query and reset to 0 after it; the
                ' query's rows are read from xTabeSocial2.
                nTABeSocial = 2

                '*** VAMOS PROCURAR SE EXISTE RECIBO com o final .1. ou .2.
                ww1s = "%." & eSocial_Ambiente & ".%"
                ' With ambient 2 the pattern is "%.2.%". Sorting resultado descending puts the
                ' highest receipt first.
                SQLTEXTO = "SELECT * FROM tabesocial WHERE layout = '2298' and codigo1 = " & Str(xRow_CAD("registro")) & " and resultado LIKE '" & ww1s & "' order by resultado DESC"

                ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")

                If xTabeSocial2.Rows.Count > 0 Then
                    '*** pode ter dois recibos se o arquivo foi enviado por Lote
                    For z2 = 0 To xTabeSocial2.Rows.Count - 1
                        xRow_eSocial2 = xTabeSocial2.Rows(z2)
                        ' Only a receipt whose characters 2 to 4 are exactly ".ambient." counts,
                        ' for example "1.2.…" with ambient 2. The first match asks once, and its
                        ' row stays in xRow_eSocial2 for nrRecibo. With no match p1 stays 0.
                        If Mid(xRow_eSocial2("resultado"), 2, 3) = "." & eSocial_Ambiente & "." Then
                            ZeroAntes(xRow_CAD("registro"), 6)
                            Resposta = MsgBox("Encontramos Recibo do s2298 para este Funcionário" + vbLf + vbLf + "Você deseja enviar uma RETIFICAÇÃO do s2298?" + vbLf + vbLf + "Funcionário: " + CampoZero + "-" + xRow_CAD("nome"), vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                            If Resposta = 6 Then
                                p1 = 1
                            Else
                                p1 = 0
                            End If
                            Exit For
                        End If
                    Next
                End If
                nTABeSocial = 0

                ' indRetif 1 marks an original event; 2 marks a rectification and must carry the
                ' earlier receipt number.
                If p1 = 0 Then
                    wtexto1.WriteElementString("indRetif", "1")                      ' nº
                Else
                    wtexto1.WriteElementString("indRetif", "2")                      ' nº
                    wtexto1.WriteElementString("nrRecibo", xRow_eSocial2("resultado"))
                End If
                wtexto1.WriteElementString("tpAmb", eSocial_Ambiente)        ' nº
                wtexto1.WriteElementString("procEmi", "1")                   ' nº
                wtexto1.WriteElementString("verProc", Versao_Prog)                   ' nº

                wtexto1.WriteEndElement()  '  ideEvento

                '*** foi incluído devido ao Evento 9991 - vários Cabeçalhos de vínculos ***
                wwsNew(1) = "2298"
                EvitaDUP_eSocial_XML_9991_IdeEmpregador(wtexto1)

                wtexto1.WriteStartElement("ideVinculo")
                wtexto1.WriteElementString("cpfTrab", xRow_CAD("cpf"))
                ZeroAntes(xRow_CAD("registro"), 6)
                ' matricula receives CampoZero as it stands after ZeroAntes pads registro to six
                ' digits and Cliente_999999_Codigo_Especial has run.
                Cliente_999999_Codigo_Especial()
                wtexto1.WriteElementString("matricula", CampoZero)
                wtexto1.WriteEndElement()  '  ideVinculo

                wtexto1.WriteStartElement("infoReintegr")
                Dim wwsX1 As Short
                wwsX1 = xRow_CAD("motivodemissao")
                ' tpReint and both date elements take the literal values held in w1s and w2s, not
                ' fields of xRow_CAD.
                w1s = "9"
                w2s = "2022-06-15"
                wtexto1.WriteElementString("tpReint", w1s)
                wtexto1.WriteElementString("dtEfetRetorno", w2s)
                wtexto1.WriteElementString("dtEfeito", w2s)
                w2s = "2022-04-30"

                wtexto1.WriteEndElement()  '  infoReintegr

                wtexto1.WriteEndElement()  '  evtReintegr

                wtexto1.WriteEndElement()  '  eSocial
                wtexto1.WriteEndElement()  '  evento

            End If

            '*** GRAVAÇAO NO MSWW de TODOS os Empregados do eSocial
            If control1_s = 1 Then

            ' Builds a line with columns at fixed positions. Registration 42 gives "2298=000042",
            ' 11 characters, padded with 39 spaces to 50 before eSocial_ID; then the line is
            ' padded to 100 before the eight-digit acesso. Space rejects a negative count, so each
            ' part must end before the next column.
            ELww = ELww + 1

            ZeroAntes(xRow_CAD("registro"), 6)

            mWW(ELww) = "2298=" & CampoZero
            mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID

            ZeroAntes(xRow_eSocial("acesso"), 8)

            mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero

            End If

        Next

        wtexto1.WriteEndElement()  '  eSocial
        wtexto1.WriteEndDocument() ' ----------------------------------------- final do arquivo XML
        ' Close flushes the writer and releases Arquivo, which must happen before the Kill below.
        wtexto1.Close()            ' ---------------------------------------- grava finalmente o arquivo XML no HD

        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False

        '*** 24/9/2020 - utiliza o xRow_eSocial("acesso")
        If controle_exclusao > 0 Then
            ' Deletes each queued table row by its acesso key.
            For z1 = 1 To controle_exclusao
                SQLTEXTO = "DELETE FROM tabesocial WHERE acesso = " & Str(mExclusao(z1))
                ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
            Next
        End If

        '*** 15/02/2024 - NÃO GEROU NENHUM 2298 - segue a regra atual até na DIRF
        '*** LOCALIZAR POR: 2024-02-15
        If nao_confirmados > 0 Then
            ' Setting the counter to -1 forces the deletion below even when events were written.
            MsgBox("XML S2298 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            Contador_2298 = -1
        End If

        ' The file is removed when no event was written or it was blocked; otherwise stage counter
        ' 19 records one more generated file.
        If Contador_2298 <= 0 Then
            Kill(Arquivo)
        Else
            Mat_eSocial_Etapas(19) = Mat_eSocial_Etapas(19) + 1
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
