Partial Module SubRot

    ' ======================================================================================
    ' Rotinas de DATAS.  Formatos usados pelo Lannelor:
    '   "I" = invertida AAAAMMDD (gravada nas tabelas)     "N" = normal DDMMAAAA (digitada)
    ' Resultados:  BarraData -> wd "DD/MM/AAAA"   Data_Xdias_Data / Data_Xmeses_Data -> wd AAAAMMDD
    '              Data_Juliana -> ww1(0)          Data_Juliana_Inversa -> wd DDMMAAAA
    '              EntreDatas -> Resultado         Data_Teste -> ERRO = "E" se inválida
    ' ======================================================================================

    ' Lê os 8 dígitos da data no formato pedido. Falso quando não é uma data válida.
    Private Function Data_Ler(wData As Object, wTipo As String, ByRef wSaida As Date) As Boolean
        Dim wDig As String = ""
        If Not (wData Is Nothing OrElse IsDBNull(wData)) Then wDig = Apenas_Digitos(CStr(wData))
        If Len(wDig) <> 8 Then Return False
        Dim wAno, wMes, wDia As Integer
        If UCase(wTipo) = "N" Then
            wDia = CInt(Mid(wDig, 1, 2)) : wMes = CInt(Mid(wDig, 3, 2)) : wAno = CInt(Mid(wDig, 5, 4))
        Else
            wAno = CInt(Mid(wDig, 1, 4)) : wMes = CInt(Mid(wDig, 5, 2)) : wDia = CInt(Mid(wDig, 7, 2))
        End If
        If wAno < 1800 Or wAno > 9999 Or wMes < 1 Or wMes > 12 Then Return False
        If wDia < 1 Or wDia > Date.DaysInMonth(wAno, wMes) Then Return False
        wSaida = New Date(wAno, wMes, wDia)
        Return True
    End Function

    ''' <summary>
    ''' Data com barras em wd: BarraData("20240305", "I") e BarraData("05032024", "N") dão
    ''' "05/03/2024". Data zerada dá ""; um texto que não tem 8 dígitos volta como veio.
    ''' </summary>
    Public Sub BarraData(wData As Object, Optional wTipo As String = "I")
        Dim wDig As String = ""
        If Not (wData Is Nothing OrElse IsDBNull(wData)) Then wDig = Apenas_Digitos(CStr(wData))
        If wDig = "" OrElse Val(wDig) = 0 Then
            wd = ""
        ElseIf Len(wDig) <> 8 Then
            wd = Trim(CStr(wData))
        ElseIf UCase(wTipo) = "N" Then
            wd = Mid(wDig, 1, 2) & "/" & Mid(wDig, 3, 2) & "/" & Mid(wDig, 5, 4)
        Else
            wd = Mid(wDig, 7, 2) & "/" & Mid(wDig, 5, 2) & "/" & Mid(wDig, 1, 4)
        End If
    End Sub

    ''' <summary>
    ''' Folha AAAAMM (202403) para "03/2024" em wd.
    ''' </summary>
    Public Sub BarraData_FolhaMesAno(wFolha As Object)
        Dim wDig As String = ""
        If Not (wFolha Is Nothing OrElse IsDBNull(wFolha)) Then wDig = Apenas_Digitos(CStr(wFolha))
        wd = Mid(wDig, 5, 2) & "/" & Mid(wDig, 1, 4)
    End Sub

    ''' <summary>
    ''' Número do dia (dias desde 30/12/1899) em ww1(0), para contar dias entre duas datas.
    ''' Data inválida dá 0.
    ''' </summary>
    Public Sub Data_Juliana(wData As Object, Optional wTipo As String = "I")
        Dim wDia As Date
        If Data_Ler(wData, wTipo, wDia) Then
            ww1(0) = (wDia - New Date(1899, 12, 30)).Days
        Else
            ww1(0) = 0
        End If
    End Sub

    ''' <summary>
    ''' Volta do número do dia de Data_Juliana para a data DDMMAAAA em wd.
    ''' </summary>
    Public Sub Data_Juliana_Inversa(wNumero As Double)
        wd = New Date(1899, 12, 30).AddDays(Int(wNumero)).ToString("ddMMyyyy")
    End Sub

    ''' <summary>
    ''' ERRO = "E" quando wData (DDMMAAAA, ou MMAAAA com wFormato "MMAAAA") não é uma data válida.
    ''' Não limpa um ERRO anterior. Com wFormato "DDMMAAAA" ou "MMAAAA" mostra a mensagem 1012,
    ''' com o nome do campo que o chamador deixou em wd.
    ''' </summary>
    Public Sub Data_Teste(wData As Object, wFormato As String)
        Dim wDig As String = ""
        If Not (wData Is Nothing OrElse IsDBNull(wData)) Then wDig = Apenas_Digitos(CStr(wData))
        Dim wDia As Date
        Dim wValida As Boolean
        If UCase(wFormato) = "MMAAAA" Then
            wValida = Len(wDig) = 6 AndAlso Data_Ler("01" & wDig, "N", wDia)
        Else
            wValida = Data_Ler(wDig, "N", wDia)
        End If
        If wValida AndAlso wDia.Year < 1900 Then wValida = False
        If Not wValida Then
            ERRO = "E"
            If UCase(wFormato) = "DDMMAAAA" Or UCase(wFormato) = "MMAAAA" Then
                MSGBOX_ROTINA("1012", Trim(wd & "") & "  (" & Trim(CStr(wData & "")) & ")")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Soma wDias dias (negativo subtrai) à data; resultado AAAAMMDD em wd.
    ''' Data inválida deixa wd vazio.
    ''' </summary>
    Public Sub Data_Xdias_Data(wData As Object, wDias As Double, Optional wTipo As String = "I")
        Dim wDia As Date
        If Data_Ler(wData, wTipo, wDia) Then
            wd = wDia.AddDays(Int(wDias)).ToString("yyyyMMdd")
        Else
            wd = ""
        End If
    End Sub

    ''' <summary>
    ''' Soma wMeses meses à data (dia limitado ao fim do mês); resultado AAAAMMDD em wd.
    ''' </summary>
    Public Sub Data_Xmeses_Data(wData As Object, wMeses As Double, Optional wTipo As String = "I")
        Dim wDia As Date
        If Data_Ler(wData, wTipo, wDia) Then
            wd = wDia.AddMonths(CInt(Int(wMeses))).ToString("yyyyMMdd")
        Else
            wd = ""
        End If
    End Sub

    ''' <summary>
    ''' Tempo completo entre duas datas: anos em wwsNew(1), meses em wwsNew(2) e dias em
    ''' wwsNew(3). wTipos dá o formato de cada data ("II", "NI" ...); wContaDiaFinal "S" conta
    ''' também o dia final.
    ''' </summary>
    Public Sub Data_Qtd_AnoMes_Entre_2Datas(wData1 As Object, wData2 As Object, wTipos As String, wContaDiaFinal As String)
        Dim wDia1, wDia2 As Date
        Dim wMeses As Integer = 0
        Dim wDias As Integer = 0
        If Data_Ler(wData1, Mid(wTipos & "II", 1, 1), wDia1) And Data_Ler(wData2, Mid(wTipos & "II", 2, 1), wDia2) Then
            If UCase(Mid(wContaDiaFinal, 1, 1)) = "S" Then wDia2 = wDia2.AddDays(1)
            If wDia2 > wDia1 Then
                wMeses = (wDia2.Year - wDia1.Year) * 12 + wDia2.Month - wDia1.Month
                If wDia1.AddMonths(wMeses) > wDia2 Then wMeses -= 1
                wDias = (wDia2 - wDia1.AddMonths(wMeses)).Days
            End If
        End If
        wwsNew(1) = CStr(wMeses \ 12)
        wwsNew(2) = CStr(wMeses Mod 12)
        wwsNew(3) = CStr(wDias)
    End Sub

    ''' <summary>
    ''' Dia da semana: DiaSemana = 1 (Domingo) a 7 (Sábado) e o nome em wwsNew(1). Não mexe em wd.
    ''' </summary>
    Public Sub Dia_Semana(wData As Object, wTipo As String)
        Dim wNomes() As String = {"", "Domingo", "Segunda-feira", "Terça-feira", "Quarta-feira", "Quinta-feira", "Sexta-feira", "Sábado"}
        Dim wDia As Date
        If Data_Ler(wData, wTipo, wDia) Then
            DiaSemana = Weekday(wDia, FirstDayOfWeek.Sunday)
            wwsNew(1) = wNomes(DiaSemana)
        Else
            DiaSemana = 0
            wwsNew(1) = ""
        End If
    End Sub

    ''' <summary>
    ''' Resultado = "DENTRO", "FORA-ANTES" ou "FORA-DEPOIS" de wData em relação ao período
    ''' wDataI a wDataF. O chamador pode deixar em Resultado o formato das três datas ("NII",
    ''' "III"); sem isso todas são AAAAMMDD.
    ''' </summary>
    Public Sub EntreDatas(wData As Object, wDataI As Object, wDataF As Object)
        Dim wFormatos As String = UCase(Resultado & "")
        If Len(wFormatos) <> 3 OrElse wFormatos.Replace("N", "").Replace("I", "") <> "" Then wFormatos = "III"
        Dim wD As String = Data_Invertida(wData, Mid(wFormatos, 1, 1))
        Dim wI As String = Data_Invertida(wDataI, Mid(wFormatos, 2, 1))
        Dim wF As String = Data_Invertida(wDataF, Mid(wFormatos, 3, 1))
        If wD < wI Then
            Resultado = "FORA-ANTES"
        ElseIf wD > wF Then
            Resultado = "FORA-DEPOIS"
        Else
            Resultado = "DENTRO"
        End If
    End Sub

    ' Data como AAAAMMDD para comparar como texto.
    Private Function Data_Invertida(wData As Object, wTipo As String) As String
        Dim wDig As String = ""
        If Not (wData Is Nothing OrElse IsDBNull(wData)) Then wDig = Apenas_Digitos(CStr(wData))
        If wTipo = "N" And Len(wDig) = 8 Then Return Mid(wDig, 5, 4) & Mid(wDig, 3, 2) & Mid(wDig, 1, 2)
        Return wDig
    End Function

    ''' <summary>
    ''' Quantidade de dias do mês wMes (1 a 12) no ano da folha atual.
    ''' </summary>
    Public Function QtdDiasMes(wMes As Integer) As Short
        Return QtdDiasMesReal(wMes)
    End Function

    ''' <summary>
    ''' Dias do calendário do mês wMes no ano da folha atual (fevereiro de ano bissexto = 29).
    ''' Um mês fora de 1 a 12 conta como mês comercial de 30 dias.
    ''' </summary>
    Public Function QtdDiasMesReal(wMes As Integer) As Short
        If wMes < 1 Or wMes > 12 Then Return 30
        Dim wAno As Integer = CInt(Val(Mid(FolhaUSU_DataF & "", 1, 4)))
        If wAno < 1900 Then wAno = Today.Year
        Return CShort(Date.DaysInMonth(wAno, wMes))
    End Function

End Module
