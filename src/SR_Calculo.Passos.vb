Partial Module SR_Calculo

    ' Schedule code of the ESCALA (shift) schedule: the table 60 row whose codigo is 999999,
    ' sent in the eSocial contract events (s2200_horContratual_2022).
    Public Codigo_Horario_Escala As String = ""

    ' Number of schedules selected in mHora_Dia(1..elHora_Dia) for the S-1050 remittance; 0
    ' sends every schedule.
    Public elHora_Dia As Integer = 0

    ''' <summary>
    ''' Sets Valor_Salario_Mes, Valor_Salario_Dia and Valor_Salario_Hora of the employee in
    ''' xRow_CAD from wSalario (salariow when zero), by salary type: M monthly, H hourly, D daily.
    ''' A missing salary or missing monthly hours sets ERRO = "E".
    ''' </summary>
    Public Sub Calculo_SalarioBase(ByVal wSalario As Double)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_SalarioBase"

        Dim wTipo As String = ""
        Dim wHoras As Double = 0

        ERRO = ""
        If Not xRow_CAD.IsNull("tiposalw") Then wTipo = RTrim(xRow_CAD("tiposalw"))
        If Not xRow_CAD.IsNull("horastrabw") Then wHoras = Val(xRow_CAD("horastrabw"))
        If wSalario <= 0 And Not xRow_CAD.IsNull("salariow") Then wSalario = Val(xRow_CAD("salariow"))
        If QtdDiasBaseMes <= 0 Then Call Calculo_Qtd_Dias_Base_Mes()

        Valor_Salario_Mes = 0
        Valor_Salario_Dia = 0
        Valor_Salario_Hora = 0

        Call ZeroAntes(xRow_CAD("registro"), 6)
        If wSalario <= 0 Then
            ERRO = "E"
            MsgBox("Funcionário SEM SALÁRIO no Cadastro" & vbLf & vbLf & CampoZero & " - " & RTrim(xRow_CAD("nome")), MsgBoxStyle.Critical, "Mensagem 10070:  Verifique o Salário (Menu 1-2-4)")
            GoTo Final_SalarioBase
        End If
        If wHoras <= 0 And wTipo <> "D" Then
            ERRO = "E"
            MsgBox("Funcionário SEM HORAS TRABALHADAS no Mês" & vbLf & vbLf & CampoZero & " - " & RTrim(xRow_CAD("nome")), MsgBoxStyle.Critical, "Mensagem 10071:  Verifique as Horas Trabalhadas (Menu 1-2-4-M)")
            GoTo Final_SalarioBase
        End If

        If wTipo = "H" Then
            Valor_Salario_Hora = wSalario
            Valor_Salario_Mes = Int(wSalario * wHoras + 0.5)
            Valor_Salario_Dia = Valor_Salario_Mes / QtdDiasBaseMes
        ElseIf wTipo = "D" Then
            Valor_Salario_Dia = wSalario
            Valor_Salario_Mes = Int(wSalario * QtdDiasBaseMes + 0.5)
            If wHoras > 0 Then Valor_Salario_Hora = Valor_Salario_Mes / wHoras
        Else
            Valor_Salario_Mes = wSalario
            Valor_Salario_Dia = wSalario / QtdDiasBaseMes
            Valor_Salario_Hora = wSalario / wHoras
        End If

        If Memo > 0 Then
            MemoID = 122010
            Call ZeroAntes(MemoID, 6)
            Call PONTUA(Valor_Salario_Mes, 2) : wwsNew(11) = wwsNew(1)
            Call PONTUA(Valor_Salario_Dia * 100, 4) : wwsNew(12) = wwsNew(1)
            Call PONTUA(Valor_Salario_Hora * 100, 4) : wwsNew(13) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Salário Base (" & wTipo & "):  Mes = " & wwsNew(11) & "   Dia = " & wwsNew(12) & "   Hora = " & wwsNew(13) & "   Horas Mes =" & Str(wHoras)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

Final_SalarioBase:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' QtdDiasBaseMes of the open payroll, by parameter 20: 0 (or blank) 30 days except February
    ''' (28 or 29), 1 always 30, 2 the real number of days of the month.
    ''' </summary>
    Public Sub Calculo_Qtd_Dias_Base_Mes()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Qtd_Dias_Base_Mes"

        Dim wMes As Integer = Val(Mid(FolhaUSU_DataF, 5, 2))
        Dim wAno As Integer = Val(Mid(FolhaUSU_DataF, 1, 4))
        Dim wReal As Integer = 30

        If wMes >= 1 And wMes <= 12 And wAno > 0 Then wReal = DateTime.DaysInMonth(wAno, wMes)

        Select Case RTrim(mPara1(20))
            Case "1"
                QtdDiasBaseMes = 30
            Case "2"
                QtdDiasBaseMes = wReal
            Case Else
                QtdDiasBaseMes = 30
                If wMes = 2 Then QtdDiasBaseMes = wReal
        End Select

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' QtdDiasTrabMes of the employee in xRow_CAD. For the 13th-salary payrolls ("1", "A") it
    ''' holds the months worked in the year (Calculo_Qtd_Meses_Trabalhados_Ano). Otherwise it is
    ''' the days of the payroll month from the admission (or day 1) to the dismissal (or the end),
    ''' a whole month counting QtdDiasBaseMes days, less the vacation and leave days of the month.
    ''' In a termination the end is the termination date.
    ''' </summary>
    Public Sub Calculo_Qtd_Dias_Trabalhados_Mes()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Qtd_Dias_Trabalhados_Mes"

        Dim wIni As String
        Dim wFim As String
        Dim wAdm As String = ""
        Dim wDem As String = ""
        Dim wDias As Integer
        Dim wUltimoDia As Integer

        If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
            Call Calculo_Qtd_Meses_Trabalhados_Ano()
            GoTo Final_Dias_Trabalhados
        End If

        If QtdDiasBaseMes <= 0 Then Call Calculo_Qtd_Dias_Base_Mes()

        If Not xRow_CAD.IsNull("dataadmissao") Then wAdm = RTrim(xRow_CAD("dataadmissao"))
        If Not xRow_CAD.IsNull("datademissao") Then wDem = RTrim(xRow_CAD("datademissao"))
        If Mid(Opcao, 1, 8) = "RESCISAO" And Val(RescData) > 0 Then wDem = RescData

        wIni = FolhaUSU_DataI
        wFim = FolhaUSU_DataF
        If wAdm > wIni Then wIni = wAdm
        If Val(wDem) > 0 And wDem < wFim Then wFim = wDem
        wUltimoDia = Val(Mid(FolhaUSU_DataF, 7, 2))

        If wIni > wFim Or Mid(wIni, 1, 6) <> Mid(FolhaUSU_DataF, 1, 6) And wIni > FolhaUSU_DataF Then
            wDias = 0
        ElseIf wIni = FolhaUSU_DataI And wFim = FolhaUSU_DataF Then
            wDias = QtdDiasBaseMes
        Else
            wDias = Val(Mid(wFim, 7, 2)) - Val(Mid(wIni, 7, 2)) + 1
            ' In a commercial month (30 days), working to the end of the month counts to day 30.
            If QtdDiasBaseMes = 30 And wFim = FolhaUSU_DataF Then wDias = 30 - Val(Mid(wIni, 7, 2)) + 1
            If wDias < 0 Then wDias = 0
            If wDias > QtdDiasBaseMes Then wDias = QtdDiasBaseMes
        End If
        If wUltimoDia = 31 And Val(Mid(wIni, 7, 2)) = 31 And wDias = 0 And wFim = FolhaUSU_DataF Then wDias = 1

        QtdDiasTrabMes = wDias - QtdDiasFerias - QtdDiasAfastaTotal
        If QtdDiasTrabMes < 0 Then QtdDiasTrabMes = 0

        If Memo > 0 Then
            MemoID = 122011
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Dias Trabalhados no Mes =" & Str(QtdDiasTrabMes) & "  (Dias no Periodo" & Str(wDias) & " - Ferias" & Str(QtdDiasFerias) & " - Afastamentos" & Str(QtdDiasAfastaTotal) & ")   Base do Mes =" & Str(QtdDiasBaseMes)
            If wAdm > FolhaUSU_DataI Then
                Call BarraData(wAdm, "I")
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Admitido em " & wd
            End If
            If Val(wDem) > 0 And wDem < FolhaUSU_DataF Then
                Call BarraData(wDem, "I")
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Demitido em " & wd
            End If
        End If

