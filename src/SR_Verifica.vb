Partial Module SR_Verifica
    ''' <summary>
    ''' Marks the eS1299 label OK only when the newest record for the current payroll has layout
    ''' 1299. A newer 1298, or no record with a result starting "1.1.", leaves the label red and
    ''' pending.
    ''' </summary>
    Public Sub Verifica_eSocial_s1299_noMes()
        '----------------------------------
        'MANTER POR PROTEÇÃO DOS PROGRAMAS
        '----------------------------------
        ELLocal += 1
        ' Pushes a marker onto the LocalPro stack. The decrement at the end of the Sub pops it and
        ' never lets ELLocal drop below zero.
        LocalPro(ELLocal) = "1509_002"

        SQLTEXTO = "SELECT * FROM tabesocial"
        ' Single quotes in the payroll type are doubled so that the value stays inside its SQL
        ' string literal.
        SQLTEXTO += " WHERE folha = " & Str(FolhaUSU) & " AND folhatipo = '" & Replace(FolhaUSU_Tipo, "'", "''") & "'"
        SQLTEXTO += " AND (layout = '1298' OR layout = '1299')"
        SQLTEXTO += " AND resultado LIKE '1.1.%' ORDER BY acesso DESC"
        Call SR_Leitura.ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")

        ' Because of ORDER BY acesso DESC, row 0 is the latest matching record, and it alone
        ' decides the result.
        If xTabeSocial.Rows.Count > 0 Then
            xRow_eSocial = xTabeSocial.Rows.Item(0)
            If xRow_eSocial("layout") = 1299 Then
                Frm300x.lbleS1299.BackColor = Color.PaleGreen
                Frm300x.lbleS1299.ForeColor = Color.Black
                Frm300x.lbleS1299.Text = "eSocial - s1299 = OK"
            Else
                Frm300x.lbleS1299.BackColor = Color.Red
                Frm300x.lbleS1299.ForeColor = Color.White
                Frm300x.lbleS1299.Text = "eSocial - s1299 = Pendente"
            End If
        Else
            Frm300x.lbleS1299.BackColor = Color.Red
            Frm300x.lbleS1299.ForeColor = Color.White
            Frm300x.lbleS1299.Text = "eSocial - s1299 = Pendente"
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Sets ERRO to "E" when any type-5 register row of this employee belongs to the current
    ''' payroll. On a match, Acesso_TabCAD takes that row's registro; with several matches, the last
    ''' row in the loop wins.
    ''' </summary>
    Public Sub Verifica_Alterou_Salario_Este_Mes(Erro_ou_Aviso As String)
        Dim i As Int16

        ' k keeps the caller's nTabREG so that it can be restored at Sai_Verifica_Alterou.
        k = nTabREG

        nTabREG = 8
        Call SR_Leitura.Leitura_TabREG(Acesso_TabCAD, "5", "", "", "", "", "", "", "", "", "", "", "folha DESC")
        ERRO = ""

        If xTabREG8.Rows.Count = 0 Then GoTo Sai_Verifica_Alterou
        For i = 0 To xTabREG8.Rows.Count - 1
            xRow_REG8 = xTabREG8.Rows.Item(i)
            If xRow_REG8("folha") = FolhaUSU Then
                Acesso_TabCAD = xRow_REG8("registro")
                ERRO = "E"

            End If
        Next i

