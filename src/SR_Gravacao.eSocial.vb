Partial Module SR_Gravacao

    ''' <summary>
    ''' Registra em tabesocial uma remessa a fazer: id do evento (Preenche_eSocial_ID_Inicial),
    ''' id de origem, leiaute, código do registro (matrícula, verba ...), código2 (filial, lotação,
    ''' O.S. ...), situação ("I=aaaammdd", "A=...") e flag1 ("C" contribuinte, "1" afastamento,
    ''' "2" retorno ...), na folha atual, com a data e a hora de hoje.
    ''' </summary>
    Public Sub Gravacao_TabeSocial(ByVal wID As String, ByVal wIdOrigem As String, ByVal wLayout As Object, ByVal wCodigo1 As Object, ByVal wCodigo2 As Object, ByVal wResultado As String, ByVal wFlag1 As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Gravacao: Gravacao_TabeSocial"

        Dim wHora As String = Format(Now, "HHmm")
        SQLTEXTO = "INSERT INTO tabesocial (id, id_origem, layout, codigo1, codigo2, resultado, flag1, folha, folhatipo, datacad, horacad, lote) VALUES (?,?,?,?,?,?,?,?,?,?,?,0)"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", Trim(wID), Trim(wIdOrigem), Trim(CStr(wLayout)), Val(CStr(wCodigo1)), Trim(CStr(wCodigo2)),
                                 Trim(wResultado), Trim(wFlag1), FolhaUSU, FolhaUSU_Tipo & "", HojeInvertido, wHora)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' G-9-R: o recibo digitado na linha 6 (conferido no padrão do eSocial) fica registrado na remessa
    ''' ainda sem recibo do leiaute da linha 5 e do funcionário da linha 2 (na folha atual quando o
    ''' leiaute é mensal), como se tivesse voltado do eSocial.
    ''' </summary>
    Public Sub Gravacao_eSocial_Recibo_Manual()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Gravacao: Gravacao_eSocial_Recibo_Manual"

        Call eSocial_Leitura_Tabreg_op1_101()
        Dim wLayout As String = Mid(Frm400x.lbl405b.Text, 1, 4)
        Dim wRecibo As String = Trim(Frm400x.lbl406b.Text)
        If ERRO <> "E" And ELselREG = 0 Then Call MSGBOX_ROTINA("2000", "Escolha o Funcionário na Linha 2") : ERRO = "E"
        If ERRO <> "E" Then Call eSocial_Recibo_Formato_Padrao(wRecibo, "S")
        If ERRO <> "E" Then
            Call EvitaDUP_eSocial_Layout_MesSIM(wLayout)
            Call Leitura_TabeSocial("", wLayout, mselREG(1), "", "", w1, "codigo1,acesso")
            Dim wRemessa As DataRow = xTabeSocial.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) Mid(r("resultado") & "", 2, 3) <> "." & eSocial_Ambiente & ".")
            If wRemessa Is Nothing Then
                Call MSGBOX_ROTINA("0500", "Remessa sem Recibo do Layout " & wLayout & " deste Funcionário")
            Else
                SQLTEXTO = "UPDATE tabesocial SET resultado = ? WHERE acesso = ?"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", wRecibo, wRemessa("acesso"))
                Call Gravacao_LOG(wwTimer3x, mselREG(1), "eSocial s" & wLayout & ": Recibo Manual " & wRecibo)
                Call MSGBOX_ROTINA("0090", "eSocial s" & wLayout & " - Recibo Registrado: " & wRecibo)
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' G-9-P: as remessas sem recibo deste ambiente do leiaute da linha 5 (todos com 0000), dos
    ''' funcionários escolhidos ou de todos, recebem o recibo que a resposta do eSocial gravada na pasta
    ''' da folha da remessa (Funcao_XML_IDs_Obter) tem para o evento do funcionário: o do lote da
    ''' remessa, ou o último.
    ''' </summary>
    Public Sub Gravacao_eSocial_Recuperar_Recibos()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Gravacao: Gravacao_eSocial_Recuperar_Recibos"

        Call eSocial_Leitura_Tabreg_op1_101()
        Dim wQtd As Integer = 0
        If ERRO <> "E" Then
            Dim wLayout As String = Mid(Frm400x.lbl405b.Text, 1, 4)
            SQLTEXTO = "SELECT * FROM tabesocial WHERE codigo1 > 0 AND resultado NOT LIKE ? ORDER BY layout, codigo1, acesso"
            Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn", "_." & eSocial_Ambiente & ".%")
            For Each wRemessa As DataRow In xTabeSocial.Rows.Cast(Of DataRow).ToList()
                If Val(wLayout) > 0 And Trim(wRemessa("layout")) <> wLayout Then Continue For
                If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(wRemessa("codigo1"))) Then Continue For
                Call Leitura_TABCAD_1REG(wRemessa("codigo1"))
                If ERRO = "E" Then ERRO = "" : Continue For
                Dim wEventos As Collection = Funcao_XML_IDs_Obter(eSocial_Path, wRemessa("folha") \ 100, wRemessa("folha") Mod 100, Trim(wRemessa("layout")), wRemessa("codigo1"), Trim(xRow_CAD("cpf") & ""))
                Call ZeroAntes(wRemessa("lote"), 8)
                Dim wAchou As eSocial_Classe_ID = Nothing
                For Each wEvento As eSocial_Classe_ID In wEventos
                    If wEvento.recibo = "" Then Continue For
                    If wAchou Is Nothing OrElse InStr(wEvento.xml1_filename, "Lote=" & CampoZero) > 0 OrElse (InStr(wAchou.xml1_filename, "Lote=" & CampoZero) = 0 And wEvento.xml1_filename > wAchou.xml1_filename) Then wAchou = wEvento
                Next
                If wAchou Is Nothing Then Continue For
                SQLTEXTO = "UPDATE tabesocial SET resultado = ? WHERE acesso = ?"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", wAchou.recibo, wRemessa("acesso"))
                wQtd += 1
            Next
            Call Gravacao_LOG(wwTimer3x, 0, "eSocial: " & Str(wQtd) & " Recibo(s) Recuperado(s)")
            Call MSGBOX_ROTINA("0090", "eSocial - Recibos Recuperados das Respostas do eSocial: " & Str(wQtd))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' G-2-3 (Controle Manual, Exclusão): os registros de remessas ainda sem recibo deste ambiente do
    ''' leiaute da linha 5 (0000 = todos), dos funcionários escolhidos (ou de todos) e registrados no
    ''' período da linha 4 (quando informado) são apagados de tabesocial, depois da confirmação.
    ''' </summary>
    Public Sub Gravacao_eSocial_Remessa_Manual_Exclusao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Gravacao: Gravacao_eSocial_Remessa_Manual_Exclusao"

        Call eSocial_Leitura_Tabreg_op1_101()
        Dim wLayout As String = Mid(Frm400x.lbl405b.Text, 1, 4)
        Dim wDataI As String = "0"
        Dim wDataF As String = "99999999"
        If Len(RTrim(Frm400x.lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 1, 10))
            wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 14, 10))
            wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If
        SQLTEXTO = "SELECT * FROM tabesocial WHERE resultado NOT LIKE ? AND datacad >= ? AND datacad <= ? ORDER BY acesso"
        Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn", "_." & eSocial_Ambiente & ".%", wDataI, wDataF)
        Dim wApagar As List(Of DataRow) = xTabeSocial.Rows.Cast(Of DataRow).Where(Function(r) (Val(wLayout) = 0 Or Trim(r("layout")) = wLayout) And (ELselREG = 0 OrElse mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(r("codigo1"))))).ToList()
        If wApagar.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "Remessas sem Recibo do Layout " & RTrim(Frm400x.lbl405b.Text))
        Else
            Call MSGBOX_ROTINA("1370", "")
            If Resposta = vbYes Then
                For Each wRemessa As DataRow In wApagar
                    Call Gravacao_BANCODADOS("DELETE FROM tabesocial WHERE acesso = ?", "tabesocial", "FOLHAnnn", wRemessa("acesso"))
                Next
                Call Gravacao_LOG(wwTimer3x, 0, "eSocial - Exclusão Manual: " & Str(wApagar.Count) & " Remessa(s) do Layout " & RTrim(Frm400x.lbl405b.Text))
                Call MSGBOX_ROTINA("0090", "eSocial - Remessas EXCLUÍDAS: " & Str(wApagar.Count))
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
