' Turns a whole number of centavos into Portuguese words for reais and centavos, ticks or clears
' checkboxes on Frm400x from a string of two-digit codes, shows a message box, and looks up an
' address for a CEP through the ViaCEP JSON service. Valor_por_Extenso builds its text in the
' module-level ExtensoFinal, reading Extenso right after each call to a Valor_por_Extenso_ helper.
' CEP_Consulta holds the raw response in wRS(1) while parsing and leaves the address fields in
' wRS(11) to wRS(18). It reads each cleaned value back from wwsNew(1) after Troca_Cedilha_Acento.
Imports System.Data.SqlClient


Partial Module SubRot

    ''' <summary>
    ''' NE1 counts centavos. Digits are read right to left, with Am as the position from the right:
    ''' 1–2 are cents, 3–5 reais, 6–8 thousands and 9–11 millions. Each non-zero digit has its word
    ''' put in front of ExtensoFinal together with a unit name or the joiner " e ", so the sentence
    ''' grows leftward. The caller reads ExtensoFinal afterwards.
    ''' </summary>
    Public Sub Valor_por_Extenso(NE1 As Integer)

        ' Flag becomes 1 once cents text has been written. It decides whether the cents unit still
        ' needs writing and whether " e " goes in front of the reais part.
        Dim Flag As Integer
        Dim TextErr As String, wDezena As String
        ' Flag_Bilhao becomes 1 once "Real"/"Reais" has been written, c once "Mil" has been
        ' written, and d once "Milhao"/"Milhoes" has been written. A starts as one digit, but the
        ' tens branches reuse it for a two-digit value.
        Dim A As Long, B As Long, c As Long, d As Long, Flag_Bilhao As Long
        Dim wValor As String, wTamanho As Integer
        Dim Am As Short = 0

        wValor = " "
        ' Both results are cleared before the early exit, so zero or a negative amount leaves
        ' ExtensoFinal empty.
        ExtensoFinal = ""
        Extenso = ""

        If NE1 <= 0 Then Exit Sub
        ' For a positive number, Str adds a leading space, so the digits sit at positions 2 to Len
        ' and wTamanho is the digit count. For example, 2005 gives " 2005" and wTamanho 4.
        wValor = Str(NE1)

        wTamanho = Len(wValor) - 1

        If wTamanho > 12 Then
            MsgBox("ERRO: VALOR BILHAO EXTENSO AINDA NAO IMPLANTADO", vbCritical, "Chame nosso Suporte")
            End
        End If

        ' A is the digit Am places from the right and B is the digit to its left. For " 2005",
        ' Am=1 gives A=5 and B=0. Am=4 gives A=2, and B reads the leading space, which Val turns
        ' into 0.
        For Am = 1 To wTamanho
            A = Val(Mid$(wValor, wTamanho - Am + 2, 1))
            B = Val(Mid$(wValor, wTamanho - Am + 1, 1))
            ' This runs before the A > 0 test. The joiner is added whenever cents were written,
            ' even when the units-of-reais digit is 0, because a higher digit will still supply
            ' the reais words.
            If Am = 3 And Flag = 1 Then ExtensoFinal = " e " + ExtensoFinal

            If A > 0 Then

                ' The units helper is called for every non-zero digit. The tens and hundreds
                ' branches then call their own helper, which replaces Extenso.
                Valor_por_Extenso_UNIDADE(A)

                ' B <> 1 leaves 10–19 centavos to the Am=2 branch, which passes both digits to the
                ' tens helper.
                If Am = 1 And B <> 1 Then
                    ExtensoFinal = Extenso + " Centavo"

                    Flag = 1

                    ' The plural is used when the units digit is above 1 or the tens-of-cents
                    ' digit is not "0". For example, 21 cents has A=1 and tens "2", so it gets
                    ' "Centavos". With a single digit, Len-1 points at the space, hence the
                    ' wTamanho > 1 guard.
                    If A > 1 Or (wTamanho > 1 And Mid$(wValor, Len(wValor) - 1, 1) <> "0") Then
                        ExtensoFinal = ExtensoFinal + "s"
                    End If

                ElseIf Am = 2 Then
                    ' wDezena is the tens-of-cents digit and A becomes both cents digits. For "
                    ' 2015", that gives wDezena "1" and A = 15.
                    wDezena = Mid$(wValor, Len(wValor) - 1, 1)
                    A = Val(Mid$(wValor, wTamanho - Am + 2, 2))

                    Valor_por_Extenso_DEZENA(wDezena, A)

                    ' If the units of cents were 0 or formed a teen, Am=1 wrote nothing, so the
                    ' unit name is laid here.
                    If Flag = 0 Then
                        ExtensoFinal = " Centavos"
                    End If

                    ' For a teen, ExtensoFinal holds only " Centavos", and the tens helper's word
                    ' goes in front of it with no joiner.
                    If wDezena = "1" Then
                        ExtensoFinal = Extenso + ExtensoFinal
                        Flag = 1
                    Else
                        If Flag = 0 Then
                            ExtensoFinal = Extenso + ExtensoFinal
                            Flag = 1
                        Else
                            ' The units word already exists here, so the tens word is joined to it
                            ' with " e ".
                            ExtensoFinal = Extenso + " e " + ExtensoFinal
                        End If
                    End If
                ElseIf Am = 3 And B <> 1 Then
                    ' This handles the units of reais. The plural is used when the digit is above
                    ' 1 or more digits lie to the left, so " 2105" reads "Reais" even though the
                    ' digit is 1. Setting Flag_Bilhao makes the higher positions add only joiners.
                    If (A > 1 Or wTamanho > 3) Then
                        ExtensoFinal = Extenso + " Reais " + ExtensoFinal
                        Flag_Bilhao = 1
                    Else
                        ExtensoFinal = Extenso + " Real " + ExtensoFinal
                        Flag_Bilhao = 1
                    End If
                ElseIf Am = 4 Then
                    ' Tens of reais. For " 2005", wDezena = Mid(" 2005", 2, 1) = "2" and A =
                    ' Val("20") = 20. The text becomes Extenso + " Reais " placed before " e " and
                    ' the cents words.
                    wDezena = Mid$(wValor, Len(wValor) - 3, 1)
                    A = Val(Mid$(wValor, wTamanho - Am + 2, 2))
                    Valor_por_Extenso_DEZENA(wDezena, A)
                    ' This covers a units-of-reais digit that was 0 or part of a teen, where no
                    ' currency word exists yet. The tens digit is non-zero here, so A is at least
                    ' 10 and "Reais" is always chosen.
                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1

                        If A > 1 Then
                            ExtensoFinal = Extenso + " Reais " + ExtensoFinal
                        Else
                            ExtensoFinal = Extenso + " Real " + ExtensoFinal
                        End If

                    Else
                        ExtensoFinal = Extenso + " e " + ExtensoFinal
                    End If
                ElseIf Am = 5 Then
                    Dim Vle_Centenas As String = ""
                    ' This reads the hundreds-of-reais digit.
                    Vle_Centenas = Mid$(wValor, Len(wValor) - 4, 1)

                    Valor_por_Extenso_CENTENA(CShort(Vle_Centenas))
                    ' "Cem" replaces the hundreds word only when the reais tens and units were all
                    ' zero, so that 100 reais (" 10000") reads "Cem Reais".
                    If Vle_Centenas = "1" And Flag_Bilhao = 0 Then
                        Extenso = "Cem"
                    End If
                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        ExtensoFinal = Extenso + " Reais " + ExtensoFinal
                    Else
                        ExtensoFinal = Extenso + " e " + ExtensoFinal
                    End If

                ElseIf Am = 6 And B <> 1 Then

                    ' Units of thousands; B <> 1 leaves 11–19 thousand to Am=7. c = 1 stops the
                    ' higher thousands positions from repeating "Mil". " Mil Reais " is used only
                    ' when the whole reais group was zero.
                    Valor_por_Extenso_UNIDADE(A)

                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        c = 1
                        ExtensoFinal = Extenso + " Mil Reais " + ExtensoFinal
                    Else
                        c = 1
                        ExtensoFinal = Extenso + " Mil " + ExtensoFinal
                    End If

                ElseIf Am = 7 Then
                    ' Tens of thousands, handled like Am=4: wDezena is this digit and A is its
                    ' two-digit value.
                    wDezena = Mid$(wValor, Len(wValor) - 6, 1)
                    A = Val(Mid$(wValor, wTamanho - Am + 2, 2))
                    Valor_por_Extenso_DEZENA(wDezena, A)
                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        c = 1
                        ExtensoFinal = Extenso + " Mil Reais" + ExtensoFinal
                    Else
                        ' c = 0 means the units-of-thousands digit was 0 or part of a teen, so
                        ' "Mil" is written here with the joiner.
                        If c = 0 Then
                            c = 1
                            ExtensoFinal = Extenso + " Mil e " + ExtensoFinal
                        Else
                            ExtensoFinal = Extenso + " e " + ExtensoFinal
                        End If
                    End If
                ElseIf Am = 8 Then
                    Dim Vle_Centenas As String = ""
                    Vle_Centenas = Mid$(wValor, Len(wValor) - 7, 1)
                    Valor_por_Extenso_CENTENA(CShort(Vle_Centenas))
                    ' "Cem" is used only when no lower thousands digit has written "Mil", as in
                    ' exactly one hundred thousand.
                    If Vle_Centenas = "1" And c = 0 Then
                        Extenso = "Cem"
                    End If
                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        c = 1
                        ExtensoFinal = Extenso + " Mil Reais " + ExtensoFinal
                    Else
                        ' c is not set in this branch, since no higher thousands position reads
                        ' it.
                        If c = 0 Then
                            ExtensoFinal = Extenso + " Mil e " + ExtensoFinal
                        Else
                            ExtensoFinal = Extenso + " e " + ExtensoFinal
                        End If
                    End If
                ElseIf Am = 9 And B <> 1 Then
                    ' Units of millions, tracked by d the way c tracks thousands. The plural is
                    ' used when the digit is above 1 or more digits lie to the left.
                    Valor_por_Extenso_UNIDADE(A)

                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        d = 1
                        If A > 1 Or wTamanho > 9 Then
                            ExtensoFinal = Extenso + " Milhoes de Reais" + ExtensoFinal
                        Else
                            ExtensoFinal = Extenso + " Milhao de Reais" + ExtensoFinal
                        End If
                    Else
                        d = 1
                        If A > 1 Or wTamanho > 9 Then
                            ExtensoFinal = Extenso + " Milhoes e " + ExtensoFinal
                            Flag_Bilhao = 1
                        Else
                            ExtensoFinal = Extenso + " Milhao e " + ExtensoFinal
                            Flag_Bilhao = 1
                        End If
                    End If
                ElseIf Am = 10 Then
                    ' Tens of millions. When this position writes the currency word, it sets c
                    ' rather than d.
                    wDezena = Mid$(wValor, Len(wValor) - 9, 1)
                    A = Val(Mid$(wValor, wTamanho - Am + 2, 2))
                    Valor_por_Extenso_DEZENA(wDezena, A)
                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        c = 1
                        ExtensoFinal = Extenso + " Milhoes de Reais" + ExtensoFinal
                    Else
                        If d = 0 Then
                            d = 1
                            ExtensoFinal = Extenso + " Milhoes e " + ExtensoFinal
                        Else
                            ExtensoFinal = Extenso + " e " + ExtensoFinal
                        End If
                    End If
                ElseIf Am = 11 Then
                    Dim Vle_Centenas As String = ""
                    Vle_Centenas = Mid$(wValor, Len(wValor) - 10, 1)
                    Valor_por_Extenso_CENTENA(CShort(Vle_Centenas))
                    ' "Cem" is used only when no lower millions digit has written the millions
                    ' word (d = 0).
                    If Vle_Centenas = "1" And d = 0 Then
                        Extenso = "Cem"
                    End If
                    If Flag_Bilhao = 0 Then
                        Flag_Bilhao = 1
                        d = 1
                        ExtensoFinal = Extenso + " Milhoes Reais " + ExtensoFinal
                    Else
                        If d = 0 Then
                            ExtensoFinal = Extenso + " Milhoes e " + ExtensoFinal
                        Else
                            ExtensoFinal = Extenso + " e " + ExtensoFinal
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' wLinhas is read as consecutive two-character codes, with pair z1 at positions 2*z1-1 and
    ''' 2*z1. For example, "0130" touches chk401 and chk430. Codes with no box, such as "23", are
    ''' ignored, and boxes not named keep their state.
    ''' </summary>
    Public Sub Frm400_Chk_Enabled(wSimNao As Short, wLinhas As String)

        ' Each pair is compared against every listed code, and at most one can match.
        For z1 = 1 To (Len(wLinhas) / 2)
            If wSimNao = 1 Then
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "01" Then
                    Frm400x.chk401.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "02" Then
                    Frm400x.chk402.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "03" Then
                    Frm400x.chk403.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "04" Then
                    Frm400x.chk404.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "05" Then
                    Frm400x.chk405.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "06" Then
                    Frm400x.chk406.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "07" Then
                    Frm400x.chk407.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "08" Then
                    Frm400x.chk408.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "09" Then
                    Frm400x.chk409.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "10" Then
                    Frm400x.chk410.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "11" Then
                    Frm400x.chk411.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "12" Then
                    Frm400x.chk412.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "13" Then
                    Frm400x.chk413.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "14" Then
                    Frm400x.chk414.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "15" Then
                    Frm400x.chk415.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "16" Then
                    Frm400x.chk416.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "17" Then
                    Frm400x.chk417.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "18" Then
                    Frm400x.chk418.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "19" Then
                    Frm400x.chk419.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "20" Then
                    Frm400x.chk420.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "21" Then
                    Frm400x.chk421.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "22" Then
                    Frm400x.chk422.Checked = True
                End If

                If Mid(wLinhas, (z1 * 2) - 1, 2) = "30" Then
                    Frm400x.chk430.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "31" Then
                    Frm400x.chk431.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "32" Then
                    Frm400x.chk432.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "33" Then
                    Frm400x.chk433.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "34" Then
                    Frm400x.chk434.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "35" Then
                    Frm400x.chk435.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "36" Then
                    Frm400x.chk436.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "37" Then
                    Frm400x.chk437.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "38" Then
                    Frm400x.chk438.Checked = True
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "39" Then
                    Frm400x.chk439.Checked = True
                End If
            Else
                ' Any wSimNao other than 1 clears the named boxes instead of ticking them.
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "01" Then
                    Frm400x.chk401.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "02" Then
                    Frm400x.chk402.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "03" Then
                    Frm400x.chk403.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "04" Then
                    Frm400x.chk404.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "05" Then
                    Frm400x.chk405.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "06" Then
                    Frm400x.chk406.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "07" Then
                    Frm400x.chk407.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "08" Then
                    Frm400x.chk408.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "09" Then
                    Frm400x.chk409.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "10" Then
                    Frm400x.chk410.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "11" Then
                    Frm400x.chk411.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "12" Then
                    Frm400x.chk412.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "13" Then
                    Frm400x.chk413.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "14" Then
                    Frm400x.chk414.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "15" Then
                    Frm400x.chk415.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "16" Then
                    Frm400x.chk416.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "17" Then
                    Frm400x.chk417.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "18" Then
                    Frm400x.chk418.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "19" Then
                    Frm400x.chk419.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "20" Then
                    Frm400x.chk420.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "21" Then
                    Frm400x.chk421.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "22" Then
                    Frm400x.chk422.Checked = False
                End If

                If Mid(wLinhas, (z1 * 2) - 1, 2) = "30" Then
                    Frm400x.chk430.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "31" Then
                    Frm400x.chk431.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "32" Then
                    Frm400x.chk432.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "33" Then
                    Frm400x.chk433.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "34" Then
                    Frm400x.chk434.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "35" Then
                    Frm400x.chk435.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "36" Then
                    Frm400x.chk436.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "37" Then
                    Frm400x.chk437.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "38" Then
                    Frm400x.chk438.Checked = False
                End If
                If Mid(wLinhas, (z1 * 2) - 1, 2) = "39" Then
                    Frm400x.chk439.Checked = False
                End If
            End If
        Next
    End Sub

    Public Sub PDF_2022()


    End Sub


    ''' <summary>
    ''' Shows the text with a fixed title, an OK button and the information icon. MessageBox.Show
    ''' blocks until the box is closed.
    ''' </summary>
    Public Sub ExibirMensagem(mensagem As String)
        Dim titulo As String = "Título da Mensagem"
        System.Windows.Forms.MessageBox.Show(mensagem,
                                             titulo,
                                             System.Windows.Forms.MessageBoxButtons.OK,
                                             System.Windows.Forms.MessageBoxIcon.Asterisk)
    End Sub


    ''' <summary>
    ''' Fetches the address for a CEP from ViaCEP (at the base address of the setting CEP_Servidor,
    ''' https://viacep.com.br/ without it) and leaves the fields in wRS(11) to wRS(18), in this
    ''' order: cep, logradouro, complemento, bairro, localidade, uf, ibge and ddd; all empty when the
    ''' service has no address for it or cannot be reached.
    ''' </summary>
    Public Sub CEP_Consulta(CEP As String)

        Dim xServidor As String = System.Configuration.ConfigurationManager.AppSettings("CEP_Servidor")
        ' A missing or blank setting falls back to the public ViaCEP address.
        If xServidor Is Nothing OrElse Trim(xServidor) = "" Then xServidor = "https://viacep.com.br/"
        ' Trailing spaces and slashes are stripped before "/ws/" is added, so the base with or
        ' without a final slash gives the same URL. The CEP is inserted unchanged, so "01001000"
        ' becomes .../ws/01001000/json/.
        Dim xUrl As String = RTrim(xServidor).TrimEnd("/"c) + "/ws/" + CEP + "/json/"
        Dim xCampo1 As String = ""
        Dim xPosi As Integer = 0
        Dim client As System.Net.WebClient = New System.Net.WebClient()
        Dim y As Short = 0
        Dim w1 As Short = 0

        ' Only WebException is caught. When the request fails, the message goes to the console and
        ' wRS(11) to wRS(18) stay empty.
        For y = 11 To 18 : wRS(y) = "" : Next
        ' The whole response text is kept in wRS(1) so the key search below can scan it.
        Try
            ' Envie a solicitação GET e obtenha a resposta
            wRS(1) = client.DownloadString(xUrl)

            ' y both picks the key name and gives the destination slot y + 10, so the key order
            ' matches the order of wRS(11) to wRS(18).
            y = 1
            Do
                If y = 1 Then
                    xCampo1 = "cep"
                End If
                If y = 2 Then
                    xCampo1 = "logradouro"
                End If
                If y = 3 Then
                    xCampo1 = "complemento"
                End If
                If y = 4 Then
                    xCampo1 = "bairro"
                End If
                If y = 5 Then
                    xCampo1 = "localidade"
                End If
                If y = 6 Then
                    xCampo1 = "uf"
                End If
                If y = 7 Then
                    xCampo1 = "ibge"
                End If
                If y = 8 Then
                    xCampo1 = "ddd"
                End If

                ' Suponhamos que você deseja encontrar o índice de uma fatia em uma string
                xPosi = wRS(1).IndexOf("""" + xCampo1 + """")

                ' The first occurrence of the key in its quotes is used, so a value holding the
                ' name ("uf" in "Rufino") is not taken for it. When a key is missing (the
                ' service's {"erro": "true"}), its slot stays empty.
                If xPosi <> -1 Then
                    ' This skips the key in its quotes, the colon, one space and the opening quote.
                    ' With "cep" found at zero-based index 4, the value starts at Mid position 4 +
                    ' 3 + 6 = 13, and at most 50 characters are taken.
                    wRS(y + 10) = Mid(wRS(1), xPosi + Len(xCampo1) + 6, 50)
                    w1s = wRS(y + 10)
                    ' This is the position (from 1) of the closing quote after the value, so Mid(...,
                    ' 1, w1 - 1) keeps the 9 characters of 01001-000. A value with no closing quote
                    ' within the 50 characters finds the one added here and is kept whole.
                    w1 = InStr(wRS(y + 10) + """", """")

                    ' A slice of two characters or fewer after trimming is treated as having no
                    ' value, and its slot is emptied.
                    If Len(Trim(wRS(y + 10))) - 2 > 0 Then  ' tem resultado no Campo , menos 2 de aspas.
                        wRS(y + 10) = Mid(wRS(y + 10), 1, w1 - 1)

                    Else
                        wRS(y + 10) = ""

                    End If
                    w1s = "Ã§"

                End If

                y += 1
            Loop While y <= 8

            ' Once parsing is done, the raw JSON in wRS(1) is replaced with a fixed value, so
            ' callers cannot read the response from wRS(1).
            wRS(1) = "777"

            y = 1
            Do
                ' Every one of the eight slots, empty ones included, goes through
                ' Troca_Cedilha_Acento. The converted text is then read back from wwsNew(1), so
                ' the call has to come before that read.
                Troca_Cedilha_Acento(wRS(y + 10))

                wRS(y + 10) = wwsNew(1)

                y += 1
            Loop While y <= 8

            wRS(1) = "777"

        Catch ex As System.Net.WebException
            ' Trate erros de requisição aqui
            Console.WriteLine("Erro ao fazer a solicitação: " & ex.Message)
        End Try

    End Sub


End Module