Final_Dias_Trabalhados:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' QtdDiasTrabMes1Horario: the days from wData1 to wData2 that the shift (ESCALA) schedule of
    ''' the employee works in this payroll, from the day list registered for the schedule and
    ''' payroll (tabreg 1/183, ref1 = schedule, comentario = two-digit days). Without a list the
    ''' shift works every other day (01, 03, ... 29).
    ''' </summary>
    Public Sub Calculo_Qtd_Dias_Trabalhados_Mes_1Horario(ByVal wData1 As String, ByVal wData2 As String)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Qtd_Dias_Trabalhados_Mes_1Horario"

        Dim wLista As String = ""
        Dim wData As String
        Dim iR As Integer
        Dim iD As Integer

        QtdDiasTrabMes1Horario = 0

        nTabREG = 3
        Call Leitura_TabREG(0, "1", "183", 0, 0, 0, 0, 0, 0, 0, 0, "", "data1i DESC, datagravacao DESC, horagravacao DESC")
        nTabREG = 0
        For iR = 0 To xTabREG3.Rows.Count - 1
            xRow_REG3 = xTabREG3.Rows(iR)
            If xRow_REG3("ref1") = xRow_CAD("horariow") And xRow_REG3("folha") = FolhaUSU Then
                wLista = RTrim(xRow_REG3("comentario") & "")
                Exit For
            End If
        Next
        If Len(wLista) < 3 Then wLista = "010305070911131517192123252729"

        For iD = 1 To Len(wLista) \ 2
            wData = Mid(wData1, 1, 6) & Mid(wLista, (iD - 1) * 2 + 1, 2)
            If wData >= wData1 And wData <= wData2 Then QtdDiasTrabMes1Horario += 1
        Next

        If Memo > 0 Then
            MemoID = 122013
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Horário ESCALA:  Dias de Trabalho no Periodo =" & Str(QtdDiasTrabMes1Horario)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' FolhaCALC = the payroll wMeses months from FolhaUSU (-1 is the month before), with
    ''' FolhaCALC_DataI on day 1 and FolhaCALC_DataF on its last day. A 13th-salary payroll counts
    ''' from December.
    ''' </summary>
    Public Sub FolhaCalc_Localizando_DataInicial_DataFinal(ByVal wMeses As Integer)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = FolhaCalc_Localizando_DataInicial_DataFinal"

        Dim wAno As Integer = FolhaUSU \ 100
        Dim wMes As Integer = FolhaUSU Mod 100

        If wMes < 1 Then wMes = 1
        If wMes > 12 Then wMes = 12
        wMes += wMeses
        Do While wMes < 1
            wMes += 12 : wAno -= 1
        Loop
        Do While wMes > 12
            wMes -= 12 : wAno += 1
        Loop

        FolhaCALC = wAno * 100 + wMes
        FolhaCALC_DataI = Format(wAno, "0000") & Format(wMes, "00") & "01"
        FolhaCALC_DataF = Format(wAno, "0000") & Format(wMes, "00") & Format(DateTime.DaysInMonth(wAno, wMes), "00")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Moves FolhaCALC wMeses months from FolhaUSU (FolhaCalc_Localizando_DataInicial_DataFinal)
    ''' and reads that monthly payroll: when it exists xRow_Folha is its row and FolhaCALC_Tipo /
    ''' FolhaCALC_SEQ come from it; otherwise xRow_Folha is left as it was.
    ''' </summary>
    Public Sub FolhaUSU_Rewind_Forward(ByVal wMeses As Integer)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = FolhaUSU_Rewind_Forward"

        Dim wAcesso As Long = Acesso_TabFolha

        Call FolhaCalc_Localizando_DataInicial_DataFinal(wMeses)
        FolhaCALC_Tipo = "N"
        FolhaCALC_SEQ = 1

        Acesso_TabFolha = 0
        Call Leitura_TabFolhas(FolhaCALC, "N", 0, "folhaseq", "")
        Acesso_TabFolha = wAcesso
        If xTabFolhas.Rows.Count > 0 Then
            xRow_Folha = xTabFolhas.Rows(0)
            FolhaCALC_Tipo = xRow_Folha("folhatipo")
            FolhaCALC_SEQ = xRow_Folha("folhaseq")
        End If

        If Memo > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Folha Pesquisada: " & Mid(FolhaCALC_DataI, 5, 2) & "/" & Mid(FolhaCALC_DataI, 1, 4)
            If xTabFolhas.Rows.Count = 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  NÃO ENCONTRADA"
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' FolhaCALC (and FolhaCALC_Tipo, FolhaCALC_SEQ, FolhaCALC_DataI/F) from the payroll text
    ''' chosen in Frm400 (lbl405b), as the payroll captions read: "2024 Mes Março", "2024
    ''' 13.Salário FINAL", "2024 13.Salário ADIANTAMENTO", optionally "Complementar n", or a
    ''' yyyymm at the start. An empty text means the open payroll.
    ''' </summary>
    Public Sub Localiza_FolhaCALC(ByVal wTexto As String)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Localiza_FolhaCALC"

        Dim wAno As Integer
        Dim wMes As Integer = 0
        Dim wTipo As String = "N"
        Dim wSEQ As Integer = 1
        Dim wPos As Integer
        Dim iM As Integer
        Dim wMaiusculo As String = UCase(RTrim(wTexto))

        If Val(Mid(wTexto, 1, 4)) = 0 Then
            FolhaCALC = FolhaUSU
            FolhaCALC_Tipo = FolhaUSU_Tipo
            FolhaCALC_SEQ = FolhaUSU_SEQ
            FolhaCALC_DataI = FolhaUSU_DataI
            FolhaCALC_DataF = FolhaUSU_DataF
            GoTo Final_Localiza
        End If

        wAno = Val(Mid(wTexto, 1, 4))
        If Val(Mid(wTexto, 5, 2)) >= 1 And Val(Mid(wTexto, 5, 2)) <= 13 And IsNumeric(Mid(wTexto, 1, 6)) Then
            wMes = Val(Mid(wTexto, 5, 2))
        End If
        If InStr(wMaiusculo, "13.SAL") > 0 Or InStr(wMaiusculo, "13O") > 0 Then
            wMes = 13
            wTipo = "1"
            If InStr(wMaiusculo, "ADIANT") > 0 Then wTipo = "A"
        End If
        If wMes = 0 Then
            For iM = 1 To 12
                If InStr(Troca_Cedilha_Acento_Local(wMaiusculo), Troca_Cedilha_Acento_Local(UCase(MesesNomes(iM)))) > 0 Then
                    wMes = iM
                    Exit For
                End If
            Next
        End If
        If wMes = 0 Then wMes = FolhaUSU Mod 100
        wPos = InStr(wMaiusculo, "COMPLEMENTAR")
        If wPos > 0 Then wSEQ = Val(Mid(wMaiusculo, wPos + 12)) + 1

        FolhaCALC = wAno * 100 + wMes
        FolhaCALC_Tipo = wTipo
        FolhaCALC_SEQ = wSEQ
        If wMes = 13 Then
            FolhaCALC_DataI = Format(wAno, "0000") & "0101"
            FolhaCALC_DataF = Format(wAno, "0000") & "1231"
        Else
            FolhaCALC_DataI = Format(wAno, "0000") & Format(wMes, "00") & "01"
            FolhaCALC_DataF = Format(wAno, "0000") & Format(wMes, "00") & Format(DateTime.DaysInMonth(wAno, wMes), "00")
        End If

