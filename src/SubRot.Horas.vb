' Time arithmetic on hour strings, next-working-day search, word search, cloud-backup tool
' detection, state-code validation, pay-period shifting and number-to-word pieces. Nearly every
' routine returns through module-level globals instead of return values: wwsNew(1), ww1, ERRO,
' Extenso and wd, which the caller must read right after the call before another routine
' overwrites them. Most routines push their name onto LocalPro at ELLocal on entry and pop it on
' exit, keeping a call trace. Helpers such as ZeroAntes, Texto_Numero and Pontua_Hora also hand
' their results back through CampoZero, CampoNumero and wwsNew(1).
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math

Partial Module SubRot

    Public Sub Data_Proxima_Data_Util(wDataI As String,
                                      Sentido As String,
                                      wHorario As Long)
        ' Texto_Numero leaves its result in CampoNumero, which then replaces the input date. With
        ' Sentido "N" the digits are taken as DDMMYYYY and reordered to YYYYMMDD, e.g. 25122023
        ' becomes 20231225.
        Call Texto_Numero(wDataI)
        wDataI = CampoNumero
        If Sentido = "N" Then
            wDataI = Mid(wDataI, 5, 4) + Mid(wDataI, 3, 2) + Mid(wDataI, 1, 2)
        End If
        Acesso_TabHORA = wHorario
        ' The loop below reads the candidate date from wd, so this one-day step must leave its
        ' result there. If the schedule table is empty or starts with "ESCALA", that next day is
        ' the final answer.
        Data_Xdias_Data(wDataI, 1, "I")
        If Acesso_TabHORA = 0 Then Acesso_TabHORA = 1
        w4 = 2770
        ' Leitura_TabHora fills xTabHora for the schedule set in Acesso_TabHORA, which defaults to
        ' 1 when zero.
        Call Leitura_TabHora()
        Dim Contador As Int16
        If xTabHora.Rows.Count > 0 Then
            xRow_Hora = xTabHora.Rows(0)
            ' A schedule whose first row's name begins with ESCALA, in any case, skips the
            ' working-day search entirely.
            If UCase(Mid(xRow_Hora.Item("nome"), 1, 6)) = "ESCALA" Then
            Else
Acha_Dia_Util:
                Dim xData As String
                xData = wd
                ' Dia_Semana sets DiaSemana for the candidate date. Verifica_FERIADOS then sets
                ' QtdDiasFeriados for the same one-day range.
                Call Dia_Semana(xData,
                                "I")
                If Acesso_TabHORA = 0 Then Acesso_TabHORA = 1
                Call Verifica_FERIADOS(xData,
                                       xData,
                                       "II",
                                       Acesso_TabHORA,
                                       0)
                ' A day is accepted only when it is not a holiday and its weekday slot in
                ' mDiasFolga is flagged 1. Otherwise the date is advanced one day and retested.
                If QtdDiasFeriados = 0 And mDiasFolga(DiaSemana) = 1 Then
                    wd = xData
                    GoTo Fim_da_rotina
                End If
                Data_Xdias_Data(xData,
                                1,
                                "I")
                Contador = Contador + 1
                ' Contador starts at zero on each call. After 100 rejected days the program shows
                ' a message and End terminates the whole application, not just this routine.
                If Contador > 100 Then
                    MsgBox("PENDENCIA DE MENSAGEM - ERRO NA ROTINA X - ERRO 2335")
                    End
                End If
                GoTo Acha_Dia_Util
            End If
        End If
