' Builds an eSocial S-2500 (labor lawsuit) batch XML file, one evento per qualifying employee. It
' reads candidate rows from the tabesocial tracking table into xTabeSocial, filters them, and
' loads the employee (xRow_CAD) and type-400 register rows (xTabREG/xRow_REG) through shared
' module state. Each event holds ideEvento (with an optional rectification receipt), employer
' identification, process data, worker and contract indicators, and establishment values per
' period. If the process register rows are missing, the run aborts and deletes the partial file.
' Events already written in that run are discarded with it. The file is also deleted when no event
' was produced.
Partial Module SR_eSocial_2022
    Sub Gravacao_eSocial_2022_s2500()
        ' A zero eSocial_Layout1 means no single layout was chosen, so the routine runs. Any
        ' nonzero value other than 2500 returns before anything is touched.
        If eSocial_Layout1 <> 0 And Not (eSocial_Layout1 = 2500) Then
            Exit Sub
        End If
        '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ''''''''''''''DECLARAÇÃO DE VARIAVEIS   '''' INICIO
        '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        Dim o As Integer, i As Integer
        Dim zVerifica1 As Short
        Dim nRejeitado As Short
        ' Holds tabesocial acesso keys that are deleted after the file is closed, for indices 1
        ' through nErrProcessa.
        Dim WWS_ExcluirEV(99) As Integer

        Dim nErrProcessa As Short
        ''''''''''''''DECLARAÇÃO DE VARIAVEIS  '''' FINAL
        '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
        Contador_2500 = 0
        Contador_9991 = 0
        Mat_eSocial_Etapas(15) = 0 '  Read-Write

        If eSocial_Layout1 <> 0 And Not (eSocial_Layout1 = 2500) Then
            Exit Sub
        End If
        '*******************************************************
        'Acerta local do erro da Subrotina
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Gravacao_eSocial: Gravacao_eSocial_S2500_Processos_Trabalhistas"
        Frm200x.lblAguarde.Refresh()
        '*******************************************************
        Frm200_Mensagem1("Aguarde:  Montando os Arquivos XML de Remessa S2500 - Processos Trabalhistas")

        '****************************************************************
        '----> Pesquisa na Tabela "TabeSocial" - Etapas já realizadas
        If ELselREG = 1 Then
            Call Leitura_TabeSocial("0", "2500", mselREG(1), "0", "", FolhaUSU, "acesso DESC")
            Call Leitura_TABCAD_1REG(mselREG(1))
        Else
            Call Leitura_TabeSocial("0", "2500", 0, "0", "", FolhaUSU, "codigo1")
        End If
        '****************************************************************

        Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2500", 1, "1")

        ' A Nothing encoding makes XmlTextWriter write UTF-8. Creating it overwrites any existing
        ' Arquivo.
        Dim xmlArq As New System.Xml.XmlTextWriter(Arquivo, Nothing)
        wwsNew(1) = "2500"    '  evita DUP em eSocial
        ' The header opens the batch wrapper elements that the two end-element calls after the
        ' loop close.
        eSocial_XML_Cabecalho_EnviarLoteEventos(xmlArq, "2")

        Dim LinFim As Short
        If ELselREG > 0 Then
            LinFim = ELselREG
        Else
            LinFim = xTabeSocial.Rows.Count - 1
        End If

        For i = 0 To xTabeSocial.Rows.Count - 1

            ' --> para cada funcionario
            xRow_eSocial = xTabeSocial.Rows(i)
            Y = 0
            zVerifica1 = 1
            ' resultado starts with an analysis code and then ".environment.". A row beginning
            ' "1.1." (success in environment 1) is skipped, and no employee is loaded for it.
            If Mid$(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                zVerifica1 = 0
            Else
                nTABeSocial = 0
                zVerifica1 = 0
                ' Only a result of 1 lets the row continue.
                zVerifica1 = Funcao_eSocial_Remessa_Liberada() '   ver Funcoes
                ' The check runs before the counters are incremented, so at most 50 events go into
                ' one file. After the 50th event the next eligible row shows the warning and
                ' leaves the loop, and the file is still finished and kept.
                If Contador_2500 = 50 Then
                    MSGBOX_ROTINA("5000", "Layout 2500 - RESCISÃO")
                    EvitaDUP_Aviso_em_Processamento(0, "")
                    Frm200x.PBar1.Visible = False
                    Frm200x.PBar2.Visible = False
                    Exit For
                End If
                ' With a selection, the row is kept only if its codigo1 matches one of
                ' mselREG(1..ELselREG). Otherwise the employee is loaded anyway and zVerifica1
                ' keeps the release result.
                If zVerifica1 = 1 And ELselREG > 0 Then
                    zVerifica1 = 0
                    For o = 1 To ELselREG
                        If mselREG(o) = xRow_eSocial("codigo1") Then
                            zVerifica1 = 1
                            Leitura_TABCAD_1REG(mselREG(o))
                            Exit For
                        End If
                    Next
                Else
                    Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                End If
            End If

            If zVerifica1 = 1 Then

                ' For dismissed employees whose motivodemissao is not 31, the type-9 register row
                ' is looked up. A missing row only shows a message and does not stop the event.
                If xRow_CAD("motivodemissao") <> 31 Then
                    If xRow_CAD("situacao") = "D" Then
                        Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                        Leitura_TabREG(xRow_CAD("registro"), "9", "", "", "", "", "", "", "", "", "", "", "")
                        If xTabREG.Rows.Count = 0 Then
                            ZeroAntes(xRow_CAD("registro"), 6)
                            MsgBox("Registro do Aviso Prévio NÃO Encontrado" + Chr(10) + Chr(10) + CampoZero + "-" + xRow_CAD("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Aviso 14321 - Lannelor - eSocial")
                        Else
                            xRow_REG = xTabREG.Rows(0)
                        End If
                    End If
                End If

                xmlArq.WriteStartElement("evento")

                ' eSocial_Gerador_ID derives eSocial_ID from Contador_2500. The same ID is written
                ' on both evento and evtProcTrab.
                Contador_9991 = Contador_9991 + 1
                Contador_2500 = Contador_2500 + 1
                eSocial_Gerador_ID(Contador_2500)
                '-------------
                xmlArq.WriteAttributeString("Id", eSocial_ID)
                '-------------
                xmlArq.WriteStartElement("eSocial")
                xmlArq.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtProcTrab/v_S_01_02_00")
                xmlArq.WriteStartElement("evtProcTrab")
                xmlArq.WriteAttributeString("Id", eSocial_ID)
                xmlArq.WriteStartElement("ideEvento")

                'Verifica se o XML está em retificação
                p1 = 0
                '------------------------------------------------------------------------
                '       Análise: 1 - Sucesso
                '                 2 - Falha de Envio
                '                7 - Retificação
                nTABeSocial = 2
                ' Builds a LIKE pattern from the environment. For example, eSocial_Ambiente "2"
                ' gives "%.2.%", matching this employee's 2500 rows with a ".2." anywhere in
                ' resultado, highest resultado first. The results are read from xTabeSocial2 while
                ' nTABeSocial is 2.
                ww1s = "%." & eSocial_Ambiente & ".%"   '   "1 ou 2"
                SQLTEXTO = "SELECT * FROM tabesocial WHERE layout = '2500' and codigo1 = " + Str(xRow_CAD("registro")) + " and resultado LIKE '" + ww1s + "' order by resultado DESC"
                ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
                If xTabeSocial2.Rows.Count > 0 Then
                    For z2 = 0 To xTabeSocial2.Rows.Count - 1
                        xRow_eSocial2 = xTabeSocial2.Rows(z2)
                        ' Only a ".environment." at positions 2–4 counts. The first such row asks
                        ' the user, and Exit For leaves xRow_eSocial2 on that row for the receipt
                        ' below.
                        If Mid$(xRow_eSocial2("resultado"), 2, 3) = "." & eSocial_Ambiente & "." Then
                            ZeroAntes(xRow_CAD("registro"), 6)
                            Resposta = MsgBox("Encontramos Recibo do s2500 para este Funcionário" + Chr(10) + Chr(10) + "Você deseja enviar uma RETIFICAÇÃO do s2500?" + Chr(10) + Chr(10) + "Funcionário: " + CampoZero + "-" + xRow_CAD("nome"), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12911: Confirme com MUITO CUIDADO")
                            If Resposta = vbYes Then
                                p1 = 1
                            Else
                                p1 = 0
                            End If
                            Exit For
                        End If
                    Next
                End If
                nTABeSocial = 0

                ' indRetif 1 marks an original event. 2 marks a rectification and sends the whole
                ' resultado text of the found row as nrRecibo.
                If p1 = 0 Then
                    xmlArq.WriteElementString("indRetif", "1")
                Else
                    xmlArq.WriteElementString("indRetif", "2")
                    xmlArq.WriteElementString("nrRecibo", xRow_eSocial2("resultado"))
                End If

                xmlArq.WriteElementString("tpAmb", eSocial_Ambiente)
                xmlArq.WriteElementString("procEmi", "1")   '   Aplicativo do empregador = 1
                xmlArq.WriteElementString("verProc", Versao_Prog)
                xmlArq.WriteEndElement()

                '-------------
                ' 9991
                wwsNew(1) = "2500"    '  evita DUP em eSocial
                ' wwsNew(1) is set again right before the employer identification block is
                ' written.
                EvitaDUP_eSocial_XML_9991_IdeEmpregador(xmlArq)

                '-----------------------------------------------------------
                xmlArq.WriteStartElement("infoProcesso")
                nTabREG = 0
                ' The newest type-400 subtype-1 row supplies the process data. Without it, the
                ' writer is closed, the whole file is deleted and the routine returns, dropping
                ' every event already written.
                Leitura_TabREG(xRow_CAD("registro"), "400", "1", "", "", "", "", "", "", "", "", "", "acesso DESC")
                If xTabREG.Rows.Count = 0 Then
                    ERRO = "E"
                    MsgBox("Processo NÃO cadastrado", vbCritical, "Mensagem 12761:  Remessa Cancelada")
                    xmlArq.Close()
                    Kill(Arquivo)
                    ELLocal = ELLocal - 1
                    If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                Else
                    xRow_REG = xTabREG.Rows(0)
                    ' campotxt16 is read by position here: char 1 is origem, 2–3 is the UF, 4–10
                    ' the municipality code, and 11–14 the vara id.
                    xmlArq.WriteElementString("origem", Trim$(Mid$(xRow_REG("campotxt16"), 1, 1)))
                    xmlArq.WriteElementString("nrProcTrab", Trim$(xRow_REG("campotxt24")))   '   Número do processo Trabalhista

                    xmlArq.WriteStartElement("dadosCompl")
                    xmlArq.WriteStartElement("infoProcJud")
                    ' data1i is stored as YYYYMMDD, so "20230415" is written as "2023-04-15".
                    xmlArq.WriteElementString("dtSent", Mid$(xRow_REG("data1i"), 1, 4) + "-" + Mid$(xRow_REG("data1i"), 5, 2) + "-" + Mid$(xRow_REG("data1i"), 7, 2))
                    xmlArq.WriteElementString("ufVara", Trim$(Mid$(xRow_REG("campotxt16"), 2, 2)))
                    xmlArq.WriteElementString("codMunic", Trim$(Mid$(xRow_REG("campotxt16"), 4, 7)))
                    xmlArq.WriteElementString("idVara", Trim$(Mid$(xRow_REG("campotxt16"), 11, 4)))
                    xmlArq.WriteEndElement()    '   infoProcJud
                    xmlArq.WriteEndElement()    '   dadosCompl
                    ' infoProcesso is closed here so that ideTrab becomes its sibling inside
                    ' evtProcTrab.
                    xmlArq.WriteEndElement()    '   infoProcesso

                    xmlArq.WriteStartElement("ideTrab")
                    xmlArq.WriteElementString("cpfTrab", xRow_CAD("cpf"))
                    xmlArq.WriteElementString("nmTrab", xRow_CAD("nome"))
                    xmlArq.WriteElementString("dtNascto", Mid$(xRow_CAD("datanascimento"), 1, 4) + "-" + Mid$(xRow_CAD("datanascimento"), 5, 2) + "-" + Mid$(xRow_CAD("datanascimento"), 7, 2))

                    xmlArq.WriteStartElement("infoContr")
                    ' tpContr takes char 1 of the subtype-1 campotxt16, the same character written
                    ' as origem.
                    xmlArq.WriteElementString("tpContr", Trim$(Mid$(xRow_REG("campotxt16"), 1, 1)))
                    ' The subtype-10 row provides five one-character flags from campotxt16
                    ' positions 2 to 6. If it is missing, the same abort as above runs while
                    ' infoContr is still open.
                    Leitura_TabREG(xRow_CAD("registro"), "400", "10", "", "", "", "", "", "", "", "", "", "acesso DESC")
                    '   -----   Analise
                    If xTabREG.Rows.Count = 0 Then
                        ERRO = "E"
                        MsgBox("Processo NÃO cadastrado", vbCritical, "Mensagem 12761:  Remessa Cancelada")
                        xmlArq.Close()
                        Kill(Arquivo)
                        ELLocal = ELLocal - 1
                        If ELLocal < 0 Then ELLocal = 0
                        Exit Sub
                    Else
                        xRow_REG = xTabREG.Rows(0)
                        xmlArq.WriteElementString("indContr", Trim$(Mid$(xRow_REG("campotxt16"), 2, 1)))
                        xmlArq.WriteElementString("indReint", Trim$(Mid$(xRow_REG("campotxt16"), 3, 1)))
                        xmlArq.WriteElementString("indCateg", Trim$(Mid$(xRow_REG("campotxt16"), 4, 1)))
                        xmlArq.WriteElementString("indNatAtiv", Trim$(Mid$(xRow_REG("campotxt16"), 5, 1)))
                        xmlArq.WriteElementString("indMotDeslig", Trim$(Mid$(xRow_REG("campotxt16"), 6, 1)))


                        ' The matricula is the registro passed through ZeroAntes with width 6 and
                        ' read back from CampoZero.
                        ZeroAntes(xRow_CAD("registro"), 6)
                        xmlArq.WriteElementString("matricula", CampoZero)   '   Matricula do funcionário
                        '   -----------------------------------------------------------------------------------------
                    End If

                    '  ideEstab
                    xmlArq.WriteStartElement("ideEstab")
                    xmlArq.WriteElementString("tpInsc", "1")
                    xmlArq.WriteElementString("nrInsc", xRow_EMP("cnpj"))
                    ' The optional subtype-100 row opens infoVlr. bInfoVlr records whether it was
                    ' opened, so it is closed only in that case.
                    Leitura_TabREG(xRow_CAD("registro"), 400, 100, "", "", "", "", "", "", "", "", "", "")
                    Dim bInfoVlr As Boolean = False
                    '   -----   Analise
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        xmlArq.WriteStartElement("infoVlr")
                        bInfoVlr = True

                        ' Competences are written as YYYY-MM, taken from the first six characters
                        ' of data1i and data1f.
                        xmlArq.WriteElementString("compIni", Mid$(xRow_REG("data1i"), 1, 4) & "-" & Mid$(xRow_REG("data1i"), 5, 2))
                        xmlArq.WriteElementString("compFim", Mid$(xRow_REG("data1f"), 1, 4) & "-" & Mid$(xRow_REG("data1f"), 5, 2))

                        w1s = "2"
                        ' indReperc is 1 when ref1 is positive and 2 otherwise, including zero.
                        If xRow_REG("ref1") > 0 Then w1s = "1"
                        xmlArq.WriteElementString("indReperc", w1s)
                    End If
                    ' Reads every type-400 row of the employee with no subtype filter. Only rows
                    ' with op2 strictly between 1000 and 2000 emit an idePeriodo, nested in
                    ' infoVlr when it is open and in ideEstab otherwise.
                    Leitura_TabREG(xRow_CAD("registro"), 400, "", "", "", "", "", "", "", "", "", "", "")
                    '   -----   Analise
                    If xTabREG.Rows.Count > 0 Then
                        For z3 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z3)
                            If xRow_REG("op2") > 1000 And xRow_REG("op2") < 2000 Then       'Tipo do Pagamento
                                xmlArq.WriteStartElement("idePeriodo")
                                xmlArq.WriteElementString("perRef", Mid$(xRow_REG("data2i"), 1, 4) & "-" & Mid$(xRow_REG("data2i"), 5, 2))

                                xmlArq.WriteStartElement("baseCalculo")
                                ZeroAntes(xRow_REG("ref1"), 8)
                                ' Eight characters of CampoZero are split into six and two around
                                ' a dot, so "00123456" becomes "001234.56". The three bases above
                                ' the 13th-salary FGTS base all come from ref1. vrBcFgts13 comes
                                ' from Val(campotxt16).
                                xmlArq.WriteElementString("vrBcCpMensal", Mid(CampoZero, 1, 6) & "." & Mid(CampoZero, 7, 2))
                                ZeroAntes(xRow_REG("ref1"), 8)
                                xmlArq.WriteElementString("vrBcCp13", Mid(CampoZero, 1, 6) & "." & Mid(CampoZero, 7, 2))
                                ZeroAntes(xRow_REG("ref1"), 8)
                                xmlArq.WriteElementString("vrBcFgts", Mid(CampoZero, 1, 6) & "." & Mid(CampoZero, 7, 2))
                                ZeroAntes(Val(xRow_REG("campotxt16")), 8)
                                xmlArq.WriteElementString("vrBcFgts13", Mid(CampoZero, 1, 6) & "." & Mid(CampoZero, 7, 2))

                                xmlArq.WriteStartElement("infoAgNocivo")
                                ' grauExp is the first character of data2f.
                                xmlArq.WriteElementString("grauExp", Mid$(xRow_REG("data2f"), 1, 1))
                                xmlArq.WriteEndElement()    '   infoAgNocivo

                                ' These two calls close baseCalculo and idePeriodo.
                                xmlArq.WriteEndElement()  'codigo 1000 ao 1999
                                xmlArq.WriteEndElement()  'codigo 1000 ao 1999
                            End If
                        Next

                    End If

                    ' Appends a fixed-column control line to mWW. It holds "2500=" plus the
                    ' six-character registro, padded to column 50, then eSocial_ID. That is padded
                    ' to column 100, followed by the eight-character acesso of the tracking row.
                    ELww = ELww + 1
                    ZeroAntes(xRow_CAD("registro"), 6)
                    mWW(ELww) = "2500=" + CampoZero
                    mWW(ELww) = RTrim$(mWW(ELww)) + Space(50 - Len(RTrim$(mWW(ELww)))) + eSocial_ID
                    ZeroAntes(xRow_eSocial("acesso"), 8)
                    mWW(ELww) = RTrim$(mWW(ELww)) + Space(100 - Len(RTrim$(mWW(ELww)))) + CampoZero

                    '------------------------------------------------------------------

                    '-------------
                    If bInfoVlr Then xmlArq.WriteEndElement()
                    '-------------
                    xmlArq.WriteEndElement() '
                    ' Together with the close above, these calls end infoVlr (only when it was
                    ' opened), ideEstab, infoContr, ideTrab, evtProcTrab, eSocial and evento.
                    xmlArq.WriteEndElement() '
                    xmlArq.WriteEndElement() '
                    xmlArq.WriteEndElement() '
                    xmlArq.WriteEndElement() '
                    xmlArq.WriteEndElement() '
                    '
                    '   ===============================================================
                    '
                End If
            End If

        Next

        ' Closes the batch wrapper opened by the header call.
        xmlArq.WriteEndElement() '
        xmlArq.WriteEndElement() '

        ' WriteEndDocument also closes any element that is still open.
        xmlArq.WriteEndDocument()

        xmlArq.Close()

        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False
        '---------------------------------------------------------------
        '   Se aconteceu alguma inconsistencia, exclui o Arquivo gerado
        '
        If nErrProcessa > 0 Then
            For z1 = 1 To nErrProcessa
                SQLTEXTO = "DELETE FROM tabesocial WHERE acesso = " & Str$(WWS_ExcluirEV(z1))
                ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
            Next
        End If
        If nRejeitado > 0 Then
            MsgBox("XML S2500 - NÃO será Enviado", vbCritical, "Lannelor - eSocial")
            End
            Contador_2500 = -1
        End If

        ' A count of zero or less means no event was written, so the empty batch file is deleted.
        ' Otherwise stage counter 23 is advanced.
        If Contador_2500 <= 0 Then
            Kill(Arquivo)
        Else
            '***************************
            Mat_eSocial_Etapas(23) = Mat_eSocial_Etapas(23) + 1      'Fecha Impresso MAPS - Read-Write
            '***************************
        End If

        '----------------------------------------------------------------------------------------------------------

        ELLocal = ELLocal - 1
        ' Pops this routine's entry from the location stack pushed at the start.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