Sai_Verifica_Alterou:

        nTabREG = k

        If ERRO <> "E" Then GoTo Resposta_Verifica_Alterou
        ' ZeroAntes pads the registration to 6 digits in CampoZero for the message.
        Call ZeroAntes(Acesso_TabCAD, 6)

        If UCase(Erro_ou_Aviso) = "E" Then
            ' The default button is No. Answering Yes returns 6, which clears ERRO.
            Resposta = MsgBox("Matricula: " & CampoZero & vbCrLf & "ATENÇÃO: Já Houve Alteração no Salário neste Mes.", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 15145: Confirme com MUITO CUIDADO")
        ElseIf UCase(Erro_ou_Aviso) = "A" Then
            Resposta = MsgBox("Matricula: " & CampoZero & vbCrLf & "AVISO: Já Houve Alteração no Salário neste Mes.", vbQuestion + vbYesNo + vbDefaultButton2, "Aviso 15146: Confirme com MUITO CUIDADO")
            ' In warning mode ERRO becomes "A" unless the user confirms with Yes.
            ERRO = "A"
        End If

        If Resposta = 6 Then ERRO = ""
Resposta_Verifica_Alterou:

    End Sub

    Public Sub Localiza_Sindicato_Funcionario()
        '----------------------------------
        'MANTER POR PROTEÇÃO DOS PROGRAMAS
        '----------------------------------
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Verifica: Localiza_Sindicato_Funcionario"

        ' ww1(0) receives the union's dissidio_mes. If sindicatow is 0, the union is not found, or
        ' its month is 0, the company's dissidio_mes is used instead.
        ww1(0) = 0

        If xRow_CAD("sindicatow") > 0 Then
            Call SR_Leitura.Leitura_TABSIND(xRow_CAD("sindicatow"), "")
            If xTabSIND.Rows.Count > 0 Then
                xRow_SIND = xTabSIND.Rows.Item(0)
                ww1(0) = xRow_SIND("dissidio_mes")
            End If
        End If

        If ww1(0) = 0 Then ww1(0) = xRow_EMP("dissidio_mes")

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Verifica_CAEPF()
        '------------------------------------------------------
        'Verifica o CAEPF (CAPPF) em tab. REG6 - LAYOUT = 6.24 
        '------------------------------------------------------
        k = nTabREG
        nTabREG = 6

        ' Both outputs start empty and are filled only when a full 14-character CAEPF is found.
        wwsNew(11) = ""
        wwsNew(12) = ""

        Call SR_Leitura.Leitura_TabREG("0", "24", "1", "", "", "", "", "", "", "", "", "", "acesso DESC")

        If xTabREG6.Rows.Count > 0 Then
            xRow_REG6 = xTabREG6.Rows.Item(0)
            ' Takes characters 101 to 114 of comentario. With a 110-character comentario, Mid
            ' returns 10 characters, so the length check fails.
            w1s = Mid(xRow_REG6("comentario"), 101, 14)
            If Len(Trim(w1s)) = 14 Then
                wwsNew(11) = "3"
                wwsNew(12) = w1s
            End If
        End If

        nTabREG = k

    End Sub

    Public Sub Verifica_ASCII_Numero_Ponto(wCampo As String)
        Dim i As Int16 = 0
        Dim ii As Int16 = 0

        ERRO = ""

        ' ERRO becomes "E" for any character other than a digit or a period. "12.5" passes, "1,5"
        ' fails on the comma (code 44) and "1/5" fails on the slash (code 47). An empty field
        ' leaves ERRO empty.
        For i = 1 To Len(wCampo)
            ii = Asc(Mid(wCampo, i, 1))
            If ii < 48 And ii <> 46 Then ERRO = "E"
            If ii > 57 Then ERRO = "E"
        Next i

    End Sub

    Public Sub Verifica_FAP(nfilial As String, wAno As String) '(Pesquisa e le informações ref. Fap)
        '---------------------------------------------------------------------
        'GUARDAR INSTRUÇÃO - COPIAR E COLAR NOS OUTROS : inicio e fim do Sub
        '---------------------------------------------------------------------
        k = nTabREG
        nTabREG = 6

        ' Reads the newest type-34 row for this branch and year.
        Call SR_Leitura.Leitura_TabREG("0", "34", nfilial, "", "", "", "", "", "", "", "", wAno, "acesso DESC")
        If xTabREG6.Rows.Count = 0 Then
            ' With no row, the company's fap_codigo applies.
            ww1(0) = xRow_EMP("fap_codigo")
        Else
            xRow_REG6 = xTabREG6.Rows.Item(0)
            ' Val reads the number up to its first invalid character, so "1,25" gives 1 and
            ' non-numeric text gives 0.
            ww1(0) = Val(xRow_REG6("campotxt24"))
        End If

        nTabREG = k

    End Sub


End Module
