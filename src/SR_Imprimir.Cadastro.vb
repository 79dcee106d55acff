Partial Module SR_Imprimir

    '----------------------------------------------------------------------------------------------
    ' Listagens do Cadastro (menu 1) pela tela de preferências (Frm400x): as linhas vão para
    ' mLinhas (Cabec1/Cabec2, Nova_Linha) e aparecem na tela de impressão FrmPRINTx.
    '----------------------------------------------------------------------------------------------

    ''' <summary>
    ''' 1-6-4: as verbas (tabverba) em ordem de código, com sinal, unidade, as incidências nas
    ''' férias, rescisão, 13º e adiantamento do 13º, o código eSocial e a situação; as desativadas
    ''' só com a linha 5 (Incluir as Desativadas) em SIM.
    ''' </summary>
    Public Sub Imprimir_Relato_Verbas()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Verbas"

        Dim wQtd As Integer = 0
        Cabec0 = 0
        Pagina = 0
        ELmLinhas = 0
        Cabec1 = "LISTAGEM DAS VERBAS"
        Cabec2 = "Verba  Nome Completo                             Nome Reduzido         S U  Férias Resc 13o  Ad13  eSocial  Situação"
        Cabec3 = "*"
        nTABVERBA = 0
        Call ACCESS_DATASET("SELECT * FROM tabverba ORDER BY codigo", "tabverba", "folhafix")
        For z1 = 0 To xTabVerba.Rows.Count - 1
            xRow_Verba = xTabVerba.Rows(z1)
            If Preenche_Campo(xRow_Verba, "situacao") = "D" And Mid(Frm400x.lbl405b.Text, 1, 3) <> "SIM" Then Continue For
            wQtd += 1
            Call ZeroAntes(xRow_Verba("codigo"), 4)
            w1s = CampoZero & "   " & Mid(RTrim(Preenche_Campo(xRow_Verba, "nomec")) & Space(40), 1, 40) & "  " & Mid(RTrim(Preenche_Campo(xRow_Verba, "nomer")) & Space(20), 1, 20)
            w1s = w1s & "  " & Mid(Preenche_Campo(xRow_Verba, "sinal") & " ", 1, 1) & " " & Mid(Preenche_Campo(xRow_Verba, "unidade") & " ", 1, 1)
            For Each wCampo As String In {"ferias", "rescisao", "13sal", "13sala"}
                w1s = w1s & "  " & Mid(RTrim(Preenche_Campo(xRow_Verba, wCampo)) & "   ", 1, 3) & IIf(wCampo = "ferias", "   ", "")
            Next
            w1s = w1s & "  " & Mid(RTrim(Preenche_Campo(xRow_Verba, "esocial_tab03")) & Space(7), 1, 7) & "  " & IIf(Preenche_Campo(xRow_Verba, "situacao") = "D", "Desativada", "Ativa")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(7) & ">>  Total de Verbas: " & Str(wQtd)

        Call Preenche_FrmPrint(0, 0, "", "", "", "Listagem das Verbas", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 1-7-9-3: as mensagens do contracheque (tabreg op1 11): para quem (funcionário, centro de
    ''' custo, local de trabalho ou todos), até quando (ref1 AAAAMM), quando imprimir e o texto; as
    ''' já encerradas (final antes da folha atual) só com a linha 5 em SIM.
    ''' </summary>
    Public Sub Imprimir_Relato_Mensagens_Contracheque()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Mensagens_Contracheque"

        Dim wQtd As Integer = 0
        Cabec0 = 0
        Pagina = 0
        ELmLinhas = 0
        Cabec1 = "MENSAGENS NO CONTRACHEQUE"
        Cabec2 = "Para                                      Até      Quando Imprimir           Mensagem"
        Cabec3 = "*"
        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 11 ORDER BY ref1 DESC, registro", "tabreg", "FOLHAnnn")
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            If Val(Preenche_Campo(xRow_REG, "ref1")) < FolhaUSU And Mid(Frm400x.lbl405b.Text, 1, 3) <> "SIM" Then Continue For
            wQtd += 1
            If Val(Preenche_Campo(xRow_REG, "registro")) > 0 Then
                Call ZeroAntes(xRow_REG("registro"), 6)
                w1s = CampoZero & " - " & Frm200.Menus_Nome(xRow_REG("registro"))
            ElseIf Val(Preenche_Campo(xRow_REG, "campotxt16")) <> 0 Or Val(Preenche_Campo(xRow_REG, "ref2")) <> 0 Then
                w1s = "CC " & RTrim(Preenche_Campo(xRow_REG, "campotxt16")) & "  LT " & Preenche_Campo(xRow_REG, "ref2")
            Else
                w1s = "TODOS"
            End If
            w1s = Mid(w1s & Space(40), 1, 40) & "  " & Mid(Preenche_Campo(xRow_REG, "ref1") & "  ", 5, 2) & "/" & Mid(Preenche_Campo(xRow_REG, "ref1"), 1, 4)
            w1s = w1s & "  " & Mid(RTrim(Preenche_Campo(xRow_REG, "campotxt24")) & Space(24), 1, 24) & "  " & RTrim(Preenche_Campo(xRow_REG, "comentario"))
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(7) & ">>  Total de Mensagens: " & Str(wQtd)

        Call Preenche_FrmPrint(0, 0, "", "", "", "Mensagens no Contracheque", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 1-7-5-5: os horários ativos (tabhorario), cada um numa linha com os dias e as horas
    ''' (Imprimir_Linha_Horario_em_1Linha).
    ''' </summary>
    Public Sub Imprimir_Relato_Horarios()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Horarios"

        Cabec0 = 0
        Pagina = 0
        ELmLinhas = 0
        Cabec1 = "LISTAGEM DOS HORÁRIOS"
        Cabec2 = "Código  Nome                                      Horário"
        Cabec3 = "*"
        Acesso_TabHORA = 0
        Call ACCESS_DATASET("SELECT * FROM tabhorario WHERE situacao = 'A' ORDER BY nome", "tabhorario", "folhafix")
        For z1 = 0 To xTabHora.Rows.Count - 1
            xRow_Hora = xTabHora.Rows(z1)
            Call Imprimir_Linha_Horario_em_1Linha()
            Call ZeroAntes(xRow_Hora("acesso"), 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = CampoZero & "  " & Mid(RTrim(Preenche_Campo(xRow_Hora, "nome")) & Space(40), 1, 40) & "  " & wwsNew(1)
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(8) & ">>  Total de Horários: " & Str(xTabHora.Rows.Count)

        Call Preenche_FrmPrint(0, 0, "", "", "", "Listagem dos Horários", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
