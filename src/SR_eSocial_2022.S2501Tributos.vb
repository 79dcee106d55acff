' Builds one XML batch file of eSocial S-2501 events for the tabesocial rows found, either all
' rows read for layout 2501 or only those whose codigo1 is among the records in mselREG.
' Gravacao_eSocial_2022_s2501 reads the rows and writes the batch header. For each eligible row it
' then writes one evento element, filled from the employee record in xRow_CAD and the process
' records that Leitura_TabREG loads into xTabREG. Data moves between the helpers through shared
' module state (xTabeSocial, xRow_CAD, xTabREG, CampoZero, eSocial_ID), so each read must come
' right before the lines that use its table. Every event also adds a reference line to mWW, and
' the file is deleted when no event was written or a process record is missing.
Imports System.Xml

Partial Module SR_eSocial_2022

    Sub Gravacao_eSocial_2022_s2501()

        ' The routine runs only when no specific layout was requested (0) or when layout 2501
        ' itself was requested.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2501 Then Exit Sub

        '----------------------------------------------------------------------------------------------
        'Variaveis LOCAIS 
        '----------------------------------------------------------------------------------------------
        Dim e As Short
        Dim k As Integer                    'Linhas
        Dim o As Integer
        Dim p As Short
        Dim q As Short
        Dim rr(99) As Integer
        Dim s As Short

        'Contadores de XML de Salario de Contribuição no SI
        Contador_2501 = 0

        'Contadores de XML de Contas_PAGAR
        Contador_9991 = 0

        Mat_eSocial_Etapas(15) = 0

        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2501 Then Exit Sub

        ' ELLocal is a depth index into LocalPro; it rises here and is lowered again on every exit
        ' path, with a floor of 0.
        ELLocal = ELLocal + 1

        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S2501_Informações de Tributos Decorrentes de Processo Trabalhista"

        '------------------------------------------------
        'Exibe Mensagem
        Frm200x.lblAguarde.Refresh()
        Frm200_Mensagem1("Aguarde:  Montando os Arquivos XML de Remessa S2501 - Informações de Tributos Decorrentes de Processo Trabalhista")

        ' With exactly one record selected, tabesocial is read for mselREG(1) in descending acesso
        ' order and that employee is loaded at once; otherwise every 2501 row is read in codigo1
        ' order and the loop loads each employee itself.
        If ELselREG = 1 Then
            '   SR_Leitura.Leitura_TabeSocial(unit, Scod, prc, rec, data1, order, via)
            '       Unit        = '0'
            '       Scod        = '2501'
            '       Prc         = 1-Contabil 2-Pagamento
            '       Rec         = '0'
            '       Data1       = ''
            '       Order       = Folharef.CodigoEmpresa
            '       Via         = tabesocial.codigo1
            SR_Leitura.Leitura_TabeSocial("0", "2501", mselREG(1), "0", "", FolhaUSU, "acesso DESC")
            '   SR_Leitura.Leitura_TABCAD_1REG(rec)
            SR_Leitura.Leitura_TABCAD_1REG(mselREG(1))
        Else
            '   SR_Leitura.Leitura_TabeSocial(unit, Scod, prc, rec, data1, order, via)
            '       Unit        = '0'
            '       Scod        = '2501'
            '       Prc         = 1-Contabil 2-Pagamento
            '       Rec         = '0'
            '       Data1       = ''
            '       Order       = Folharef.CodigoEmpresa
            '       Via         = tabesocial.codigo1
            SR_Leitura.Leitura_TabeSocial("0", "2501", 0, "0", "", FolhaUSU, "codigo1")
        End If

        SR_EvitaDUP.Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2501", 1, "1")

        ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8 without an encoding
        ' attribute in the XML declaration.
        Dim writer As New XmlTextWriter(Arquivo, Nothing)

        wwsNew(1) = "2501"
        SR_eSocial_2022.eSocial_XML_Cabecalho_EnviarLoteEventos(writer, "2")

        If ELselREG > 0 Then
            q = ELselREG
        Else
            q = xTabeSocial.Rows.Count - 1
        End If

        For k = 0 To xTabeSocial.Rows.Count - 1

            xRow_eSocial = xTabeSocial.Rows(k)
            y = 0

            e = 1

            '--------------------------------------------------
            'Verifica se o s2501 já foi transmitido (recibo)
            If Mid(xRow_eSocial.Item("resultado"), 1, 4) = "1.1." Then
                e = 0
            Else

                nTABeSocial = 0

                'Verifica todas as restrições com REMESSA - Móludo eSocial
                e = 0
                ' The row goes on only if this check returns 1; any other value leaves e off and
                ' no event is written.
                e = SR_Funcoes.Funcao_eSocial_Remessa_Liberada()

                ' Caps the file at 50 events: when the 51st eligible row is reached the user is
                ' warned, the progress bars are hidden and the loop ends, so later rows are not
                ' written in this run.
                If Contador_2501 = 50 Then
                    MSGBOX_ROTINA("5000", "Layout 2501 - VALORES PROC TRABALHISTAS")
                    '--------------------------------------
                    SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")
                    '--------------------------------------
                    Frm200x.PBar1.Visible = False
                    Frm200x.PBar2.Visible = False

                    Exit For
                End If

                ' When records were selected, a released row is kept only if its codigo1 matches
                ' one of mselREG(1..ELselREG), and that employee is loaded. In every other case
                ' the employee for this row's codigo1 is loaded.
                If e = 1 And ELselREG > 0 Then
                    e = 0
                    For o = 1 To ELselREG
                        If mselREG(o) = xRow_eSocial.Item("codigo1") Then
                            e = 1
                            SR_Leitura.Leitura_TABCAD_1REG(mselREG(o))
                            Exit For
                        End If
                    Next
                Else
                    SR_Leitura.Leitura_TABCAD_1REG(xRow_eSocial.Item("codigo1"))
                End If

            End If

            If e = 1 Then

                ' xRow_CAD still holds whatever the last read left there, so unless its
                ' motivodemissao is 31 the employee is read again from this row's codigo1.
                If xRow_CAD.Item("motivodemissao") <> 31 Then
                    SR_Leitura.Leitura_TABCAD_1REG(xRow_eSocial.Item("codigo1"))
                End If

                writer.WriteStartElement("evento")
                ' Both counters grow once per written event. Contador_2501 also seeds the event
                ' ID, drives the 50-event cap and decides at the end whether the file is kept.
                Contador_9991 = Contador_9991 + 1
                Contador_2501 = Contador_2501 + 1

                ' @id tem que ter somente 36 digitos alfanumericos
                SR_eSocial_2022.eSocial_Gerador_ID(Contador_2501)
                ' eSocial_Gerador_ID fills the module variable eSocial_ID. The same value goes on
                ' evento and on evtContProc and is stored in mWW, so all three stay linked.
                writer.WriteAttributeString("Id", eSocial_ID)
                writer.WriteStartElement("eSocial")
                writer.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtContProc/v_S_01_02_00")
                writer.WriteStartElement("evtContProc")
                writer.WriteAttributeString("Id", eSocial_ID)
                writer.WriteStartElement("ideEvento")

                '‘1’ – Evento Original
                '‘2’ – Evento de Retificação com a retificação do evento completo
                '   Localiza Recibo deste codigo1 para Enviar Retificação
                p1 = 0
                '------------------------------------------------------------------------------------
                'Verifica se o contribuinte possui Ambiente (PROD/RESTR)
                '   SR_Leitura.ACCESS_DATASET(SQLTEXTO, Tabela1, xDataSet)
                nTABeSocial = 2
                ' With a one-character environment such as 1 the pattern is %.1.%. Because LIKE
                ' matches the pattern anywhere in resultado, the loop below also requires
                ' characters 2 to 4 to be exactly .1.
                ww1s = "%." & eSocial_Ambiente & ".%"
                ' Results are read from xTabeSocial2 in descending resultado order, so the loop
                ' stops at the first match and uses the greatest receipt string for this employee
                ' in the current environment.
                SQLTEXTO = "SELECT * FROM tabesocial WHERE layout = '2501' and codigo1 = " & Str(xRow_CAD.Item("registro")) & " and resultado LIKE '" & ww1s & "' order by resultado DESC"
                SR_Leitura.ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")

                If xTabeSocial2.Rows.Count > 0 Then

                    For z2 = 0 To xTabeSocial2.Rows.Count - 1
                        xRow_eSocial2 = xTabeSocial2.Rows(z2)
                        If Mid(xRow_eSocial2.Item("resultado"), 2, 3) = "." & eSocial_Ambiente & "." Then
                            SubRot.ZeroAntes(xRow_CAD.Item("registro"), 6)
                            ' The second button (No) is the default, so pressing Enter sends an
                            ' original event rather than a retification.
                            Resposta = MsgBox("Encontramos Recibo do s2501 para este Funcionário" + vbLf + vbLf + "Você deseja enviar uma RETIFICAÇÃO do s2501?" + vbLf + vbLf + "Funcionário: " + CampoZero + "-" + xRow_CAD.Item("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                            If Resposta = vbYes Then
                                p1 = 1
                            Else
                                p1 = 0
                            End If
                            Exit For
                        End If
                    Next
                End If
                '------------------------------------------------------------------------------------

                nTABeSocial = 0
                ' xRow_eSocial2 still points at the matched receipt row, which supplies nrRecibo
                ' when a retification (indRetif 2) is chosen.
                If p1 = 0 Then
                    writer.WriteElementString("indRetif", "1")
                Else
                    writer.WriteElementString("indRetif", "2")
                    writer.WriteElementString("nrRecibo", xRow_eSocial2.Item("resultado"))
                End If
                writer.WriteElementString("tpAmb", eSocial_Ambiente)
                writer.WriteElementString("procEmi", "1")
                writer.WriteElementString("verProc", Versao_Prog)
                writer.WriteEndElement()

                'Monta ideEmpregador 
                wwsNew(1) = "2501"
                SR_EvitaDUP.EvitaDUP_eSocial_XML_9991_IdeEmpregador(writer)

                writer.WriteStartElement("ideProc")

                'Verifica se há processo trabalhista 
                '   SR_Leitura.Leitura_TabREG(rec, layout, op1, op2, grupo, tabela, campo, codigo1, codigo2, data1, data2, data3, order)
                SR_Leitura.Leitura_TabREG(xRow_CAD.Item("registro"), "400", "2001", "", "", "", "", "", "", "", "", "", "acesso DESC")
                ' A missing process stops the whole run, not just this employee. ERRO is set, the
                ' file is closed and deleted, and the ELLocal level is dropped before leaving.
                If xTabREG.Rows.Count = 0 Then
                    ERRO = "E"
                    MsgBox("Processo NÃO cadastrado - Registro 1001", vbCritical, "Mensagem 12762:  Remessa Cancelada")
                    writer.Close()
                    Kill(Arquivo)
                    ELLocal = ELLocal - 1
                    If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                End If
                ' Rows come in descending acesso order, so the most recently stored process record
                ' supplies the process number.
                xRow_REG = xTabREG.Rows(0)
                writer.WriteElementString("nrProcTrab", Trim(xRow_REG.Item("campotxt24")))

                'Monta perApurPgto
                SR_Leitura.Leitura_TabREG(xRow_CAD.Item("registro"), "400", "2001", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count = 0 Then
                    ERRO = "E"
                    MsgBox("Processo NÃO cadastrado - Registro 1001", vbCritical, "Mensagem 12762:  Remessa Cancelada")
                    writer.Close()
                    Kill(Arquivo)
                    ELLocal = ELLocal - 1
                    If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                End If
                xRow_REG = xTabREG.Rows(0)
                ' data1i is cut into its first four and next two characters, so 202305 becomes
                ' 2023-05.
                writer.WriteElementString("perApurPgto", Mid(xRow_REG.Item("data1i"), 1, 4) & "-" & Mid(xRow_REG.Item("data1i"), 5, 2))

                writer.WriteEndElement()              'Fecha ideProc

                writer.WriteStartElement("ideTrab")
                writer.WriteAttributeString("cpfTrab", xRow_CAD.Item("cpf"))

                'Verifica se há processo trabalhista 
                '   SR_Leitura.Leitura_TabREG(rec, layout, op1, op2, grupo, tabela, campo, codigo1, codigo2, data1, data2, data3, order)
                SR_Leitura.Leitura_TabREG(xRow_CAD.Item("registro"), "400", "", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count = 0 Then
                    ERRO = "E"
                    MsgBox("Processo NÃO cadastrado - Registro 2001", vbCritical, "Mensagem 12762:  Remessa Cancelada")
                    writer.Close()
                    Kill(Arquivo)

                    ELLocal = ELLocal - 1
                    If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                End If

                For z3 = 0 To xTabREG.Rows.Count - 1

                    xRow_REG = xTabREG.Rows(z3)

                    If xRow_REG.Item("op2") > 2000 And xRow_REG.Item("op2") < 2999 Then

                        writer.WriteStartElement("calcTrib")
                        writer.WriteAttributeString("perRef", Mid(xRow_REG.Item("data1i"), 1, 4) & "-" & Mid(xRow_REG.Item("data1i"), 5, 2))
                        SubRot.ZeroAntes(xRow_REG.Item("ref1"), 10)
                        ' The padded value in CampoZero is treated as an amount in cents: its
                        ' first eight characters become the integer part and its last two the
                        ' decimals, so 0000012345 becomes 00000123.45.
                        writer.WriteAttributeString("vrBcCpMensal", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                        SubRot.ZeroAntes(xRow_REG.Item("ref2"), 10)
                        writer.WriteAttributeString("vrBcCp13", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                        SubRot.ZeroAntes(xRow_REG.Item("ref3"), 10)
                        writer.WriteAttributeString("vrRendIRRF", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                        ' campotxt16 is a text column, so Val turns it into a number before
                        ' padding; text that is not numeric gives 0.
                        SubRot.ZeroAntes(Val(xRow_REG.Item("campotxt16")), 10)
                        writer.WriteAttributeString("vrRendIRRF13", Mid(CampoZero, 1, 8) & "." & Mid(CampoZero, 9, 2))
                        writer.WriteEndElement()

                    End If

                Next

                writer.WriteEndElement()    'Fecha IdeTrab

                writer.WriteEndElement()    'Fecha evtContProc
                writer.WriteEndElement()    'Fecha eSocial
                writer.WriteEndElement()    'Fecha Evento

                ' Each mWW entry holds fixed columns: "2501=" plus the six-digit registro, the
                ' event ID starting at column 51, and the eight-digit acesso of the tabesocial row
                ' starting at column 101, so the receipt can later be written back to that row.
                ELww = ELww + 1
                SubRot.ZeroAntes(xRow_CAD.Item("registro"), 6)
                mWW(ELww) = "2501=" & CampoZero

                'REFERENCIA ao ID do EVENTO
                mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID

                '------------------------------------------------------------------------------------
                'REFERENCIA ao registro Tabeventos para gravar RECIBO
                SubRot.ZeroAntes(xRow_eSocial.Item("acesso"), 8)
                mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero

            End If


        Next k

        ' WriteEndDocument closes any elements still open, including those opened by the batch
        ' header, before the file is closed.
        writer.WriteEndDocument()
        writer.Close()

        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False
        '-----------------------------------------------------------------------------------------
        If s > 0 Then
            For z1 = 1 To s
                'SR_Leitura.ACCESS_DATASET(SQLTEXTO, Tabela1, xDataSet)
                SQLTEXTO = "DELETE FROM tabesocial WHERE acesso = " & Str(rr(z1))
                SR_Leitura.ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
            Next
        End If

        If p > 0 Then
            MsgBox("XML S2501 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Contador_2501 = -1
        End If

        ' A file with no events is removed; otherwise the count in Mat_eSocial_Etapas(24) goes up
        ' by one.
        If Contador_2501 <= 0 Then
            Kill(Arquivo)
        Else
            Mat_eSocial_Etapas(24) = Mat_eSocial_Etapas(24) + 1
        End If


        ' Lowers the LocalPro depth raised at entry.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
