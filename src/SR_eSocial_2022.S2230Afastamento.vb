' Builds the eSocial S-2230 temporary-leave XML batch file for the current payroll (FolhaUSU),
' handling either leaves (mode "A") or vacations (mode "F") according to the first character of
' Frm400x.lbl408b. Pending rows of xTabeSocial are filtered one at a time, matched to the employee
' row in xRow_CAD and to a matching row in xTabREG. The chosen tabreg fields are packed into
' fixed-width strings, which the XML section then slices by position. Each accepted row writes one
' evento element and one log line in mWW. At the end the file is deleted if nothing was written,
' if a blocking error was counted in Conta_Entrada, or if Contador_1005, 1020, 1030, 1040 or 1050
' is above zero.
Imports System.Xml

Partial Module SR_eSocial_2022

    Sub Gravacao_eSocial_2022_S2230_Afastamento_Temporario()

        ' Reads the first four characters of the label as a number. For example "2230" runs this
        ' routine, and 0 (blank or non-numeric) also runs it. Any other value leaves before any
        ' state is changed, so the ELLocal push below is never left unbalanced.
        eSocial_Layout1 = Val(Mid$(Frm400x.lbl407b.Text, 1, 4))
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2230 Then Exit Sub
        '
        ELLocal += 1
        ' Pushes an entry onto the LocalPro stack. It is popped by the decrement and clamp at the
        ' end of the Sub, so every path past this line must reach the end of the routine.
        LocalPro(ELLocal) = "eS_2206"
        '
        Dim i As Short
        Dim K As Short
        Dim m As Short
        Dim j As Short
        Dim Conta_Entrada As Short
        Dim mREG As Integer
        '
        Dim wsREG1 As String = ""
        Dim wsREG2 As String = ""
        Dim w4s As String = ""
        Dim wsREG3 As String = ""
        '
        Contador_2230 = 0
        ' Contador_2230 counts only the events written by this routine. It drives the event ID,
        ' the 50-event cap and the final decision on whether to keep the file.
        Contador_9991 = 0
        '
        Dim Eacho As Short
        '
        ' Pra SAIR Direto do CAD direto pro TABREG Normal
        db_Flag = 1
        '
        Call Localiza_eSocial_Ultimo_Lote_Remessa()
        ' The batch number found by Localiza_eSocial_Ultimo_Lote_Remessa is shown on screen, and
        ' it is also passed to Evita_DUP_eSocial_Nome_XML below when the file name is prepared.
        Frm300x.lblLote.Text = Str(eSocial_Lote)
        '
        If ELselREG = 1 Then
            ' With exactly one employee selected, only that employee's 2230 rows are read.
            ' Otherwise every pending 2230 row is read. The ordering "codigo1, acesso" keeps each
            ' employee's rows next to each other, and the duplicate-leave check further down
            ' depends on that.
            Call Leitura_TabeSocial("0", "2230", mselREG(1), "0", "", 0, "codigo1, acesso")
        Else
            Call Leitura_TabeSocial("0", "2230", 0, "0", "", 0, "codigo1, acesso")
        End If
        '
        Dim RecRenum As String = ""
        '
        If Mid$(Frm400x.lbl408b.Text, 1, 1) = "A" And ELselREG <> 1 Then MsgBox("Somente serão enviados AFASTAMENTOS" & vbLf & "Iniciadas ou com Retorno nesta Folha " & Mid(FolhaUSU_DataI_Barras, 4, 7), MsgBoxStyle.Information, "Aviso 12544:  Lannelor - eSocial")
        ' These notices only inform the user: leave mode sends leaves that start or end in this
        ' payroll, and vacation mode sends vacations that start in it. The actual month filtering
        ' happens later, inside the tabreg loop.
        If Mid$(Frm400x.lbl408b.Text, 1, 1) = "F" Then MsgBox("Somente serão enviados FÉRIAS Iniciadas nesta Folha " & Mid(FolhaUSU_DataI_Barras, 4, 7), MsgBoxStyle.Information, "Aviso 12564:  Lannelor - eSocial")
        '
        Call Evita_DUP_eSocial_Nome_XML(RTrim(Frm400x.lbl405b.Text), eSocial_Lote, "2230", 1, "1")
        '
        Dim objXmlTextWriter As XmlTextWriter
        ' Arquivo must already hold the target path when this line runs. Passing Nothing as the
        ' encoding makes XmlTextWriter write UTF-8 without a byte-order mark.
        objXmlTextWriter = New XmlTextWriter(Arquivo, Nothing)
        '
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(objXmlTextWriter, "2")
        '
        For j = 0 To xTabeSocial.Rows.Count - 1
            xRow_eSocial = xTabeSocial.Rows(j)
            ' K is the accept flag for the current row. Every filter below can only lower it to 0,
            ' and the last If K = 1 writes the event.
            y = 0
            K = Funcao_eSocial_Remessa_Liberada()
            If K = 1 Then
                ' Mode and row type must agree. Leave rows (flag1 "1" starts a leave, "2" ends
                ' one) are dropped in vacation mode, and vacation rows ("F") are dropped in any
                ' other mode.
                If (xRow_eSocial("flag1") = "1" Or xRow_eSocial("flag1") = "2") And Mid$(Frm400x.lbl408b.Text, 1, 1) = "F" Then K = 0
                If xRow_eSocial("flag1") = "F" And Mid$(Frm400x.lbl408b.Text, 1, 1) <> "F" Then K = 0
                '
                If ww1(50) <> 50 And Contador_2230 = 50 Then
                    ww1(50) = 50
                    Call MSGBOX_ROTINA("5000", "")
                End If
                '
                If Contador_2230 >= 50 Then K = 0
                '
                If K = 1 Then
                    ' When employees were selected by hand, a row is kept only if its codigo1
                    ' appears in mselREG(1..ELselREG).
                    If ELselREG > 0 Then
                        K = 0
                        For m = 1 To ELselREG
                            If mselREG(m) = xRow_eSocial("codigo1") Then
                                K = 1
                                Exit For
                            End If
                        Next m
                    End If
                End If
                '
                If K = 1 Then
                    Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                    ' Dates are compared as yyyymmdd strings, so "20171231" < "20180101" holds.
                    ' Employees with situacao "D" and a date before 2018 are skipped. In selected
                    ' mode the user is also warned, and Conta_Entrada is raised, which later
                    ' discards the whole file.
                    If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") < "20180101" Then
                        K = 0
                        '
                        If ELselREG > 0 Then
                            Call ZeroAntes(xRow_eSocial("codigo1"), 6)
                            MsgBox("NÃO encontrei a Remessa deste Funcionário no Lannelor" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12390 - Lannelor - eSocial")
                            Conta_Entrada += 1
                        End If
                    End If
                End If
                '
                If K = 1 Then
                    ' Only flags "1", "2" and "F" are valid. Any other value drops the row and
                    ' asks the user to call support, but it does not block the file.
                    If xRow_eSocial("flag1") <> "1" And xRow_eSocial("flag1") <> "2" And xRow_eSocial("flag1") <> "F" Then
                        Call ZeroAntes(xRow_eSocial("acesso"), 8)
                        MsgBox("Problema no registro de Remessa:  FLAG1 <> 1/2/FAcesso = " & CampoZero & " ENTRE EM CONTATO COM SUPORTE", MsgBoxStyle.Information, "Mensagem 12784: eSocial s2300")
                        K = 0
                    End If
                End If
                '
                If K = 0 Then mREG = 0
                '
                If xRow_eSocial("codigo1") = mREG Then
                    ' Because rows arrive sorted by codigo1, a second leave row right after a
                    ' written one for the same employee is held back in leave mode. In vacation
                    ' mode such rows pass this check.
                    If Mid$(Frm400x.lbl408b.Text, 1, 1) = "A" Then
                        K = 0
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Localizamos mais de um Afastamento para mesmo Funcionário" + vbLf + "Vamos Enviar APENAS o primeiro." + vbLf + "NÃO esqueça de fazer Novo Envio" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12065 - Lannelor - eSocial s2230 AFASTAMENTO")

                    End If
                End If
            End If
            '
            If K = 1 Then
                nTabREG = 0
                If Mid$(Frm400x.lbl408b.Text, 1, 1) = "F" Then
                    ' In vacation mode the op1 = 3 rows are read with the newest data1i first. In
                    ' leave mode the op1 = 6 rows are read whose os equals the row's codigo2. If
                    ' the mode is neither A nor F, SQLTEXTO keeps the previous query.
                    SQLTEXTO = "SELECT * FROM tabreg where registro = " & Str$(xRow_CAD("registro")) & " and op1 = " & Str$(3) & " ORDER BY data1i DESC"
                ElseIf Mid$(Frm400x.lbl408b.Text, 1, 1) = "A" Then
                    SQLTEXTO = "SELECT * FROM tabreg where registro = " & Str$(xRow_CAD("registro")) & " and op1 = " & Str$(6) & " and os = " & Str$(xRow_eSocial("codigo2")) & " ORDER BY acesso"
                End If
                '
                Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                '
                If FolhaUSU >= 202004 And FolhaUSU <= 202008 And Mid$(Frm400x.lbl408b.Text, 1, 1) = "A" Then
                    ' For leave-mode payrolls from 202004 through 202008, a search with no result
                    ' is retried using the fixed os value 191919.
                    If xTabREG.Rows.Count = 0 Then
                        SQLTEXTO = "SELECT * FROM tabreg where registro = " & Str$(xRow_CAD("registro")) & " and op1 = " & Str$(6) & " and os = " & Str$(191919) & " ORDER BY acesso"
                        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    End If
                End If
                '
                Declara.k = 0
                ' Declara.k = 1 only for this one combination of client, payroll and registration.
                ' It keeps the empty-result rejection below from dropping that row.
                If F10CliN = 690 And FolhaUSU = 202210 And xRow_CAD("registro") = 28026 Then Declara.k = 1
                '
                If Declara.k = 0 And xTabREG.Rows.Count = 0 And xRow_eSocial("folha") = FolhaUSU Then
                    K = 0
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    If Mid$(Frm400x.lbl408b.Text, 1, 1) = "A" And (xRow_eSocial("flag1") = "1" Or xRow_eSocial("flag1") = "2") Then
                        Call MSGBOX_ROTINA("9999", "72644 - eSocial S2230 - Registro para eSocial" & vbLf & "Mas Registro do AFASTAMENTO NÃO encontrado no TABREG" & vbLf & vbLf & "Registro do Funcionário = " & CampoZero)
                    End If
                    If Mid$(Frm400x.lbl408b.Text, 1, 1) = "F" And xRow_eSocial("flag1") = "F" Then
                        Call MSGBOX_ROTINA("9999", "72644 - eSocial S2230 - Registro para eSocial" & vbLf & "Mas Registro do FÉRIAS NÃO encontrado no TABREG" & vbLf & vbLf & "Registro do Funcionário = " & CampoZero)
                    End If
                Else
                    ' VB names are not case-sensitive, so k is K. It starts at 0, so with zero
                    ' tabreg rows the loop does not run and K stays 0.
                    k = 0
                    wsREG1 = ""
                    wsREG2 = ""
                    wsREG3 = ""
                    '
                    For i = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(i)
                        ' Each tabreg row is judged on its own. After the loop, K holds the
                        ' verdict of the row that ended it, either the one stored by Exit For or
                        ' the last row examined.
                        K = 1
                        '
                        If xRow_eSocial("flag1") <> "F" Then
                            ' For leave rows with a codigo2, the tabreg os must match it. For
                            ' payrolls from 202004 through 202012, os 191919 is also accepted.
                            If Val(xRow_eSocial("codigo2")) > 0 Then
                                K = 0
                                If Val(xRow_eSocial("codigo2")) = xRow_REG("os") Then
                                    K = 1
                                Else
                                    If FolhaUSU >= 202004 And FolhaUSU <= 202012 Then
                                        If xRow_REG("os") = 191919 Then K = 1
                                    End If
                                End If
                            End If
                            '
                            ' Jun.2018 - começou a Regra do Prazo FINAL SEMPRE incluído nos Competentes
                            ' PRA Tentar Depois ANULAR esta Remessa
                            ' Como está em Baixo começou deu Erro
                            '
                            If K = 1 Then
                                If F10CliN <> 690 Then
                                    ' Outside client 690, a leave whose non-zero data1f is on or
                                    ' before "20181001" (compared as text) is refused with a
                                    ' notice.
                                    If xRow_REG("data1f") <= "20181001" And Val(xRow_REG("data1f")) <> 0 Then
                                        Call ZeroAntes(xRow_REG("registro"), 6)
                                        MsgBox("Remessa s2230 - Afastamento - Data Retorno Anterior a 10/10/2018" + vbLf + "Portanto NÃO precisa ser Enviado" + "Anote: " + CampoZero + " - " + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12441: Lannelor - eSocial")
                                        K = 0
                                    End If
                                End If
                            End If
                        End If
                        '
                        If K = 1 Then
                            If xRow_eSocial("flag1") = "F" Or xRow_eSocial("flag1") = "1" Then
                                ' A start row ("1" or "F") needs data1i in the payroll month. For
                                ' example data1i "20220315" gives Val("202203") = 202203, which
                                ' must equal FolhaUSU.
                                If Val(Mid$(xRow_REG("data1i"), 1, 6)) <> FolhaUSU Then K = 0
                            Else
                                If xRow_eSocial("flag1") = "2" Then
                                    ' An end row ("2") passes when data1f falls in the payroll
                                    ' month, or when the day before data1f does, using the shifted
                                    ' date that Data_Xdias_Data leaves in wd. For example, data1f
                                    ' 20220301 with FolhaUSU 202202 gives 20220228, which is
                                    ' accepted.
                                    If Val(Mid$(xRow_REG("data1f"), 1, 6)) <> FolhaUSU Then
                                        K = 0
                                        If F10CliN = 690 And FolhaUSU = 202210 And xRow_CAD("registro") = 28026 Then K = 1
                                    End If
                                    If K = 0 Then
                                        Call Data_Xdias_Data(xRow_REG("data1f"), -1, "I")
                                        If Val(Mid$(wd, 1, 6)) = FolhaUSU Then K = 1
                                    End If
                                End If
                            End If
                        End If
                        '
                        If K = 1 And xRow_REG("registro") = xRow_eSocial("codigo1") Then
                            '
                            ' Dez.17 - Pode ter na Folha, nos Competentes Ou ANTES
                            '        - Vê se não tem PROBLEMA de não ter registro do DT_FINAL no 1a. Fase.
                            '
                            RecRenum = ""
                            '
                            If xRow_REG("op2") < 100 Then
                                If xRow_eSocial("flag1") = "1" Then wd = xRow_REG("data1i")
                                If xRow_eSocial("flag1") = "2" Then Call Data_Xdias_Data(xRow_REG("data1f"), -1, "I")
                                If xRow_eSocial("flag1") = "F" Then wd = xRow_REG("data1i")
                                Resultado = "III"
                                Call EntreDatas(wd, FolhaUSU_DataI, FolhaUSU_DataF)
                                ' DEROU, Vê se Inicio é com RETORNO anterior a Folha. Da Erro APENAS FIM na Folha
                                ' Aqui Ignorar OU enviar Como Recibo de Renumeração
                                ' Mesmo Afast Não direto
                                If Resultado <> "DENTRO" Then
                                    ' For an end row whose day-before date falls outside the
                                    ' payroll, data1f itself is tested again against the payroll
                                    ' range.
                                    If xRow_eSocial("flag1") = "2" Then
                                        Resultado = "III"
                                        Call EntreDatas(xRow_REG("data1f"), FolhaUSU_DataI, FolhaUSU_DataF)
                                        ' Enviar com Recibo de Retificação
                                    End If
                                End If
                            Else
                                Resultado = "DENTRO"
                            End If
                            '
                            If Resultado = "DENTRO" Then
                                K = 1
                                '
                                RecRenum = RecRenum + xRow_REG("data1i") + Space(8 - Len(RTrim(xRow_REG("data1i"))))
                                RecRenum = RecRenum + xRow_REG("data1f") + Space(8 - Len(RTrim(xRow_REG("data1f"))))
                                RecRenum = RecRenum + xRow_REG("data2i") + Space(8 - Len(RTrim(xRow_REG("data2i"))))
                                RecRenum = RecRenum + xRow_REG("data2f") + Space(8 - Len(RTrim(xRow_REG("data2f"))))
                                RecRenum = RecRenum & RTrim(xRow_REG("campotxt16")) & Space(16 - Len(RTrim(xRow_REG("campotxt16"))))
                                RecRenum = RecRenum & RTrim(xRow_REG("campotxt24")) & Space(24 - Len(RTrim(xRow_REG("campotxt24"))))
                                If Not xRow_REG.IsNull("comentario") Then
                                    RecRenum = RecRenum & RTrim(xRow_REG("comentario"))
                                End If
                                '
                                If xRow_REG("op1") = 3 Then
                                    wsREG1 = RecRenum
                                    Exit For
                                End If
                                If xRow_REG("op2") < 100 Then
                                    wsREG1 = RecRenum
                                    Exit For
                                End If
                                If xRow_REG("op2") = 101 Then
                                    wsREG2 = RecRenum
                                    Exit For
                                End If
                                If xRow_REG("op2") = 102 Then
                                    w4s = RecRenum
                                    Exit For
                                End If
                                '
                                ' FUTURO AGR 01 - INCLUIR AQUI PARA ENVIAR AGR
                                '
                                If xRow_REG("op2") = 203 Then
                                    wsREG3 = RecRenum
                                    Exit For
                                End If
                            Else
                                K = 0
                            End If
                        End If
                    Next i
                End If
                '
                If K = 1 Then
                    objXmlTextWriter.WriteStartElement("evento")
                    ' Contador_2230 is raised before eSocial_Gerador_ID is called, so the first
                    ' event of the file gets its ID from the value 1.
                    Contador_9991 += 1
                    Contador_2230 += 1
                    '
                    Call eSocial_Gerador_ID(Contador_2230)
                    objXmlTextWriter.WriteAttributeString("Id", eSocial_ID)
                    objXmlTextWriter.WriteStartElement("eSocial")
                    objXmlTextWriter.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/evtAfastTemp/v_S_01_02_00")
                    '
                    mREG = xRow_CAD("registro")
                    '
                    '-----------------------------------------------------------
                    'No site do e-Social, temos os seguintes layouts:
                    '
                    '1 I RETIFICAÇÃO / CORREÇÃO
                    '2 I ALTERAÇÃO / EXCLUSÃO (Segundo a Legislação somente após a deformidade da Folha)
                    '-----------------------------------------------
                    objXmlTextWriter.WriteStartElement("evtAfastTemp")
                    objXmlTextWriter.WriteAttributeString("Id", eSocial_ID)
                    objXmlTextWriter.WriteStartElement("ideEvento")
                    ' A "resultado" starting with "A" is sent as a rectification (indRetif 2).
                    ' This needs the 23-character receipt stored at positions 25-47. If it is
                    ' missing, the event is still written, but Conta_Entrada makes the whole file
                    ' be discarded.
                    If Mid$(xRow_eSocial("resultado"), 1, 1) = "A" Then
                        objXmlTextWriter.WriteElementString("indRetif", "2")
                        If Len(Trim(Mid$(xRow_eSocial("resultado"), 25, 23))) <> 23 Then
                            MsgBox("Para enviar uma ALTERAÇÃO é preciso ter o Recibo", MsgBoxStyle.Information, "Mensagem 14365:  Peça ajuda ao nosso Suporte")
                            Conta_Entrada += 1
                        Else
                            objXmlTextWriter.WriteElementString("nrRecibo", Trim(Mid$(xRow_eSocial("resultado"), 25, 23)))
                        End If
                    Else
                        objXmlTextWriter.WriteElementString("indRetif", "1")
                    End If
                    objXmlTextWriter.WriteElementString("tpAmb", eSocial_Ambiente)
                    objXmlTextWriter.WriteElementString("procEmi", "1")
                    objXmlTextWriter.WriteElementString("verProc", Versao_Prog)
                    objXmlTextWriter.WriteEndElement()
                    '######################################################
                    Call eSocial_ideEmpregador(objXmlTextWriter)
                    '######################################################
                    objXmlTextWriter.WriteStartElement("ideVinculo")
                    objXmlTextWriter.WriteElementString("cpfTrab", xRow_CAD("cpf"))
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    Call Cliente_999999_Codigo_Especial()
                    ' The matricula is the CampoZero value built by ZeroAntes for six places,
                    ' after Cliente_999999_Codigo_Especial has run.
                    objXmlTextWriter.WriteElementString("matricula", CampoZero)
                    objXmlTextWriter.WriteEndElement()
                    '######################################################
                    eTry = 2230300
                    objXmlTextWriter.WriteStartElement("infoAfastamento")
                    If xRow_eSocial("flag1") = "1" Or xRow_eSocial("flag1") = "F" Then
                        w1s = xRow_eSocial("flag1")
                        If w1s <> "1" And w1s <> "2" And w1s <> "F" Then
                            Call ZeroAntes(xRow_eSocial("codigo1"), 6)
                            MsgBox("FLAG1 ERRADO - Deve ser 1/2/F - Chame Nosso Suporte" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12333 - Lannelor - eSocial")
                            Conta_Entrada += 1
                        End If
                        ' Aqui a Remessa Pode ter sido Criada como 2 Incluiu Para APAGAR(Ano Ant&Anter.) &
                        '    SAiu da Folha e voltou na Folha ATUAL: Ano Anterior DEVERIA ser 1
                        If xRow_eSocial("flag1") = "1" Or xRow_eSocial("flag1") = "F" Then
                            objXmlTextWriter.WriteStartElement("iniAfastamento")
                            ' The start date is rebuilt from positions 1-8 of wsREG1 in yyyy-mm-dd
                            ' form. For example "20220315" becomes "2022-03-15".
                            objXmlTextWriter.WriteElementString("dtIniAfast", Mid$(wsREG1, 1, 4) & "-" & Mid$(wsREG1, 5, 2) & "-" & Mid$(wsREG1, 7, 2))
                            If xRow_eSocial("flag1") = "F" Then
                                ' Vacations always use reason code 15.
                                objXmlTextWriter.WriteElementString("codMotAfast", "15")
                            Else
                                ' This tests xRow_REG, the tabreg row that ended the loop, not
                                ' wsREG1. A campotxt24 of "X" forces reason 21 with its fixed
                                ' observation.
                                If Trim(xRow_REG("campotxt24")) = "X" Then
                                    objXmlTextWriter.WriteElementString("codMotAfast", "21")
                                    objXmlTextWriter.WriteElementString("infoMesmoMtv", "N")
                                    objXmlTextWriter.WriteElementString("observacao", "Licença sem Vencimentos")
                                Else
                                    ' Otherwise the reason code is the first two characters of
                                    ' campotxt24 (positions 49-50 of wsREG1). infoMesmoMtv is "S"
                                    ' only when campotxt16 starts with P2 or P3.
                                    objXmlTextWriter.WriteElementString("codMotAfast", Mid$(wsREG1, 49, 2))
                                    If Mid$(wsREG1, 33, 2) = "P2" Or Mid$(wsREG1, 33, 2) = "P3" Then
                                        objXmlTextWriter.WriteElementString("infoMesmoMtv", "S")
                                    Else
                                        objXmlTextWriter.WriteElementString("infoMesmoMtv", "N")
                                    End If
                                    w1s = ""
                                    If RTrim(wsREG2) <> "" Then
                                        w1s = RTrim$(Mid$(wsREG2, 39, 1))
                                    Else
                                        If RTrim(wsREG3) <> "" Then
                                            w1s = RTrim$(Mid$(wsREG3, 44, 1))
                                        Else
                                            w1s = "N"
                                        End If
                                    End If
                                    If Mid$(wsREG1, 49, 2) = "21" Then
                                        objXmlTextWriter.WriteElementString("observacao", "Licenca sem Vencimentos")
                                    End If
                                End If
                                If RTrim(wsREG2) <> "" Then
                                    w1s = RTrim$(Mid$(wsREG2, 39, 1))
                                Else
                                    If RTrim(wsREG3) <> "" Then
                                        w1s = RTrim$(Mid$(wsREG3, 44, 1))
                                    Else
                                        w1s = "N"
                                    End If
                                End If
                                eTry = 2230400
                            End If
                            '
                            ' Mai.19 - Adicionei o IF Abaixo porque ATÉ Ano 2018 Não Existe esta OPÇÃO
                            ' Exclui 2230 porque Mudou o Código do Grupo 2 para 03 não 01
                            If Mid$(FolhaUSU_DataF, 1, 4) >= "2022" Then
                                If xRow_eSocial("flag1") = "F" Then
                                    objXmlTextWriter.WriteStartElement("perAquis")
                                    objXmlTextWriter.WriteElementString("dtInicio", Mid(xRow_REG("data2i"), 1, 4) & "-" & Mid$(xRow_REG("data2i"), 5, 2) & "-" & Mid$(xRow_REG("data2i"), 7, 2))
                                    objXmlTextWriter.WriteEndElement()
                                End If
                            End If
                        End If
                        '
                        objXmlTextWriter.WriteEndElement()
                    End If
                    '
                    If xRow_eSocial("flag1") = "2" Then
                        ' An end row needs a non-zero data1f at positions 9-16 of wsREG1. The
                        ' termination date sent is the day before it, for example 20220310 becomes
                        ' "2022-03-09". Without that date the event is kept, but Conta_Entrada
                        ' blocks the file.
                        If Val(Mid$(wsREG1, 9, 8)) > 0 Then
                            objXmlTextWriter.WriteStartElement("fimAfastamento")
                            Call Data_Xdias_Data(Mid(wsREG1, 9, 8), -1, "I")
                            wd = Mid$(wd, 1, 4) & "-" & Mid$(wd, 5, 2) & "-" & Mid$(wd, 7, 2)
                            objXmlTextWriter.WriteElementString("dtTermAfast", wd)
                            objXmlTextWriter.WriteEndElement()
                        Else
                            Call ZeroAntes(xRow_eSocial("codigo1"), 6)
                            MsgBox("NÃO encontrei a Data Retorno" + vbLf + vbLf + "Anote: " + CampoZero + "-" + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 12343 - Lannelor - eSocial")
                            Conta_Entrada += 1
                        End If
                    End If
                    ' FUTURO AGR 01 - AQUI NÃO DEVE TER A TAG de Retorno
                    If xRow_eSocial("flag1") = "F" Then
                        objXmlTextWriter.WriteStartElement("fimAfastamento")
                        ' The vacation end date is data1f, moved back by ref1 days when ref1 is
                        ' positive. For example 20220131 with ref1 = 10 becomes 20220121.
                        ' wwsNew(102) is used as the scratch slot for this value.
                        wwsNew(102) = xRow_REG("data1f")
                        If xRow_REG("ref1") > 0 Then
                            Call Data_Xdias_Data(wwsNew(102), xRow_REG("ref1") * -1, "I")
                            wwsNew(102) = wd
                        End If
                        objXmlTextWriter.WriteElementString("dtTermAfast", Mid(wwsNew(102), 1, 4) & "-" & Mid(wwsNew(102), 5, 2) & "-" & Mid(wwsNew(102), 7, 2))
                        objXmlTextWriter.WriteEndElement()
                    End If
                    '
                    objXmlTextWriter.WriteEndElement()
                    objXmlTextWriter.WriteEndElement()
                    objXmlTextWriter.WriteEndElement()
                    objXmlTextWriter.WriteEndElement()
                    '
                    ELww += 1
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    ' Log line layout: "2230=" plus the registration, padded so that eSocial_ID
                    ' starts at column 51, then padded again so that the remessa acesso (eight
                    ' places) starts at column 101.
                    mWW(ELww) = "2230" & "=" & CampoZero
                    mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
                    Call ZeroAntes(xRow_eSocial("acesso"), 8)
                    mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
                End If
            End If
        Next j
        '
        objXmlTextWriter.WriteEndElement()
        objXmlTextWriter.WriteEndDocument()
        objXmlTextWriter.Close()
        '
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        '
        Frm200x.PBar1.Visible = False
        Frm200x.PBar2.Visible = False
        ' Any blocking error counted in Conta_Entrada discards the whole batch. Setting the
        ' counter to -1 sends it into the deletion branch below.
        If Conta_Entrada > 0 Then
            MsgBox("XML S2230 - NÃO será Enviado", MsgBoxStyle.Critical, "Lannelor - eSocial")
            Contador_2230 = -1
        End If
        '
        If Contador_2230 <= 0 Then
            ' Also reached when no event was written, so an empty batch file is never kept.
            Kill(Arquivo)
        Else
            ' Even a file with valid events is deleted, and its counter reset to 0, while any of
            ' the listed counters shows pending events of those types. Only otherwise does step 13
            ' of Mat_eSocial_Etapas advance.
            If Contador_1005 > 0 Or Contador_1020 Or Contador_1030 > 0 Or Contador_1040 > 0 Or Contador_1050 > 0 Then
                Kill(Arquivo)
                Contador_2230 = 0
            Else
                Mat_eSocial_Etapas(13) += 1
            End If
        End If
        '
        ELLocal = ELLocal - 1
        ' Pops the entry pushed at the start. The clamp keeps ELLocal from going below zero.
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
