' Builds the eSocial XML lots for the health and safety events S-2210, S-2220 and S-2240, for the
' non-employee start and end events S-2300 and S-2399, and for the S-3000 exclusion event. Each
' writer gathers the pending rows for its layout, opens a file with the lot header, and writes at
' most 50 events. Each event sits between eSocial_Evento_Abrir and eSocial_Evento_Fechar, and then
' the lot is closed. Every writer except S-3000 returns at once unless eSocial_Layout1 is 0 or its
' own layout. The loops work through module-level rows (xRow_eSocial, xRow_CAD, xRow_REG) and the
' shared scratch values CampoZero and wwsNew(1), so the helper calls must keep the order shown.
' Each event written or reused adds one fixed-width line to mWW.
Imports System.Xml

Partial Module SR_eSocial_2022

    ' As remessas pendentes de um leiaute dos funcionários (codigo1 = registro), só as dos
    ' funcionários escolhidos nas linhas 2 e 3 quando há escolha.
    Private Function eSocial_Remessas_Funcionarios(ByVal wLayout As String) As List(Of DataRow)
        ' Loads into xTabeSocial the pending rows of the layout, ordered by employee and then by
        ' acesso.
        Call Leitura_TabeSocial("0", wLayout, 0, "0", "", 0, "codigo1, acesso")
        Dim wLista As New List(Of DataRow)
        ' The loop assigns the module-level xRow_eSocial. Funcao_eSocial_Remessa_Liberada takes no
        ' argument and is checked against that current row; only rows for which it returns 1 are
        ' kept.
        For Each xRow_eSocial In xTabeSocial.Rows
            If Funcao_eSocial_Remessa_Liberada() <> 1 Then Continue For
            ' The selection occupies mselREG positions 1 to ELselREG, and position 0 is skipped.
            ' For example, with ELselREG = 2 only the employees at positions 1 and 2 pass. When
            ' ELselREG is 0, every released row is kept.
            If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(xRow_eSocial("codigo1"))) Then Continue For
            wLista.Add(xRow_eSocial)
        Next
        Return wLista
    End Function

    ' Remessa do mesmo evento (wChave) de outra já escrita neste lote: fica em mWW com o ID daquele
    ' evento, para receber o mesmo recibo.
    Private Function eSocial_Evento_Repetido(ByVal wChave As String, ByVal wEnviados As Dictionary(Of String, String)) As Boolean
        ' A key not yet seen returns False, and the caller goes on to write a new event.
        If Not wEnviados.ContainsKey(wChave) Then Return False
        ELww += 1
        ' This is the same record layout that eSocial_Evento_Fechar writes: the key is padded to
        ' 50 characters and followed by the ID of the earlier event. A 16-character key such as
        ' "2210=000123=4567" gets 34 spaces.
        mWW(ELww) = wChave & Space(50 - Len(wChave)) & wEnviados(wChave)
        ' Reads acesso from the module-level xRow_eSocial, so the caller must already have set
        ' that row. The acesso value from ZeroAntes is placed from position 101.
        Call ZeroAntes(xRow_eSocial("acesso"), 8)
        mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
        Return True
    End Function

    ' ideVinculo do funcionário em xRow_CAD: CPF e matrícula do eSocial.
    Private Sub eSocial_ideVinculo(ByVal w As XmlWriter)
        w.WriteStartElement("ideVinculo")
        ' Reads xRow_CAD, so Leitura_TABCAD_1REG must have loaded the employee before this call.
        w.WriteElementString("cpfTrab", Trim(xRow_CAD("cpf") & ""))
        Call ZeroAntes(xRow_CAD("registro"), 6)
        ' Runs between the padding and the write, so whatever it leaves in CampoZero becomes the
        ' matricula.
        Call Cliente_999999_Codigo_Especial()
        w.WriteElementString("matricula", CampoZero)
        w.WriteEndElement()
    End Sub

    ''' <summary>
    ''' S-2210 (Comunicação de Acidente de Trabalho) das remessas pendentes do leiaute 2210
    ''' (codigo2 = a O.S. do afastamento por acidente): o afastamento (TABREG 6/1, data1i = data do
    ''' acidente) e os dados da CAT gravados com ele (6/101: campotxt16 tipo do acidente, tipo da CAT,
    ''' parcial, polícia, internação, afastamento, trânsito, situação; campotxt24 o atestado (data
    ''' 11-18, hora 19-22, lateralidade 23); comentario o médico (nome 1-39, tipo 40, número 41-48,
    ''' UF 49-50), hora do acidente 51-54, horas trabalhadas 55-58, natureza da lesão 101-110 e
    ''' diagnóstico; 6/102: cidade e bairro (ref1, ref2), local (ref3 1 = empresa), campotxt16 dias de
    ''' tratamento 1-3, CID 4-11, tipo do local 12, campotxt24 a CAT de origem, comentario a situação
    ''' geradora 1-9, parte atingida 10-18, agente causador 19-27, o endereço 71-230 e a
    ''' especificação do local 231-310).
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S2210_CAT()
        ' A value of 0 means that all layouts are being generated, so this writer runs either for
        ' 0 or for 2210.
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2210 Then Exit Sub
        ' Pushes the routine name onto LocalPro. The matching pop at the end never lets ELLocal go
        ' below zero.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S2210_CAT"

        Contador_2210 = 0
        Dim wRemessas As List(Of DataRow) = eSocial_Remessas_Funcionarios("2210")
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "2210", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "2")

        Dim wEnviados As New Dictionary(Of String, String)
        For Each xRow_eSocial In wRemessas
            ' The lot holds at most 50 events. Remessas after the 50th stay for a later lot.
            If Contador_2210 >= 50 Then Exit For
            Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
            ' An employee that cannot be read is skipped without a message.
            If ERRO = "E" Then Continue For
            ' A O.S. do acidente; sem ela (a remessa manual do funcionário), a da última CAT.
            nTabREG = 0
            ' With os DESC, op2 ordering, the first op2 = 101 row found belongs to the highest
            ' O.S. The fallback on the next lines depends on this order.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 6 ORDER BY os DESC, op2", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            Dim wOS As Long = Val(xRow_eSocial("codigo2") & "")
            ' FirstOrDefault yields 0 when the employee has no CAT row. Then none of the three
            ' rows below is found, and the not-found message is shown.
            If wOS = 0 Then wOS = xTabREG.Rows.Cast(Of DataRow).Where(Function(r) r("op2") = 101).Select(Function(r) CLng(r("os"))).FirstOrDefault()
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ' The key joins the layout, the padded registration and the O.S. A second remessa for
            ' the same accident in this lot writes no XML and reuses the first event's ID. It is
            ' checked before the counter, so it does not count toward the 50.
            If eSocial_Evento_Repetido("2210=" & CampoZero & "=" & wOS, wEnviados) Then Continue For
            Dim wAfasta As DataRow = xTabREG.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r("os") = wOS And r("op2") < 100)
            Dim wCAT As DataRow = xTabREG.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r("os") = wOS And r("op2") = 101)
            Dim wLocal As DataRow = xTabREG.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r("os") = wOS And r("op2") = 102)
            ' All three rows are needed: the leave gives the date, 101 gives the CAT data, and 102
            ' gives the place. If any is missing, the remessa is reported and skipped, and nothing
            ' is written for it.
            If wAfasta Is Nothing Or wCAT Is Nothing Or wLocal Is Nothing Then
                Call ZeroAntes(xRow_CAD("registro"), 6)
                MsgBox("Dados da CAT NÃO encontrados no Afastamento" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD("nome"), vbInformation, "Mensagem 12823 - Lannelor - eSocial s2210")
                Continue For
            End If
            ' Characters of wAcid used: 1 tpAcid, 2 tpCat, 4 police report, 5 hospitalisation, 6
            ' leave. Character 3 is not read.
            Dim wAcid As String = wCAT("campotxt16") & ""
            Dim wAtestado As String = wCAT("campotxt24") & ""
            Dim wMedico As String = wCAT("comentario") & ""
            Dim wOnde As String = wLocal("comentario") & ""

            Contador_2210 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_2210, "evtCAT")
            Call eSocial_ideEvento_Retificacao(wXML)
            Call eSocial_ideEmpregador(wXML)
            Call eSocial_ideVinculo(wXML)
            wXML.WriteStartElement("cat")
            wXML.WriteElementString("dtAcid", eSocial_Data(wAfasta("data1i")))
            wXML.WriteElementString("tpAcid", Mid(wAcid, 1, 1))
            wXML.WriteElementString("hrAcid", Mid(wMedico, 51, 4))
            wXML.WriteElementString("hrsTrabAntesAcid", Mid(wMedico, 55, 4))
            wXML.WriteElementString("tpCat", Mid(wAcid, 2, 1))
            ' A CAT type of "3" marks death.
            wXML.WriteElementString("indCatObito", IIf(Mid(wAcid, 2, 1) = "3", "S", "N"))
            ' dtObito is written only for a death with a nonzero date in positions 1-8, which hold
            ' day, month and year in that order. The date is rearranged to year-month-day.
            If Mid(wAcid, 2, 1) = "3" And Val(Mid(wAtestado, 1, 8)) > 0 Then wXML.WriteElementString("dtObito", Mid(wAtestado, 5, 4) & "-" & Mid(wAtestado, 3, 2) & "-" & Mid(wAtestado, 1, 2))
            wXML.WriteElementString("indComunPolicia", Mid(wAcid, 4, 1))
            wXML.WriteElementString("codSitGeradora", Trim(Mid(wOnde, 1, 9)))
            wXML.WriteElementString("iniciatCAT", "1")
            wXML.WriteElementString("houveAfast", Mid(wAcid, 6, 1))
            wXML.WriteStartElement("localAcidente")
            ' Character 12 of the place's campotxt16 is used when it is a nonzero digit. Otherwise
            ' ref3 is used.
            wXML.WriteElementString("tpLocal", IIf(Val(Mid(wLocal("campotxt16") & "", 12, 1)) > 0, Mid(wLocal("campotxt16") & "", 12, 1), CStr(wLocal("ref3"))))
            ' Troca_Cedilha_Acento leaves its result in wwsNew(1), and that result is what gets
            ' written. The same pattern is repeated below.
            If Trim(Mid(wOnde, 231, 80)) <> "" Then Call Troca_Cedilha_Acento(Trim(Mid(wOnde, 231, 80))) : wXML.WriteElementString("dscLocal", wwsNew(1))
            ' O endereço como a tela de endereço o monta: "logradouro, número - bairro - cidade/UF  CEP: ...".
            Dim wEndereco As String = Trim(Mid(wOnde, 71, 160))
            ' The part before the first " - " is split on commas. A comma is appended so that
            ' wLograd(1) always exists. For example, "Rua A, 120 - Centro - Cidade/SP" gives "Rua
            ' A" and "120", while "Rua A" alone gives an empty number.
            Dim wLograd() As String = Split(Split(wEndereco, " - ")(0) & ",", ",")
            Call Troca_Cedilha_Acento(Trim(wLograd(0)))
            wXML.WriteElementString("dscLograd", Mid(wwsNew(1), 1, 100))
            ' An empty number is sent as "SN".
            wXML.WriteElementString("nrLograd", IIf(Trim(wLograd(1)) = "", "SN", Trim(wLograd(1))))
            ' TabTab and Acesso_TABTAB are global inputs of Leitura_TABTAB. They are reset to 0
            ' right after the read so that later reads start clean.
            TabTab = 1 : Acesso_TABTAB = wLocal("ref1")
            Call Leitura_TABTAB("", "")
            TabTab = 0 : Acesso_TABTAB = 0
            ' codMunic is left out when the city in ref1 is not found.
            If xTabTab.Rows.Count > 0 Then wXML.WriteElementString("codMunic", Trim(xTabTab.Rows(0)("codigo") & ""))
            ' Takes the two characters after the last "/", such as "SP" in "Cidade/SP  CEP: ...".
            ' When there is no slash, the company's state is used.
            wXML.WriteElementString("uf", IIf(InStrRev(wEndereco, "/") > 0, Mid(wEndereco, InStrRev(wEndereco, "/") + 1, 2), Trim(xRow_EMP("estado") & "")))
            wXML.WriteEndElement()
            wXML.WriteStartElement("parteAtingida")
            wXML.WriteElementString("codParteAting", Trim(Mid(wOnde, 10, 9)))
            ' Mid returns "" when the atestado text is shorter than 23 characters, and the value
            ' then defaults to "0".
            wXML.WriteElementString("lateralidade", IIf(Mid(wAtestado, 23, 1) = "", "0", Mid(wAtestado, 23, 1)))
            wXML.WriteEndElement()
            wXML.WriteStartElement("agenteCausador")
            wXML.WriteElementString("codAgntCausador", Trim(Mid(wOnde, 19, 9)))
            wXML.WriteEndElement()
            wXML.WriteStartElement("atestado")
            ' Positions 11-18 hold day, month and year, and are rearranged to year-month-day.
            wXML.WriteElementString("dtAtendimento", Mid(wAtestado, 15, 4) & "-" & Mid(wAtestado, 13, 2) & "-" & Mid(wAtestado, 11, 2))
            wXML.WriteElementString("hrAtendimento", Mid(wAtestado, 19, 4))
            wXML.WriteElementString("indInternacao", Mid(wAcid, 5, 1))
            ' Val drops the padding: "007" becomes "7", and a blank field becomes "0".
            wXML.WriteElementString("durTrat", CStr(Val(Mid(wLocal("campotxt16") & "", 1, 3))))
            wXML.WriteElementString("indAfast", Mid(wAcid, 6, 1))
            wXML.WriteElementString("dscLesao", Trim(Mid(wMedico, 101, 9)))
            ' The diagnosis is written only when something exists from position 111 on, and at
            ' most 100 characters are taken.
            If Trim(Mid(wMedico, 111)) <> "" Then Call Troca_Cedilha_Acento(Trim(Mid(wMedico, 111, 100))) : wXML.WriteElementString("diagProvavel", wwsNew(1))
            wXML.WriteElementString("codCID", Trim(Mid(wLocal("campotxt16") & "", 4, 8)))
            wXML.WriteStartElement("emitente")
            Call Troca_Cedilha_Acento(Trim(Mid(wMedico, 1, 39)))
            wXML.WriteElementString("nmEmit", wwsNew(1))
            ' When the emitter type digit is missing or zero, the code sends 1.
            wXML.WriteElementString("ideOC", IIf(Val(Mid(wMedico, 40, 1)) > 0, Mid(wMedico, 40, 1), "1"))
            wXML.WriteElementString("nrOC", Trim(Mid(wMedico, 41, 8)))
            wXML.WriteElementString("ufOC", Trim(Mid(wMedico, 49, 2)))
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            ' The origin CAT is sent only when the stored text is exactly 23 characters long after
            ' trimming. This is the same length test that eSocial_ideEvento_Retificacao applies to
            ' a receipt.
            If Len(Trim(wLocal("campotxt24") & "")) = 23 Then
                wXML.WriteStartElement("catOrigem")
                wXML.WriteElementString("nrRecCatOrig", Trim(wLocal("campotxt24")))
                wXML.WriteEndElement()
            End If
            wXML.WriteEndElement()
            ' The registration is padded again because eSocial_ideVinculo and other calls have
            ' since changed CampoZero.
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ' eSocial_ID still holds the ID that eSocial_Evento_Abrir generated for this event, so
            ' later repeats of the key reuse it.
            wEnviados("2210=" & CampoZero & "=" & wOS) = eSocial_ID
            Call eSocial_Evento_Fechar(wXML, "2210=" & CampoZero, xRow_eSocial("acesso"))
        Next
        ' With a count of 0, eSocial_Lote_Fechar deletes the empty file.
        Call eSocial_Lote_Fechar(wXML, Contador_2210)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-2220 (Monitoramento da Saúde do Trabalhador) das remessas pendentes do leiaute 2220
    ''' (codigo2 = a O.S. do exame): o ASO (TABREG 106, op2 1: data1i a data, campotxt24 1 o tipo do
    ''' exame, campotxt16 1-4 o procedimento e 8 o resultado, comentario o médico: nome 1-40, CRM
    ''' 51-58, UF 71-72) e os outros procedimentos do mesmo exame (op2 maior que 1).
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S2220_Monitoramento_Saude()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2220 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S2220_Monitoramento_Saude"

        Contador_2220 = 0
        Dim wRemessas As List(Of DataRow) = eSocial_Remessas_Funcionarios("2220")
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "2220", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "2")

        For Each xRow_eSocial In wRemessas
            If Contador_2220 >= 50 Then Exit For
            Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
            If ERRO = "E" Then Continue For
            nTabREG = 0
            ' Only the exam's own O.S. is read. When codigo2 is blank, this searches O.S. 0.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 106 AND os = ? ORDER BY op2", "tabreg", "FOLHAnnn", xRow_CAD("registro"), Val(xRow_eSocial("codigo2") & ""))
            ' The first row, in op2 order, must be the ASO (op2 1). Without it, the remessa is
            ' skipped without a message.
            If xTabREG.Rows.Count = 0 OrElse xTabREG.Rows(0)("op2") <> 1 Then Continue For
            ' The ASO row is also part of this table, so its own procedure becomes the first exame
            ' element.
            Dim wExames As DataTable = xTabREG
            xRow_REG = wExames.Rows(0)
            Dim wMedico As String = xRow_REG("comentario") & ""

            Contador_2220 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_2220, "evtMonit")
            Call eSocial_ideEvento_Retificacao(wXML)
            Call eSocial_ideEmpregador(wXML)
            Call eSocial_ideVinculo(wXML)
            wXML.WriteStartElement("exMedOcup")
            ' Appending "0" makes an empty exam-type field produce "0" instead of an empty string.
            wXML.WriteElementString("tpExameOcup", Mid(xRow_REG("campotxt24") & "0", 1, 1))
            wXML.WriteStartElement("aso")
            wXML.WriteElementString("dtAso", eSocial_Data(xRow_REG("data1i")))
            ' Only "2" in character 8 gives result 2; anything else is sent as 1.
            wXML.WriteElementString("resAso", IIf(Mid(xRow_REG("campotxt16") & "", 8, 1) = "2", "2", "1"))
            For Each wExame As DataRow In wExames.Rows
                wXML.WriteStartElement("exame")
                ' Every exam takes the ASO date from xRow_REG, not a date of its own row.
                wXML.WriteElementString("dtExm", eSocial_Data(xRow_REG("data1i")))
                wXML.WriteElementString("procRealizado", Trim(Mid(wExame("campotxt16") & "", 1, 4)))
                wXML.WriteEndElement()
            Next
            wXML.WriteStartElement("medico")
            Call Troca_Cedilha_Acento(Trim(Mid(wMedico, 1, 40)))
            wXML.WriteElementString("nmMed", wwsNew(1))
            wXML.WriteElementString("nrCRM", Trim(Mid(wMedico, 51, 8)))
            wXML.WriteElementString("ufCRM", Trim(Mid(wMedico, 71, 2)))
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteStartElement("respMonit")
            ' This reuses the doctor's name that Troca_Cedilha_Acento left in wwsNew(1). No
            ' conversion may run between the two writes, or a different name would be sent.
            wXML.WriteElementString("nmResp", wwsNew(1))
            wXML.WriteElementString("nrCRM", Trim(Mid(wMedico, 51, 8)))
            wXML.WriteElementString("ufCRM", Trim(Mid(wMedico, 71, 2)))
            wXML.WriteEndElement()
            ' Closes exMedOcup. eSocial_Evento_Fechar closes the three outer elements.
            wXML.WriteEndElement()
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call eSocial_Evento_Fechar(wXML, "2220=" & CampoZero, xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_2220)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-2240 (Condições Ambientais do Trabalho - Agentes Nocivos) das remessas pendentes do leiaute
    ''' 2240 (codigo2 = a O.S.): a exposição do funcionário (TABREG 301/10: data1i início, data1f fim,
    ''' campotxt16 os códigos da eSocial tabela 24 separados por espaço, comentario a descrição das
    ''' atividades 1-100 e o responsável pelos registros: CPF 101-111, número do conselho 112-119,
    ''' UF 120-121), no setor do local de trabalho do funcionário.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S2240_Agentes_Nocivos()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2240 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S2240_Agentes_Nocivos"

        Contador_2240 = 0
        Dim wRemessas As List(Of DataRow) = eSocial_Remessas_Funcionarios("2240")
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "2240", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "2")

        For Each xRow_eSocial In wRemessas
            If Contador_2240 >= 50 Then Exit For
            Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
            If ERRO = "E" Then Continue For
            nTabREG = 0
            ' The "? = 0" term makes a blank codigo2 match any O.S. The data1i DESC order puts the
            ' newest exposure first, and only that row is used.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 301 AND op2 = 10 AND (os = ? OR ? = 0) ORDER BY data1i DESC", "tabreg", "FOLHAnnn", xRow_CAD("registro"), Val(xRow_eSocial("codigo2") & ""), Val(xRow_eSocial("codigo2") & ""))
            If xTabREG.Rows.Count = 0 Then Continue For
            xRow_REG = xTabREG.Rows(0)
            Dim wResp As String = xRow_REG("comentario") & ""

            Contador_2240 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_2240, "evtExpRisco")
            Call eSocial_ideEvento_Retificacao(wXML)
            Call eSocial_ideEmpregador(wXML)
            Call eSocial_ideVinculo(wXML)
            wXML.WriteStartElement("infoExpRisco")
            wXML.WriteElementString("dtIniCondicao", eSocial_Data(xRow_REG("data1i")))
            ' An end date is written only when data1f is nonzero.
            If Val(xRow_REG("data1f") & "") > 0 Then wXML.WriteElementString("dtFimCondicao", eSocial_Data(xRow_REG("data1f")))
            wXML.WriteStartElement("infoAmb")
            wXML.WriteElementString("localAmb", "1")
            TabTab = 9 : Acesso_TABTAB = xRow_CAD("localtrabalhow")
            Call Leitura_TABTAB("", "")
            TabTab = 0 : Acesso_TABTAB = 0
            ' The default is set before the lookup, so "ESTABELECIMENTO" is written when the work
            ' place is not found. When it is found, Troca_Cedilha_Acento overwrites it.
            wwsNew(1) = "ESTABELECIMENTO"
            If xTabTab.Rows.Count > 0 Then Call Troca_Cedilha_Acento(Trim(xTabTab.Rows(0)("nome") & ""))
            wXML.WriteElementString("dscSetor", wwsNew(1))
            wXML.WriteElementString("tpInsc", Trim(xRow_EMP("cnpj_tipo")))
            wXML.WriteElementString("nrInsc", Trim(xRow_EMP("cnpj")))
            wXML.WriteEndElement()
            wXML.WriteStartElement("infoAtiv")
            Call Troca_Cedilha_Acento(Trim(Mid(wResp, 1, 100)))
            wXML.WriteElementString("dscAtivDes", wwsNew(1))
            wXML.WriteEndElement()
            ' Codes are split on single spaces, so a double space yields an empty item. For
            ' example, "01.01.001  09.01.001" gives three items, and the next line skips the
            ' middle one.
            For Each wAgente As String In Split(Trim(xRow_REG("campotxt16") & ""), " ")
                If wAgente = "" Then Continue For
                wXML.WriteStartElement("agNoc")
                wXML.WriteElementString("codAgNoc", wAgente)
                ' Code 09.01.001 is sent alone. Every other agent gets evaluation type 2 and an
                ' epcEpi element with both flags set to 0.
                If wAgente <> "09.01.001" Then
                    wXML.WriteElementString("tpAval", "2")
                    wXML.WriteStartElement("epcEpi")
                    wXML.WriteElementString("utilizEPC", "0")
                    wXML.WriteElementString("utilizEPI", "0")
                    wXML.WriteEndElement()
                End If
                wXML.WriteEndElement()
            Next
            wXML.WriteStartElement("respReg")
            wXML.WriteElementString("cpfResp", Trim(Mid(wResp, 101, 11)))
            ' The issuing-body type is always 1. The CPF and the council number come from
            ' positions 101-111 and 112-119 of the comment.
            wXML.WriteElementString("ideOC", "1")
            wXML.WriteElementString("nrOC", Trim(Mid(wResp, 112, 8)))
            wXML.WriteElementString("ufOC", Trim(Mid(wResp, 120, 2)))
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call eSocial_Evento_Fechar(wXML, "2240=" & CampoZero, xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_2240)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-2300 (Trabalhador Sem Vínculo - Início) das remessas pendentes do leiaute 2300: o
    ''' contribuinte individual (flag1 C, tabci: categoria 11 = 722, 13 = 701, 15 = 712) ou o
    ''' funcionário de categoria acima de 700 (tabcad), com a função, a remuneração e, do estagiário
    ''' (901), o estágio do seu 1/212 mais novo.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S2300_TSV_Inicio()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2300 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S2300_TSV_Inicio"

        Contador_2300 = 0
        Dim wFaltas As Short = 0
        ' Reads the 2300 remessas directly rather than through eSocial_Remessas_Funcionarios, so
        ' the selection filter does not apply here.
        Call Leitura_TabeSocial("0", "2300", 0, "0", "", 0, "codigo1, acesso")
        Dim wRemessas As DataTable = xTabeSocial
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "2300", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "2")

        For Each xRow_eSocial In wRemessas.Rows
            ' Once 50 events are written, the remaining rows are still iterated but skipped.
            If Funcao_eSocial_Remessa_Liberada() <> 1 Or Contador_2300 >= 50 Then Continue For
            ' flag1 "C" takes the person from tabci. Any other value takes the person from the
            ' employee register.
            Dim wCI As Boolean = (Trim(xRow_eSocial("flag1") & "") = "C")
            Dim wPessoa As DataRow
            Dim wCategoria As String
            Dim wInicio As String
            If wCI Then
                Call Leitura_tabci(xRow_eSocial("codigo1"))
                If xtabci.Rows.Count = 0 Then Continue For
                xRow_CI = xtabci.Rows(0)
                wPessoa = xRow_CI
                wCategoria = Trim(xRow_CI("categoria") & "")
                ' The tabci categories 11, 13 and 15 are mapped to the eSocial codes. Any other
                ' category is sent as stored.
                If wCategoria = "11" Then wCategoria = "722"
                If wCategoria = "13" Then wCategoria = "701"
                If wCategoria = "15" Then wCategoria = "712"
                wInicio = xRow_CI("datacadastro") & ""
                ' When the registration date is zero or blank, the date the remessa was created is
                ' used as the start date.
                If Val(wInicio) = 0 Then wInicio = xRow_eSocial("datacad") & ""
                SQLTEXTO = "SELECT * FROM tabfuncao WHERE cbo = ?"
                ' Both branches leave the function row in xtabFuncao. Here it is found by CBO, and
                ' in the employee branch by the function's acesso.
                Call ACCESS_DATASET(SQLTEXTO, "tabfuncao", "folhafix", Trim(xRow_CI("cbo") & ""))
            Else
                Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                If ERRO = "E" Then Continue For
                wPessoa = xRow_CAD
                ' Padding to three digits makes the "901" test further down match values stored as
                ' 901 without padding.
                Call ZeroAntes(xRow_CAD("esocial_tab01_categoriaw"), 3)
                wCategoria = CampoZero
                wInicio = xRow_CAD("dataadmissao") & ""
                Call ACCESS_DATASET("SELECT * FROM tabfuncao WHERE acesso = ?", "tabfuncao", "folhafix", xRow_CAD("funcaow"))
            End If

            Contador_2300 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_2300, "evtTSVInicio")
            Call eSocial_ideEvento_Retificacao(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("trabalhador")
            wXML.WriteElementString("cpfTrab", Trim(wPessoa("cpf") & ""))
            Call Troca_Cedilha_Acento(Trim(wPessoa("nome") & ""))
            wXML.WriteElementString("nmTrab", wwsNew(1))
            ' Anything other than an exact "F" is sent as "M".
            wXML.WriteElementString("sexo", IIf(Trim(wPessoa("sexo") & "") = "F", "F", "M"))
            wXML.WriteElementString("racaCor", If(wCI, "6", Trim(wPessoa("raca") & "")))
            Call ZeroAntes(Val(wPessoa("grauinstrucao") & ""), 2)
            ' A zero or blank level of education is sent as "01".
            wXML.WriteElementString("grauInstr", IIf(Val(CampoZero) > 0, CampoZero, "01"))
            wXML.WriteStartElement("nascimento")
            wXML.WriteElementString("dtNascto", eSocial_Data(wPessoa("datanascimento")))
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteStartElement("infoTSVInicio")
            wXML.WriteElementString("cadIni", "N")
            If Not wCI Then
                ' Only employees carry a matricula. Contribuintes individuais have none.
                Call ZeroAntes(xRow_CAD("registro"), 6)
                wXML.WriteElementString("matricula", CampoZero)
            End If
            wXML.WriteElementString("codCateg", wCategoria)
            wXML.WriteElementString("dtInicio", eSocial_Data(wInicio))
            wXML.WriteStartElement("infoComplementares")
            If xtabFuncao.Rows.Count > 0 Then
                xRow_Funcao = xtabFuncao.Rows(0)
                wXML.WriteStartElement("cargoFuncao")
                Call Troca_Cedilha_Acento(Trim(xRow_Funcao("nome") & ""))
                wXML.WriteElementString("nmCargo", wwsNew(1))
                wXML.WriteElementString("CBOCargo", Trim(xRow_Funcao("cbo") & ""))
                wXML.WriteEndElement()
            End If
            wXML.WriteStartElement("remuneracao")
            If wCI Then
                ' Contribuintes individuais get a zero fixed pay with unit 7 and a description of
                ' variable pay. Employees get salariow with unit 5.
                wXML.WriteElementString("vrSalFx", "00000000.00")
                wXML.WriteElementString("undSalFixo", "7")
                wXML.WriteElementString("dscSalVar", "Valor por Servico")
            Else
                wXML.WriteElementString("vrSalFx", eSocial_Valor(xRow_CAD("salariow")))
                wXML.WriteElementString("undSalFixo", "5")
            End If
            wXML.WriteEndElement()
            If Not wCI And wCategoria = "901" Then
                nTabREG = 2
                ' Acesso DESC puts the newest 1/212 record first in xTabREG2.
                ' eSocial_infoEstagiario reads it through xRow_REG2, so that row is set before the
                ' call.
                Call Leitura_TabREG(Str(xRow_CAD("registro")), "1", "212", "", "", "", "", "", "", "", "", "", "acesso DESC")
                nTabREG = 0
                If xTabREG2.Rows.Count > 0 Then
                    xRow_REG2 = xTabREG2.Rows(0)
                    Call eSocial_infoEstagiario(wXML, wFaltas)
                End If
            End If
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            ' The key uses codigo1, which exists for both kinds of person.
            Call ZeroAntes(xRow_eSocial("codigo1"), 6)
            Call eSocial_Evento_Fechar(wXML, "2300=" & CampoZero, xRow_eSocial("acesso"))
        Next
        ' wFaltas starts at zero and is passed only to eSocial_infoEstagiario. A positive value
        ' closes the lot with -1, which deletes the file even when events were written.
        Call eSocial_Lote_Fechar(wXML, IIf(wFaltas > 0, -1, Contador_2300))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-2399 (Trabalhador Sem Vínculo - Término) das remessas pendentes do leiaute 2399: o
    ''' funcionário de categoria acima de 700 desligado (datademissao) e, quando a rescisão foi
    ''' calculada, as suas verbas (movimento R do mês do desligamento).
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S2399_TSV_Termino()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 2399 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S2399_TSV_Termino"

        Contador_2399 = 0
        Dim wRemessas As List(Of DataRow) = eSocial_Remessas_Funcionarios("2399")
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "2399", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "2")

        For Each xRow_eSocial In wRemessas
            If Contador_2399 >= 50 Then Exit For
            Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
            If ERRO = "E" Then Continue For
            ' An employee without a dismissal date is reported and skipped.
            If Val(xRow_CAD("datademissao") & "") = 0 Then
                Call ZeroAntes(xRow_CAD("registro"), 6)
                MsgBox("Matricula = " & CampoZero & " NÃO ESTA DESLIGADO" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD("nome"), vbInformation, "Mensagem 12824 - Lannelor - eSocial s2399")
                Continue For
            End If
            ' The first six characters of datademissao give the year and month of the payroll
            ' whose R movement is read.
            Dim wFolha As Long = Val(Mid(xRow_CAD("datademissao"), 1, 6))
            Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), wFolha, wFolha, 0, "R", 0, "", -1, "verba")

            Contador_2399 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_2399, "evtTSVTermino")
            Call eSocial_ideEvento_Retificacao(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("ideTrabSemVinculo")
            wXML.WriteElementString("cpfTrab", Trim(xRow_CAD("cpf") & ""))
            Call ZeroAntes(xRow_CAD("registro"), 6)
            wXML.WriteElementString("matricula", CampoZero)
            wXML.WriteEndElement()
            wXML.WriteStartElement("infoTSVTermino")
            wXML.WriteElementString("dtTerm", eSocial_Data(xRow_CAD("datademissao")))
            ' The termination pay is sent only when that payroll has rows.
            If xTabMOV.Rows.Count > 0 Then
                wXML.WriteStartElement("verbasResc")
                wXML.WriteStartElement("dmDev")
                Call ZeroAntes(xRow_CAD("registro"), 6)
                wXML.WriteElementString("ideDmDev", CampoZero)
                Call Gravacao_eSocial_S1200_ideEstabLot(wXML)
                Call Gravacao_eSocial_S2299_Verbas(wXML)
                wXML.WriteEndElement()
                wXML.WriteEndElement()
                ' Three elements are closed here, but only verbasResc and dmDev are opened in this
                ' block. The two helpers must therefore leave one of their own elements open.
                wXML.WriteEndElement()
            End If
            wXML.WriteEndElement()
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call eSocial_Evento_Fechar(wXML, "2399=" & CampoZero, xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_2399)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-3000 (Exclusão de Eventos) das remessas pendentes do leiaute 3000 (codigo1 = o funcionário,
    ''' codigo2 = o leiaute excluído, flag1 = o recibo do evento excluído): o trabalhador nos eventos
    ''' não periódicos, a folha (indApuracao, perApur) nos periódicos.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S3000_Exclusao()
        ' This writer has no eSocial_Layout1 test, so it runs whatever layout was chosen.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S3000_Exclusao"

        Contador_3000 = 0
        Call Leitura_TabeSocial("0", "3000", 0, "0", "", 0, "acesso")
        Dim wRemessas As DataTable = xTabeSocial
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "3000", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "2")

        For Each xRow_eSocial In wRemessas.Rows
            If Funcao_eSocial_Remessa_Liberada() <> 1 Or Contador_3000 >= 50 Then Continue For
            Dim wLayout As String = Trim(xRow_eSocial("codigo2") & "")
            Contador_3000 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_3000, "evtExclusao")
            ' Uses the plain ideEvento writer instead of the retification one.
            Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("infoExclusao")
            wXML.WriteElementString("tpEvento", "S-" & wLayout)
            wXML.WriteElementString("nrRecEvt", Trim(xRow_eSocial("flag1") & ""))
            ' Only the periodic layouts 1200, 1210 and 1280 identify a payroll. folha is padded to
            ' six digits and becomes year-month.
            If wLayout = "1200" Or wLayout = "1210" Or wLayout = "1280" Then
                wXML.WriteStartElement("ideFolhaPagto")
                Call ZeroAntes(xRow_eSocial("folha"), 6)
                wXML.WriteElementString("perApur", Mid(CampoZero, 1, 4) & "-" & Mid(CampoZero, 5, 2))
                wXML.WriteEndElement()
            End If
            ' The worker is identified only when codigo1 is nonzero and the layout is not 1280. If
            ' the employee cannot be read, ideTrabalhador is left out.
            If Val(xRow_eSocial("codigo1") & "") > 0 And wLayout <> "1280" Then
                Call Leitura_TABCAD_1REG(xRow_eSocial("codigo1"))
                If ERRO <> "E" Then
                    wXML.WriteStartElement("ideTrabalhador")
                    wXML.WriteElementString("cpfTrab", Trim(xRow_CAD("cpf") & ""))
                    wXML.WriteEndElement()
                End If
            End If
            wXML.WriteEndElement()
            Call ZeroAntes(xRow_eSocial("codigo1"), 6)
            ' The key includes the excluded layout, so exclusions of different layouts for the
            ' same employee stay distinct in mWW.
            Call eSocial_Evento_Fechar(wXML, "3000=" & wLayout & "=" & CampoZero, xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_3000)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