Fim_da_rotina:
    End Sub

    Public Sub Hora_DIVIDE(wHora As String,
                           wDivisor As Long)
        ' Trace push: the matching pop at the end clamps ELLocal at zero so an unbalanced pop
        ' cannot drive the index negative.
        ELLocal += 1
        LocalPro(ELLocal) = "SUBROT = Hora_DIVIDE"
        wHora = LTrim(wHora)
        ' After normalising through ZeroAntes, characters 1 to 6 are read as hours and 7 to 8 as
        ' minutes.
        Call ZeroAntes(Val(wHora),
                       8)
        wHora = CampoZero
        Dim wHH As Long
        Dim wMM As Long
        Dim wTotalMinutos As Long
        Dim wHoras As Long
        Dim wMinutos As Long
        wHH = Val(Mid(wHora,
                      1,
                      6))
        wMM = Val(Mid(wHora,
                      7,
                      2))
        wTotalMinutos = wHH * 60 + wMM
        ' Divides total minutes and rounds half up. Example: "00000730" divided by 2 gives 450 / 2
        ' = 225.0, and 225.5 truncates to 225, which is 3 h 45, so wwsNew(1) = "345".
        wTotalMinutos = Int(wTotalMinutos / wDivisor + 0.5)
        wHoras = Int(wTotalMinutos / 60)
        wMinutos = wTotalMinutos - wHoras * 60
        ' Str puts a leading sign space before positive numbers, so Mid from position 2 drops it.
        ' Hours keep at most four digits, and minutes are padded to two.
        wwsNew(1) = Mid(Str(wHoras),
                        2,
                        4)
        If wMinutos < 10 Then
            wwsNew(1) = wwsNew(1) + "0" + Mid(Str(wMinutos),
                                              2,
                                              1)
        Else
            wwsNew(1) = wwsNew(1) + Mid(Str(wMinutos),
                                        2,
                                        2)
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Hora_SOMA(wHora1 As String,
                         wHora2 As String,
                         wHoraSoma As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SUBROT = Hora_SOMA"
        Dim wHH As Long
        Dim wMM As Long
        Dim wTotalMinutos As Long
        ' Unlike the other routines, the inputs are not normalised here, so both must already be
        ' eight-character HHHHHHMM strings. Example: "00000145" + "00000030" = 105 + 30 = 135
        ' minutes, giving "215" in wwsNew(1).
        wHH = Val(Mid(wHora1,
                      1,
                      6))
        wMM = Val(Mid(wHora1,
                      7,
                      2))
        wTotalMinutos = wHH * 60 + wMM
        Dim w2HH As Long
        Dim w2MM As Long
        Dim wTotalMinutos2 As Long
        w2HH = Val(Mid(wHora2,
                       1,
                       6))
        w2MM = Val(Mid(wHora2,
                       7,
                       2))
        wTotalMinutos2 = w2HH * 60 + w2MM
        Dim w3HH As Long
        Dim w3MM As Long
        Dim wTotalMinutos3 As Long
        wTotalMinutos3 = wTotalMinutos + wTotalMinutos2
        w3HH = Int(wTotalMinutos3 / 60)
        wTotalMinutos3 = wTotalMinutos3 - w3HH * 60
        wwsNew(1) = Mid(Str(w3HH),
                        2,
                        4)
        If wTotalMinutos3 < 10 Then
            wwsNew(1) = wwsNew(1) + "0" + Mid(Str(wTotalMinutos3),
                                              2,
                                              1)
        Else
            wwsNew(1) = wwsNew(1) + Mid(Str(wTotalMinutos3),
                                        2,
                                        2)
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Hora_Calculo_Diferenca(wHora1 As String,
                                      whora2 As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SUBROT = Hora_Hora_para_Decimal"
        Dim wHH1 As Int16
        Dim wMM1 As Int16
        Dim wHH2 As Int16
        Dim wMM2 As Int16
        Dim wSaida1 As Int16
        Dim wSaida2 As Int16
        wHH1 = 0
        wMM1 = 0
        wHH2 = 0
        wMM2 = 0
        wSaida1 = 0
        wSaida2 = 0
        ' Expects four-character HHMM clock times. Mid results are converted to Int16 on
        ' assignment.
        wHH1 = Mid(wHora1,
                   1,
                   2)
        wMM1 = Mid(wHora1,
                   3,
                   2)
        wHH2 = Mid(whora2,
                   1,
                   2)
        wMM2 = Mid(whora2,
                   3,
                   2)
        ' Borrows an hour when the end minutes are smaller, then adds 24 hours when the end is
        ' earlier, so the span crosses midnight. Example: 2230 to 0115 turns 15 into 75 and 0 into
        ' 24, giving 2 h 45. The hours go to ww1(1) and the minutes to ww1(2).
        If wMM2 < wMM1 Then
            wMM2 = wMM2 + 60
            wHH2 = wHH2 - 1
        End If
        If wHH2 < wHH1 Then wHH2 = wHH2 + 24
        wSaida1 = wHH2 - wHH1
        wSaida2 = wMM2 - wMM1
        If wSaida2 > 60 Then
            wSaida2 = wSaida2 - 60
            wSaida1 = wSaida1 + 1
        End If
        ww1(1) = wSaida1
        ww1(2) = wSaida2
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Hora_Hora_para_Decimal(wHora As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SUBROT = Hora_Hora_para_Decimal"
        Dim wHH As Long
        Dim wMM As Long
        Dim wTotalMinutos As Long
        Dim wFracao As Double
        Dim wHoraHora As String
        wHoraHora = ""
        wHora = LTrim(wHora)
        Call ZeroAntes(Val(wHora),
                       8)
        wHora = CampoZero
        wHH = Val(Mid(wHora,
                      1,
                      6))
        wMM = Val(Mid(wHora,
                      7,
                      2))
        ' Whole hours skip conversion. For "00000800" the value 800 already equals 8.00 in
        ' hundredths.
        If wMM = 0 Then
            ww1(1) = Val(wHora)
            GoTo Fim_Hora_Hora_para_Decimal
        End If
        wTotalMinutos = wHH * 60 + wMM
        wFracao = wTotalMinutos / 60
        ' The result is in hundredths of an hour. Example: "00000730" gives 450 minutes, 7.5 hours
        ' and ww1(1) = 750.
        ww1(1) = CLng(wFracao * 100)
        ' When Memo is on, an explanatory trace is appended to mLinhas. Each Nova_Linha call comes
        ' before writing mLinhas(ELmLinhas).
        If Memo > 0 Then
            MemoID = 100115
            Call ZeroAntes(MemoID,
                           6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Convertendo os Minutos de uma Hora para fração Decimal"
            Call Pontua_Hora(Val(wHora))
            ' Saved here because the later PONTUA call overwrites wwsNew(1) with the formatted
            ' decimal shown on the last line.
            wHoraHora = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) + "Qtd de Horas Informadas.......: " + wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) + "Convertendo a Tudo para Minutos."
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) + "Minutos Totais = (Horas  X  60) + Minutos"
            wwsNew(31) = Space(4) + Str(wTotalMinutos)
            wwsNew(31) = wwsNew(31) + Space(14 - Len(wwsNew(31)))
            Call ZeroAntes(wHH,
                           5)
            wwsNew(32) = "(" + CampoZero
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) + wwsNew(31) + " = " + wwsNew(32) + "  X 60)  +  " + Str(wMM)
            Call PONTUA(ww1(1),
                        2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) + "Horas com Minutos = " + wHoraHora + " Convertida para Horas em Decimal = " + wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
        End If