Final_Localiza:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Month names compared without accents ("MARÇO" = "MARCO").
    Private Function Troca_Cedilha_Acento_Local(ByVal wTexto As String) As String
        Dim wDe As String = "ÁÀÂÃÉÊÍÓÔÕÚÇ"
        Dim wPara As String = "AAAAEEIOOOUC"
        Dim iC As Integer
        For iC = 1 To Len(wDe)
            wTexto = Replace(wTexto, Mid(wDe, iC, 1), Mid(wPara, iC, 1))
        Next
        Return wTexto
    End Function

    ''' <summary>
    ''' A salary raise of an employee under a Covid salary reduction or suspension (tabreg op1 19,
    ''' 2020 and 2021): the open periods take the new salary (ref1) as their reference.
    ''' </summary>
    Public Sub Covid_Aumento_Salario(ByVal wSalarioNovo As Double)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Covid_Aumento_Salario"

        Dim iR As Integer

        If FolhaUSU <= 202112 And wSalarioNovo > 0 Then
            nTabREG = 6
            Call Leitura_TabREG(Acesso_TabCAD, "19", "", "", "", "", "", "", "", "", "", "", "data1i")
            nTabREG = 0
            For iR = 0 To xTabREG6.Rows.Count - 1
                xRow_REG6 = xTabREG6.Rows(iR)
                If Val(xRow_REG6("data1f")) = 0 Or RTrim(xRow_REG6("data1f")) >= FolhaUSU_DataI Then
                    SQLTEXTO = "UPDATE tabreg SET ref1 = ? WHERE acesso = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", Int(wSalarioNovo), xRow_REG6("acesso"))
                End If
            Next
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' ww1(0) = employees not dismissed in all companies of the client (companies whose fax holds
    ''' the 550000000000 marker are not counted), for the licence screen. The company database
    ''' open before is opened again at the end.
    ''' </summary>
    Public Sub Funcionarios_Contagem_Total()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Funcionarios_Contagem_Total"

        Dim wBase As String = NomeBaseFOLHA
        Dim wTotal As Long = 0
        Dim wTabEmpresas As DataTable
        Dim iE As Integer
        Dim iC As Integer

        Call Leitura_TabEmpresas(0, "codigo")
        wTabEmpresas = xTabEmpresas
        For iE = 0 To wTabEmpresas.Rows.Count - 1
            If RTrim(wTabEmpresas.Rows(iE)("fax") & "") <> "550000000000" Then
                Call ZeroAntes(wTabEmpresas.Rows(iE)("codigo"), 4)
                NomeBaseFOLHA = Mid(wBase, 1, 8) & CampoZero
                Call BANCODADOS_CONEXAO_NNN_2022()
                SQLTEXTO = "SELECT * FROM tabcad"
                nTabCAD = 0
                Call Leitura_TABCAD()
                For iC = 0 To xTabCAD.Rows.Count - 1
                    If RTrim(xTabCAD.Rows(iC)("situacao") & "") <> "D" Then wTotal += 1
                Next
            End If
        Next

        NomeBaseFOLHA = wBase
        Call BANCODADOS_CONEXAO_NNN_2022()
        ww1(0) = wTotal

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Credit (ww1(101)) for the months still left of the current licence when a bigger one is
    ''' bought. The program holds no price list of the licence packages (tabclientes keeps only the
    ''' quantities and the final date), so no credit can be valued: the purchase check refuses it
    ''' and the new licence is priced in full.
    ''' </summary>
    Public Sub Calculo_Preco()
        ww1(101) = 0
    End Sub

End Module
