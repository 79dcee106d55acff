Partial Module SubRot

    ' ======================================================================================
    ' Rotinas de TEXTO e NÚMEROS.  Cada rotina deixa o seu resultado numa variável global:
    '   ZeroAntes -> CampoZero     PONTUA / Pontua_Hora / Pontua_CNPJ_CEI_CPF_PIS -> wwsNew(1)
    '   Texto_Numero / Texto_NumeroTotal -> CampoNumero     Troca_Cedilha_Acento -> wwsNew(1)
    '   Digito_CPF / Digito_CNPJ / Digito_PIS / Apenas_Numero -> ERRO = "E" quando inválido
    ' ======================================================================================

    ''' <summary>
    ''' Zeros à esquerda: 123 com tamanho 6 dá "000123" em CampoZero. Valores numéricos são
    ''' arredondados para inteiro; um valor maior que o tamanho não é cortado.
    ''' </summary>
    Public Sub ZeroAntes(wValor As Object, wTamanho As Integer)
        Dim wTexto As String
        If wValor Is Nothing OrElse IsDBNull(wValor) Then
            wTexto = "0"
        ElseIf TypeOf wValor Is String Then
            wTexto = Trim(wValor)
            If wTexto = "" OrElse Not wTexto.All(AddressOf Char.IsDigit) Then
                wTexto = Format(Math.Round(Val(wTexto), MidpointRounding.AwayFromZero), "0")
            End If
        Else
            wTexto = Format(Math.Round(CDbl(wValor), MidpointRounding.AwayFromZero), "0")
        End If
        If Mid(wTexto, 1, 1) = "-" Then
            CampoZero = "-" & Mid(wTexto, 2).PadLeft(wTamanho - 1, "0"c)
        Else
            CampoZero = wTexto.PadLeft(wTamanho, "0"c)
        End If
    End Sub

    ''' <summary>
    ''' Valor inteiro com wDecimais casas implícitas, no formato brasileiro, em wwsNew(1):
    ''' PONTUA(123456, 2) = "1.234,56" e PONTUA(30000, 4) = "3,0000" (valores em centavos).
    ''' </summary>
    Public Sub PONTUA(wValor As Object, wDecimais As Integer)
        Dim wNumero As Double = 0
        If Not (wValor Is Nothing OrElse IsDBNull(wValor)) Then
            If TypeOf wValor Is String Then wNumero = Val(wValor) Else wNumero = CDbl(wValor)
        End If
        Dim wFormato As New System.Globalization.NumberFormatInfo
        wFormato.NumberDecimalSeparator = ","
        wFormato.NumberGroupSeparator = "."
        Dim wInteiro As Decimal = Math.Round(CDec(wNumero), 0, MidpointRounding.AwayFromZero)
        Dim wMascara As String = "#,##0"
        If wDecimais > 0 Then wMascara = wMascara & "." & New String("0"c, wDecimais)
        wwsNew(1) = (wInteiro / CDec(10 ^ wDecimais)).ToString(wMascara, wFormato)
    End Sub

    ''' <summary>
    ''' Quantidade de horas gravada como HHHHMM (830 = 8 horas e 30 minutos) em wwsNew(1) como
    ''' "8:30".
    ''' </summary>
    Public Sub Pontua_Hora(wHoras As Object)
        Dim wNumero As Long = 0
        If Not (wHoras Is Nothing OrElse IsDBNull(wHoras)) Then wNumero = CLng(Math.Round(Val(CStr(wHoras)), MidpointRounding.AwayFromZero))
        Dim wSinal As String = ""
        If wNumero < 0 Then wSinal = "-" : wNumero = -wNumero
        wwsNew(1) = wSinal & CStr(wNumero \ 100) & ":" & (wNumero Mod 100).ToString("00")
    End Sub

    ''' <summary>
    ''' Pontua o documento conforme wTipo ("CPF", "CNPJ", "CEI" ou "PIS") em wwsNew(1). Qualquer
    ''' outro tipo devolve o texto como veio.
    ''' </summary>
    Public Sub Pontua_CNPJ_CEI_CPF_PIS(wNumero As Object, wTipo As String)
        Dim wTexto As String = ""
        If Not (wNumero Is Nothing OrElse IsDBNull(wNumero)) Then wTexto = Trim(CStr(wNumero))
        Dim wDig As String = Apenas_Digitos(wTexto)
        Select Case UCase(Trim(wTipo))
            Case "CPF"
                wDig = wDig.PadLeft(11, "0"c)
                wwsNew(1) = Mid(wDig, 1, 3) & "." & Mid(wDig, 4, 3) & "." & Mid(wDig, 7, 3) & "-" & Mid(wDig, 10, 2)
            Case "CNPJ"
                wDig = wDig.PadLeft(14, "0"c)
                wwsNew(1) = Mid(wDig, 1, 2) & "." & Mid(wDig, 3, 3) & "." & Mid(wDig, 6, 3) & "/" & Mid(wDig, 9, 4) & "-" & Mid(wDig, 13, 2)
            Case "CEI"
                wDig = wDig.PadLeft(12, "0"c)
                wwsNew(1) = Mid(wDig, 1, 2) & "." & Mid(wDig, 3, 3) & "." & Mid(wDig, 6, 5) & "/" & Mid(wDig, 11, 2)
            Case "PIS"
                wDig = wDig.PadLeft(11, "0"c)
                wwsNew(1) = Mid(wDig, 1, 3) & "." & Mid(wDig, 4, 5) & "." & Mid(wDig, 9, 2) & "-" & Mid(wDig, 11, 1)
            Case Else
                wwsNew(1) = wTexto
        End Select
    End Sub

    ''' <summary>
    ''' Texto digitado para número que Val lê: apenas os dígitos, com o sinal "-" quando vem antes
    ''' do primeiro dígito ("-1.234,56" dá "-123456"; "05/03/2024" dá "05032024").
    ''' </summary>
    Public Sub Texto_Numero(wTexto As Object)
        Dim wLimpo As String = ""
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then wLimpo = Trim(CStr(wTexto))
        CampoNumero = Apenas_Digitos(wLimpo)
        Dim wPrimeiro As Integer = wLimpo.IndexOfAny("0123456789".ToCharArray())
        If CampoNumero <> "" AndAlso wLimpo.IndexOf("-"c) >= 0 AndAlso wLimpo.IndexOf("-"c) < wPrimeiro Then
            CampoNumero = "-" & CampoNumero
        End If
    End Sub

    ''' <summary>
    ''' Todos os dígitos do texto, sem sinal nem pontuação, em CampoNumero.
    ''' </summary>
    Public Sub Texto_NumeroTotal(wTexto As Object)
        If wTexto Is Nothing OrElse IsDBNull(wTexto) Then
            CampoNumero = ""
        Else
            CampoNumero = Apenas_Digitos(CStr(wTexto))
        End If
    End Sub

    ''' <summary>
    ''' ERRO = "E" quando o texto tem algo além de dígitos. Não limpa um ERRO anterior.
    ''' </summary>
    Public Sub Apenas_Numero(wTexto As Object)
        Dim wLimpo As String = ""
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then wLimpo = Trim(CStr(wTexto))
        If wLimpo = "" OrElse Not wLimpo.All(AddressOf Char.IsDigit) Then ERRO = "E"
    End Sub

    ''' <summary>
    ''' Texto sem acentos e sem cedilha (eSocial, SEFIP) em wwsNew(1).
    ''' </summary>
    Public Sub Troca_Cedilha_Acento(wTexto As Object)
        If wTexto Is Nothing OrElse IsDBNull(wTexto) Then
            wwsNew(1) = ""
        Else
            wwsNew(1) = Sem_Acento(CStr(wTexto))
        End If
    End Sub

    Private Function Sem_Acento(wTexto As String) As String
        Dim wSaida As New System.Text.StringBuilder
        For Each c As Char In wTexto.Normalize(System.Text.NormalizationForm.FormD)
            If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then wSaida.Append(c)
        Next
        Return wSaida.ToString().Normalize(System.Text.NormalizationForm.FormC)
    End Function

    Private Function Apenas_Digitos(wTexto As String) As String
        Return New String(wTexto.Where(AddressOf Char.IsDigit).ToArray())
    End Function

    ''' <summary>
    ''' Número aleatório com Tamanho dígitos em NrandomT (texto) e NrandomN (número). Um texto
    ''' numérico em wSemente repete a mesma sequência.
    ''' </summary>
    Public Sub Numero_Randomico(wSemente As String)
        Static wGerador As New Random()
        If Val(wSemente) <> 0 Then wGerador = New Random(CInt(Val(wSemente) Mod Integer.MaxValue))
        Dim wQtd As Integer = CInt(Tamanho)
        If wQtd <= 0 Then wQtd = 6
        If wQtd > 18 Then wQtd = 18
        NrandomT = CStr(wGerador.Next(1, 10))
        Do While Len(NrandomT) < wQtd
            NrandomT = NrandomT & CStr(wGerador.Next(0, 10))
        Loop
        NrandomN = CLng(NrandomT)
    End Sub

    ''' <summary>
    ''' Espera wSegundos segundos sem travar a tela.
    ''' </summary>
    Public Sub Pausa(wSegundos As Double)
        Dim wFim As Date = Now.AddSeconds(wSegundos)
        Do While Now < wFim
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Novo número de Ordem de Serviço (6 dígitos) em nOS, que identifica os registros gravados
    ''' pela operação que começa.
    ''' </summary>
    Public Sub Ordem_Servico()
        ELLocal += 1 : LocalPro(ELLocal) = "SUBROT = Ordem_Servico"
        Static wGerador As New Random()
        nOS = wGerador.Next(100000, 1000000)
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Nome do mês ("Janeiro", "MARÇO", "03" ...) para o número: wwsNew(1) = "03" e Mes = 3.
    ''' Um nome não reconhecido dá "00" e não altera Mes.
    ''' </summary>
    Public Sub Mes_Numero(wMes As String)
        Dim wNomes() As String = {"JAN", "FEV", "MAR", "ABR", "MAI", "JUN", "JUL", "AGO", "SET", "OUT", "NOV", "DEZ"}
        Dim wTexto As String = UCase(Sem_Acento(Trim(wMes & "")))
        Dim wNumero As Integer = Array.IndexOf(wNomes, Mid(wTexto, 1, 3)) + 1
        If wNumero = 0 Then wNumero = CInt(Val(wTexto))
        If wNumero >= 1 And wNumero <= 12 Then
            Mes = wNumero
            wwsNew(1) = Format(wNumero, "00")
        Else
            wwsNew(1) = "00"
        End If
    End Sub

    ' ======================================================================================
    ' DÍGITOS VERIFICADORES (módulo 11, regras públicas da Receita / Caixa)
    ' wMensagem começando com "S" mostra a mensagem 3004 quando o número está errado.
    ' ======================================================================================

    Public Sub Digito_CPF(wNumero As Object, wMensagem As String)
        ERRO = ""
        Dim wDig As String = Digitos_Documento(wNumero, 11)
        If wDig = "" OrElse wDig = New String(wDig(0), 11) _
           OrElse Digito_Modulo11(Mid(wDig, 1, 9), {10, 9, 8, 7, 6, 5, 4, 3, 2}) <> Val(Mid(wDig, 10, 1)) _
           OrElse Digito_Modulo11(Mid(wDig, 1, 10), {11, 10, 9, 8, 7, 6, 5, 4, 3, 2}) <> Val(Mid(wDig, 11, 1)) Then
            ERRO = "E"
        End If
        If ERRO = "E" And UCase(Mid(wMensagem, 1, 1)) = "S" Then MSGBOX_ROTINA("3004", "CPF " & CStr(wNumero & ""))
    End Sub

    Public Sub Digito_CNPJ(wNumero As Object, wMensagem As String)
        ERRO = ""
        Dim wDig As String = Digitos_Documento(wNumero, 14)
        If wDig = "" OrElse wDig = New String(wDig(0), 14) _
           OrElse Digito_Modulo11(Mid(wDig, 1, 12), {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}) <> Val(Mid(wDig, 13, 1)) _
           OrElse Digito_Modulo11(Mid(wDig, 1, 13), {6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}) <> Val(Mid(wDig, 14, 1)) Then
            ERRO = "E"
        End If
        If ERRO = "E" And UCase(Mid(wMensagem, 1, 1)) = "S" Then MSGBOX_ROTINA("3004", "CNPJ " & CStr(wNumero & ""))
    End Sub

    ''' <summary>
    ''' PIS/PASEP/NIT. Zero (PIS não informado) é aceito.
    ''' </summary>
    Public Sub Digito_PIS(wNumero As Object, wMensagem As String)
        ERRO = ""
        Dim wDig As String = Digitos_Documento(wNumero, 11)
        If wDig <> "" AndAlso Val(wDig) = 0 Then Exit Sub
        If wDig = "" OrElse Digito_Modulo11(Mid(wDig, 1, 10), {3, 2, 9, 8, 7, 6, 5, 4, 3, 2}) <> Val(Mid(wDig, 11, 1)) Then
            ERRO = "E"
        End If
        If ERRO = "E" And UCase(Mid(wMensagem, 1, 1)) = "S" Then MSGBOX_ROTINA("3004", "PIS " & CStr(wNumero & ""))
    End Sub

    ' Dígitos do documento completados com zeros à esquerda; "" quando passam do tamanho.
    Private Function Digitos_Documento(wNumero As Object, wTamanho As Integer) As String
        Dim wDig As String = ""
        If Not (wNumero Is Nothing OrElse IsDBNull(wNumero)) Then wDig = Apenas_Digitos(CStr(wNumero))
        If wDig = "" Or Len(wDig) > wTamanho Then Return ""
        Return wDig.PadLeft(wTamanho, "0"c)
    End Function

    ' Resto da soma ponderada por 11: resto 0 ou 1 dá dígito 0, senão 11 - resto.
    Private Function Digito_Modulo11(wBase As String, wPesos() As Integer) As Integer
        Dim wSoma As Integer = 0
        For i As Integer = 0 To wPesos.Length - 1
            wSoma += CInt(Val(Mid(wBase, i + 1, 1))) * wPesos(i)
        Next
        Dim wResto As Integer = wSoma Mod 11
        If wResto < 2 Then Return 0
        Return 11 - wResto
    End Function

End Module