Fim_Hora_Hora_para_Decimal:
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Hora_Decimal_para_Hora(wHora As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SUBROT = Hora_Decimal_para_Hora"
        Dim wMM As Long
        Dim wFracao As Long
        wHora = LTrim(wHora)
        Call ZeroAntes(Val(wHora),
                       8)
        wHora = CampoZero
        wMM = Val(Mid(wHora,
                      7,
                      2))
        ' This is the inverse of the hundredths conversion. Example: "00000750" gives minutes 50,
        ' Int(3000 / 100) = 30, and wwsNew(1) = "000007" + "30" = "00000730".
        wFracao = Int((wMM * 60) / 100)
        Call ZeroAntes(wFracao,
                       2)
        wwsNew(1) = Mid(wHora,
                        1,
                        6) + CampoZero
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Pesquisa_Palavra_em_uma_Frase(wPalavra As String,
                                             wFrase As String,
                                             wCaseSensitive As String)
        ' - Pesquisa uma palavra dentro de uma Frase e Constroi o RETORNO:
        '   Se encontrar, retorna a PALAVRA, C/Case ou S/Case
        '   Se NÃO encontrar, retorna Vazio --- ""
        ELLocal += 1
        LocalPro(ELLocal) = "SubRot = Pesquisa_Palavra_em_uma_Frase"
        Dim wLen As Int16
        Dim wLenFrase As Int16
        Dim wInicio As Int16
        Dim i As Int16
        wwsNew(1) = ""
        wLenFrase = Len(wFrase)
        wLen = Len(wPalavra)
        ' Last start position at which the word still fits. If the word is longer than the phrase,
        ' this is below 1, the loop never runs and the result stays "".
        wInicio = wLenFrase - wLen + 1
        i = 1
        For i = 1 To wInicio
            ' Only the exact value "SIM" makes the comparison case-sensitive. Any other value
            ' compares both sides upper-cased.
            If wCaseSensitive = "SIM" Then
                If wPalavra = Mid(wFrase,
                                  i,
                                  wLen) Then
                    ' Trailing spaces in the word must match in the phrase but are trimmed from
                    ' the returned value.
                    wwsNew(1) = RTrim(wPalavra)
                    Exit For
                End If
            Else
                If UCase(wPalavra) = Mid(UCase(wFrase),
                                         i,
                                         wLen) Then
                    wwsNew(1) = RTrim(wPalavra)
                    Exit For
                End If
            End If
        Next
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Amazon_AWS_Instalado()
        ELLocal += 1
        LocalPro(ELLocal) = "SubRot = Amazon_AWS_Instalado"
        ERRO = ""
        ' Candidate paths are checked in order, and okAmazon records which one exists (1 to 4). On
        ' failure wwsNew(1) is left holding the last path tried.
        wwsNew(1) = "C:\Arquivos de Programas\Amazon\AWSCLI\aws.exe"
        okAmazon = 0
        If System.IO.File.Exists(wwsNew(1)) Then
            okAmazon = 1
        Else
            wwsNew(1) = "C:\Arquivos de Programa (x86)\Amazon\AWSCLI\aws.exe"
            If System.IO.File.Exists(wwsNew(1)) Then
                okAmazon = 2
            Else
                wwsNew(1) = "C:\Program Files\Amazon\AWSCLI\aws.exe"
                If System.IO.File.Exists(wwsNew(1)) Then
                    okAmazon = 3
                Else
                    wwsNew(1) = "C:\Lannelor\Programa\Lannelor\bin"
                    If System.IO.File.Exists(wwsNew(1)) Then
                        okAmazon = 4
                    End If
                End If
            End If
        End If
        ' ERRO = "E" together with okAmazon = 0 signals to callers that no installation was found.
        If okAmazon = 0 Then
            ERRO = "E"
            MsgBox("Copia de Segurança nas Nuvens NÃO instalada",
                   MsgBoxStyle.Critical,
                   "Mensagem 10501:  ENTRE EM CONTATO COM NOSSO SUPORTE")
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Teste_UF(wUF As String,
                        wMensag As String)
        ' --- Testa Siglas dos Estados
        '     SP RJ MG...
        ELLocal += 1
        LocalPro(ELLocal) = "SubRot = Teste_UF"
        Dim i As Int16
        i = 0
        ' ERRO starts as "E" and is cleared only on a match, so blank or unknown codes both end as
        ' errors.
        ERRO = "E"
        If RTrim(wUF) = "" Then
            ERRO = "E"
        Else
            ' UF_Siglas is read as back-to-back two-letter codes. Stepping by 2 keeps comparisons
            ' on pair boundaries, so with "SPRJ" the text "PR" spanning two codes cannot match.
            ' The match is exact and case-sensitive.
            For i = 1 To Len(UF_Siglas) Step 2
                If wUF = Mid(UF_Siglas,
                             i,
                             2) Then
                    ERRO = ""
                    Exit For
                End If
            Next
        End If
        ' The message appears only when wMensag is "S" in any case. Otherwise the caller must
        ' check ERRO.
        If ERRO = "E" And UCase(wMensag) = "S" Then
            MsgBox("Sigla do Estado " + wUF + " NÃO existe",
                   MsgBoxStyle.Information,
                   "Mensagem 10224: Verifique a UF")
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub FolhaAtual_Menos_Mais(QtdAnos As Int16,
                                     QtdMeses As Int16)
        ELLocal += 1
        LocalPro(ELLocal) = "SubRot = FolhaAtual_Menos_Mais"
        Dim wAAAA As Int16
        Dim wMM As Int16
        wAAAA = 0
        wMM = 0
        ' FolhaUSU_DataI starts with YYYYMM.
        wAAAA = Val(Mid(FolhaUSU_DataI,
                        1,
                        4))
        wMM = Val(Mid(FolhaUSU_DataI,
                      5,
                      2))
        wMM = wMM + QtdMeses
        ' Only one wrap is applied in each direction, so the month stays in 1 to 12 only for
        ' QtdMeses from -11 to 12. Example: 202311 with +3 months gives month 14, which becomes
        ' 202402. The result is placed in wwsNew(1) as text and in ww1(1) as a number.
        If wMM > 12 Then
            wAAAA = wAAAA + 1
            wMM = wMM - 12
        End If
        If wMM <= 0 Then
            wAAAA = wAAAA - 1
            wMM = wMM + 12
        End If
        wAAAA = wAAAA + QtdAnos
        Call ZeroAntes(wAAAA,
                       4)
        wwsNew(1) = CampoZero
        Call ZeroAntes(wMM,
                       2)
        wwsNew(1) = wwsNew(1) + CampoZero
        ww1(1) = Val(wwsNew(1))
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Valor_por_Extenso_UNIDADE(Elemento As Int16)
        ' Values outside 1 to 9 leave Extenso unchanged, so callers still see its previous
        ' content.
        If Elemento = 1 Then Extenso = "Um"
        If Elemento = 2 Then Extenso = "Dois"
        If Elemento = 3 Then Extenso = "Tres"
        If Elemento = 4 Then Extenso = "Quatro"
        If Elemento = 5 Then Extenso = "Cinco"
        If Elemento = 6 Then Extenso = "Seis"
        If Elemento = 7 Then Extenso = "Sete"
        If Elemento = 8 Then Extenso = "Oito"
        If Elemento = 9 Then Extenso = "Nove"
    End Sub

    Public Sub Valor_por_Extenso_DEZENA(Dezena As Int16,
                                        Elemento As Int16)
        ' Dezena is compared with string literals through implicit conversion. For tens digit 1,
        ' Elemento (10 to 19) picks the teen word. For tens digits 2 to 9, only the tens word is
        ' set and Elemento is ignored.
        If Dezena = "1" Then
            If Elemento = 10 Then Extenso = "Dez"
            If Elemento = 11 Then Extenso = "Onze"
            If Elemento = 12 Then Extenso = "Doze"
            If Elemento = 13 Then Extenso = "Treze"
            If Elemento = 14 Then Extenso = "Quatorze"
            If Elemento = 15 Then Extenso = "Quinze"
            If Elemento = 16 Then Extenso = "Dezesseis"
            If Elemento = 17 Then Extenso = "Dezessete"
            If Elemento = 18 Then Extenso = "Dezoito"
            If Elemento = 19 Then Extenso = "Dezenove"
        End If
        If Dezena = "2" Then Extenso = "Vinte"
        If Dezena = "3" Then Extenso = "Trinta"
        If Dezena = "4" Then Extenso = "Quarenta"
        If Dezena = "5" Then Extenso = "Cinquenta"
        If Dezena = "6" Then Extenso = "Sessenta"
        If Dezena = "7" Then Extenso = "Setenta"
        If Dezena = "8" Then Extenso = "Oitenta"
        If Dezena = "9" Then Extenso = "Noventa"
    End Sub

    Public Sub Valor_por_Extenso_CENTENA(Centena As Int16)
        ' Hundreds digit 1 yields "Cento". Digits outside 1 to 9 leave Extenso unchanged.
        If Centena = "1" Then Extenso = "Cento"
        If Centena = "2" Then Extenso = "Duzentos"
        If Centena = "3" Then Extenso = "Trezentos"
        If Centena = "4" Then Extenso = "Quatrocentos"
        If Centena = "5" Then Extenso = "Quinhentos"
        If Centena = "6" Then Extenso = "Seiscentos"
        If Centena = "7" Then Extenso = "Setecentos"
        If Centena = "8" Then Extenso = "Oitocentos"
        If Centena = "9" Then Extenso = "Novecentos"
    End Sub
End Module
