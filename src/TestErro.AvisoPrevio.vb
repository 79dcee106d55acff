Partial Module TestErro

    ''' <summary>
    ''' Every check runs even after an earlier one fails, so the user can see several messages in
    ''' one call. Only ERRO, cleared at the start, carries the combined result.
    ''' </summary>
    Public Sub Teste_Gravacao_Suspensao_Reducao_Covid()

        ERRO = ""

        ' An empty type is flagged, but the later checks still run. Mid of an empty text matches
        ' neither "0" nor "1", so the percentage and day-limit checks are skipped.
        If Trim(Frm400x.lbl405b.Text) = "" Then
            ERRO = "E"
            MsgBox("Linha 5 - Tipo Adesão NÃO INFORMADO", 64, "Mensagem 19001: DEM  NÃO  SERÁ GRAVADO")
        End If

        ' A type starting with "1" needs the percentage to equal exactly 25, 50 or 70. Val of
        ' empty or non-numeric text gives 0, which fails.
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then
            w1 = Val(Trim(Frm400x.lbl407b.Text))
            If Not w1 = 25 And Not w1 = 50 And Not w1 = 70 Then
                ERRO = "E"
                MsgBox("Linha 7 - % DIFERENTE DE 25/50/70", 64, "Mensagem 19002: DEM  NÃO  SERÁ GRAVADO")
            End If
        End If

        ' w1 is read once and used by both branches below. Types "0" and "1" share the same
        ' 120-day limit: 120 passes and 121 fails. Any other first character skips the day limit.
        w1 = Val(Trim(Frm400x.lbl408b.Text))
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "0" Then
            If w1 > 120 Then
                ERRO = "E"
                MsgBox("Linha 8 - Mais de 120 DIAS", 64, "Mensagem 19003: DEM  NÃO  SERÁ GRAVADO")
            End If
        End If
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then
            If w1 > 120 Then
                ERRO = "E"
                MsgBox("Linha 8 - Mais de 120 dias", 64, "Mensagem 19003: DEM  NÃO  SERÁ GRAVADO")
            End If
        End If

        'TesteData (DataInicial)
        Texto_NumeroTotal(Trim(Frm400x.lbl406b.Text))
        ' Resultado is preset so that a "DENTRO" left by an earlier EntreDatas call cannot pass.
        ' Anything but "DENTRO" fails. The bounds are digits in year-month-day order.
        Resultado = "NII"
        EntreDatas(CampoNumero, "20210428", "20210831")
        If Not Resultado = "DENTRO" Then
            ERRO = "E"
            MsgBox("Linha 6 - Data Acordo deve ser 05/2021 até 08/2021", 64, "Mensagem 19005: DEM  NÃO  SERÁ GRAVADO")
        End If

    End Sub

    ''' <summary>
    ''' Check TesteNumero runs alone, or checks 1 to 9 run in order for 999. A check that sets ERRO
    ''' leaves the outer loop, so later checks are skipped. Every exit uses Exit For rather than
    ''' Exit Sub, so the closing summary message and the LocalPro pop always run.
    ''' </summary>
    Public Sub Teste_Erro_AVISOPREVIO_REGISTRO(ByVal TesteNumero As Int16)

        'Mensagem 10217 - Funcionário com AFASTAMENTO após Data do Aviso Prévio

        Dim wLinha As String
        Dim i As Integer
        Dim j As Integer

        Dim wFim As Integer
        Dim wLinha2, wLinha3, wLinha5 As String

        ' The routine name is pushed onto the LocalPro stack and popped at the end of the Sub.
        ELLocal += 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_AVISOPREVIO_REGISTRO"

        ' For 999 the loop runs i = 1 to 9. Any other value makes wFim equal TesteNumero, so the
        ' loop runs once: for 3, only i = 3 runs. Values outside 1-9 match no check and leave ERRO
        ' empty.
        Select Case TesteNumero
            Case 999
                wFim = 1
                TesteNumero = 9
            Case Else
                wFim = TesteNumero
        End Select

        ERRO = "" '"S = Parou"

        For i = wFim To TesteNumero

            ' Check 1 applies only while chk407 is unchecked. It validates the line-8 date in
            ' DDMMAAAA form, and Data_Teste reports problems through ERRO.
            If i = 1 Then

                If Frm400x.chk407.Checked = False Then

                    wLinha = Frm400x.lbl408b.Text
                    Call Texto_Numero(wLinha)

                    Call Data_Teste(CampoNumero, "DDMMAAAA")

                    If ERRO = "E" Then
                        Exit For
                    End If


                End If

            End If

            ' Check 2 takes the DDMMAAAA digits, puts positions 5-8 and then 3-4 together as
            ' AAAAMM, and compares the result numerically with FolhaUSU.
            If i = 2 Then
                If Frm400x.chk407.Checked = False Then

                    wLinha = Frm400x.lbl408b.Text
                    Call Texto_Numero(wLinha)
                    wLinha = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2)
                    If Val(wLinha) <> FolhaUSU Then
                        ' When chk405 is unchecked, a month mismatch is an immediate error. When
                        ' it is checked, the date is instead compared with the minimum notice
                        ' span.
                        If Frm400x.chk405.Checked = False Then
                            MSGBOX_ROTINA("2251", "OBSERVE QUE O AVISO PRÉVIO É INDENIZADO.")
                            ERRO = "E"
                            Exit For
                        Else
                            ' wwsNew.Item(1) receives the years between admission and today. The
                            ' notice span is 30 days plus 3 per year, so 4 years gives 42.
                            ' Item(91) keeps the years because Item(1) is overwritten with message
                            ' text below.
                            Call Data_Qtd_AnoMes_Entre_2Datas(xRow_CAD.Item("dataadmissao"), HojeInvertido, "II", "N")
                            w1 = 30 + Val(wwsNew.Item(1)) * 3
                            wwsNew.Item(91) = wwsNew.Item(1)
                            ' wd is set to today moved back w1 days. The line-8 date is rebuilt as
                            ' AAAAMMDD and compared with it as text, which works only while both
                            ' are equal-length year-month-day digit strings.
                            Call Data_Xdias_Data(HojeInvertido, CInt(w1 * -1), "I")
                            wLinha = Frm400x.lbl408b.Text
                            Call Texto_Numero(wLinha)
                            wLinha = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                            If wd > wLinha Then
                                wwsNew.Item(1) = "Funcionário: " + Str(xRow_CAD.Item("registro")) + "-" + xRow_CAD.Item("nome")
                                wwsNew.Item(2) = "Tempo na Empresa = " & wwsNew.Item(91) & " implica em um Aviso Prévio de" & Str(w1) & " dias"
                                wwsNew.Item(3) = "Observe que a Data do Aviso Prévio esta há mais de " & Str(w1) & " dias de HOJE"
                                ' 292 is Yes/No (4) plus question icon (32) plus second button as
                                ' default (256). A return of 6 means Yes, so any other answer
                                ' blocks the save.
                                Resposta = MsgBox(wwsNew.Item(1) & vbLf & wwsNew.Item(2) & vbLf & wwsNew.Item(3), 292, "Mensagem 10105:  Gravar o Aviso Prévio assim mesmo")
                                If Not Resposta = 6 Then
                                    ERRO = "E"
                                    Exit For
                                End If
                            End If

                        End If
                    End If
                End If
                If ERRO = "E" Then
                    Exit For
                End If

            End If

            ' Check 3 looks for an existing kind-9 record for each registration. Before the last
            ' registration, the question only decides whether testing continues, because ERRO is
            ' already "E". On the last registration Resposta stays 0, so the loop ends.
            If i = 3 Then

                For j = 1 To ELselREG
                    Call Leitura_TabREG(mselREG(j), 9, 1, "0", "0", "0", "0", "0", "0", "0", "0", "", "data1i")
                    'LEITURA TabREG 
                    If xTabREG.Rows.Count > 0 Then
                        Resposta = 0
                        ' ZeroAntes builds CampoZero for the message, and BarraData below formats
                        ' data1i into wd.
                        Call ZeroAntes(mselREG(j), 6)
                        xRow_REG = xTabREG.Rows(0)

                        Call BarraData(xRow_REG.Item("data1i"), "I")

                        If ELselREG > j Then
                            ERRO = "E"
                            Resposta = MsgBox("AVISO PREVIO GRAVADO EM " & wd & " PARA O REGISTRO = " & CampoZero, 36,
                                "Mensagem 10060:  Deseja continuar testando os outros registros?")
                        Else
                            ' For F10CliN 694 with registro 2065, no message is shown and no error
                            ' is set.
                            If F10CliN = 694 And xRow_CAD("registro") = 2065 Then
                            Else
                                MsgBox("AVISO PREVIO GRAVADO EM " & wd & " PARA O REGISTRO = " & CampoZero, 64,
                                    "Mensagem 10060:  NOVO AVISO PRÉVIO NÃO SERÁ GRAVADO")
                                ERRO = "E"
                            End If

                        End If

                        If Not Resposta = 6 Then
                            Exit For
                        End If
                    End If
                Next

                If ERRO = "E" Then
                    Exit For
                End If

            End If

            ' Check 4 reloads the TabCAD row of each selected registration into xRow_CAD. A
            ' situacao of "D" flags the registration as dismissed and shows its dismissal date. A
            ' Yes answer only continues the testing, because ERRO is already set.
            If i = 4 Then
                For j = 1 To ELselREG
                    Call Leitura_TABCAD_1REG(mselREG(j))

                    If xRow_CAD("situacao") = "D" Then
                        ERRO = "E"
                        Call ZeroAntes(mselREG(j), 6)
                        Call BarraData(xRow_CAD.Item("datademissao"), "I")
                        Resposta = MsgBox("Funcionário " & CampoZero & " demitido em " & wd, 36,
                             "Mensagem 10061:  Deseja continuar testando os outros registros?")
                        If Not Resposta = 6 Then
                            Exit For
                        End If
                    End If

                Next
                If ERRO = "E" Then
                    Exit For
                End If

            End If

            ' Check 5 applies only while chk407 is checked. Each registration must have at least
            ' one 1/167 record, or saving is blocked. Earlier registrations ask whether to keep
            ' testing, and the last one only informs.
            If i = 5 Then
                If Frm400x.chk407.Checked = True Then
                    For j = 1 To ELselREG
                        Call Leitura_TabREG(mselREG(j), "1", "167", "0", "0", "0", "0", "0", "0", "0", "0", "", "data1i DESC")

                        If xTabREG.Rows.Count = 0 Then
                            ERRO = "E"
                            Call ZeroAntes(mselREG(j), 6)
                            wwsNew.Item(11) = "Você esta registrando um Aviso para Rescisão por Final de Contrato" & vbLf
                            wwsNew.Item(12) = "mas eu NÃO encontrei nenhum Contrato de Experiencia gravado." & vbLf & vbLf
                            wwsNew.Item(13) = "Faça primeiro o registro do Contrato de Experiencia.  MENU  1-2-4-C" & vbLf
                            Resposta = 0
                            If j = ELselREG Then
                                MsgBox(wwsNew.Item(11) & wwsNew.Item(12) & wwsNew.Item(13), 64,
                                 "Mensagem 10060:  AVISO NÃO PODE SER GRAVADO - REGISTRO = " & Str(mselREG(j)))
                            Else
                                wwsNew.Item(14) = "Deseja CONTINUAR testando os Outros Registros?"

                                Resposta = MsgBox(wwsNew.Item(11) & wwsNew.Item(12) & wwsNew.Item(13) & wwsNew.Item(14), 36,
                                 "Mensagem 10060:  NENHUM AVISO SERÁ GRAVADO - REGISTRO = " & Str(mselREG(j)))
                                If Not Resposta = 6 Then
                                    Exit For
                                End If
                            End If

                        End If

                    Next
                End If

                If ERRO = "E" Then
                    Exit For
                End If

            End If

            ' Check 6 applies only while chk407 is unchecked. The newest 1/167 row (data1i DESC)
            ' is used. A nonzero data2f on or after the notice date, compared as AAAAMMDD text,
            ' means an active contract and stops at once.
            If i = 6 Then
                If Frm400x.chk407.Checked = False Then

                    For j = 1 To ELselREG
                        Call Leitura_TabREG(mselREG(j), "1", "167", "0", "0", "0", "0", "0", "0", "0", "0", "", "data1i DESC")

                        If xTabREG.Rows.Count > 0 Then
                            xRow_REG = xTabREG.Rows(0)
                            wLinha = Frm400x.lbl408b.Text

                            Call Texto_Numero(wLinha)
                            wLinha = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                            If xRow_REG.Item("data2f") >= wLinha And Not Val(xRow_REG.Item("data2f")) = 0 Then
                                Call ZeroAntes(mselREG(j), 6)
                                Call BarraData(xRow_REG.Item("data2f"), "I")
                                MsgBox("Funcionário " & Str(mselREG(j)) & " com Contrato de Experiencia Ativo até " & wd, 64, "Mensagem 10217: Marque Final de Contrato (Linha 7) e Confirme a Data.")
                                ERRO = "E"
                                Exit For
                            Else

                                ' This branch is reached when data2f is zero or earlier than the
                                ' notice date. data1f is then checked the same way.
                                wLinha = Frm400x.lbl408b.Text
                                Call Texto_Numero(wLinha)
                                wLinha = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                If xRow_REG.Item("data1f") >= wLinha Then
                                    Call ZeroAntes(mselREG(j), 6)
                                    Call BarraData(xRow_REG.Item("data1f"), "I")
                                    MsgBox("Funcionário " & Str(mselREG(j)) & " com Contrato de Experiencia Ativo até " & wd, 64, "Mensagem 10217: Marque Final de Contrato (Linha 7) e Confirme a Data.")
                                    ERRO = "E"
                                    Exit For
                                End If

                            End If
                        End If

                    Next
                End If

                If ERRO = "E" Then
                    Exit For
                End If

            End If


            If i = 7 Then

                ' Check 7 sets Acesso_TabCAD to each registration before the Verifica calls.
                ' QtdDiasFerias is zeroed so that a count from the previous registration cannot
                ' carry over.
                Leitura_Unica_TABREG = 0
                For j = 1 To ELselREG

                    Call Texto_NumeroTotal(Frm400x.lbl408b.Text)

                    Acesso_TabCAD = mselREG(j)
                    QtdDiasFerias = 0
                    ' Verifica_FERIAS receives the date reordered to AAAAMMDD. Texto_Numero is
                    ' called again before each later Verifica because CampoNumero was overwritten
                    ' here.
                    CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    Call Verifica_FERIAS(CampoNumero, "20540402", "II")
                    If QtdDiasFerias > 0 Then
                        ERRO = "E"
                        Call ZeroAntes(mselREG(j), 6)
                        wwsNew.Item(11) = "Funcionário com FÉRIAS registradas Após a Data do Aviso Prévio"
                        Resposta = 0
                        If j = ELselREG Then
                            MsgBox(wwsNew.Item(11), 64, "Mensagem 10060:  AVISO NÃO PODE SER GRAVADO - REGISTRO = " & Str(mselREG(j)))

                        Else
                            wwsNew.Item(14) = "Deseja CONTINUAR testando os Outros Registros?"

                            Resposta = MsgBox(wwsNew.Item(11) & vbLf & wwsNew.Item(14), 36, "Mensagem 10060:  NENHUM AVISO SERÁ GRAVADO - REGISTRO = " & Str(mselREG(j)))
                            If Not Resposta = 6 Then
                                Exit For
                            End If

                        End If
                    End If

                    ' Once a holiday finding has set ERRO, the remaining registrations skip these
                    ' three checks. The absence question uses 292, which defaults to No. The
                    ' suspension and absence-day questions use 36, which defaults to Yes.
                    ' Declining any of them ends the loop.
                    If ERRO <> "E" Then
                        Call Texto_Numero(Frm400x.lbl408b.Text)
                        Call Verifica_AFASTAMENTO(CampoNumero, "02042054", "NN")
                        If QtdDiasAfastaTotal > 0 Then
                            Resposta = MsgBox("Funcionário com AFASTAMENTO após Data do Aviso Prévio" & vbLf & vbLf & "REGISTRO =" & Str(mselREG(j)), 292, "Mensagem 10217: Confirma gravação do Aviso Prévio assim mesmo?")
                            If Not Resposta = 6 Then
                                ERRO = "E"
                                Exit For
                            End If
                        End If

                        Call Texto_Numero(Frm400x.lbl408b.Text)
                        Call Verifica_SUSPENSOES(CampoNumero, "02042054", "NN")
                        If QtdDiasSuspensao > 0 Then
                            Resposta = MsgBox("Funcionário com SUSPENSÃO após Data do Aviso Prévio", 36, "Mensagem 10217:  Confirme gravação do Aviso Prévio.  REGISTRO =" & Str(mselREG(j)))
                            If Not Resposta = 6 Then
                                ERRO = "E"
                                Exit For
                            End If
                        End If

                        Call Texto_Numero(Frm400x.lbl408b.Text)
                        Call Verifica_FALTAS(CampoNumero, "02042054", "NN")
                        If QtdDiasFaltas > 0 Then
                            Resposta = MsgBox("Funcionário com FALTAS após Data do Aviso Prévio", 36, "Mensagem 10217:  Confirme gravação do Aviso Prévio.  REGISTRO =" & Str(mselREG(j)))
                            If Not Resposta = 6 Then
                                ERRO = "E"
                                Exit For
                            End If
                        End If
                    End If

                    ' After a holiday finding on the last registration, Resposta is 0, so the loop
                    ' ends here.
                    If ERRO = "E" Then
                        If Not Resposta = 6 Then
                            Exit For
                        End If
                    End If

                Next

                If ERRO = "E" Then
                    Exit For
                End If


            End If

            If i = 8 Then
                If Mid(Frm400x.lbl411b.Text, 1, 1) = "?" Then
                    MsgBox("Falta Informar o TIPO DO AVISO PRÉVIO", 64, "Mensagem 10345: Tipo do Aviso Prévio?")
                    ERRO = "E"
                    Exit For
                End If

                wLinha2 = Mid(Frm400x.lbl411b.Text, 1, 1)
                wLinha3 = Mid(Frm400x.lbl409b.Text, 1, 1)
                wLinha5 = Mid(Frm400x.lbl405b.Text, 1, 1)

                If wLinha3 = "F" And (Not wLinha2 = "3" And Not wLinha2 = "4") Then
                    MsgBox("Pedido de Demissão:  Marque o TIPO como 3 ou 4", 64, "Mensagem 10347: Tipo do Aviso Prévio - Marque 3 ou 4")
                    ERRO = "E"
                ElseIf wLinha3 = "E" And (wLinha2 = "3" Or wLinha2 = "4") Then
                    MsgBox("Demitido pela Empresa:  Marque o TIPO como 9", 64, "Mensagem 10347: Tipo do Aviso Prévio - Marque 9")
                    ERRO = "E"
                End If

                If ERRO = "E" Then
                    Exit For
                End If


            End If

            ' Check 9 uses the newest kind-8 record. The period ends at data1f, or at the day
            ' before data2f when data2f is nonzero. A notice date inside data1i..end triggers a
            ' message.
            If i = 9 Then
                For j = 1 To ELselREG
                    Call Leitura_TabREG(mselREG(j), 8, 1, "0", "0", "0", "0", "0", "0", "0", "0", "", "data1i DESC") 'LEITURA TabREG
                    If xTabREG.Rows.Count > 0 Then
                        xRow_REG = xTabREG.Rows(0)
                        Resposta = 0

                        wLinha = Frm400x.lbl408b.Text
                        Call Texto_Numero(wLinha)

                        wwsNew.Item(18) = xRow_REG("data1f")
                        If Val(xRow_REG("data2f")) > 0 Then
                            Call Data_Xdias_Data(xRow_REG.Item("data2f"), -1, "N")
                            ' wd is copied into Item(18) at once, because the BarraData calls
                            ' below overwrite wd. Item(10) likewise takes the start date before
                            ' the end date is formatted.
                            wwsNew.Item(18) = wd
                        End If

                        Resultado = "NII"
                        Call EntreDatas(CampoNumero, xRow_REG.Item("data1i"), wwsNew.Item(18))
                        If Resultado = "DENTRO" Then
                            Call ZeroAntes(mselREG(j), 6)
                            xRow_REG = xTabREG.Rows(0)
                            Call BarraData(xRow_REG.Item("data1i"), "I")
                            If F10CliN = 694 And xRow_CAD("registro") = 2065 Then
                            Else
                                ' In this branch only the last registration sets ERRO. For earlier
                                ' ones, Yes continues the testing without blocking, and No stops
                                ' the loop.
                                If j < ELselREG Then
                                    Call BarraData(xRow_REG.Item("data1i"), "I")
                                    wwsNew.Item(10) = wd
                                    Call BarraData(wwsNew.Item(18), "I")
                                    wwsNew.Item(10) = wwsNew.Item(10) & " a " & wd
                                    Resposta = MsgBox("FUNCIONÁRIO REGISTRADO NO CIPA NO PERIODO " & wwsNew.Item(10) & vbLf & vbLf & "REGISTRO = " & CampoZero, 68 + 256,
                                    "Mensagem 10060:  Deseja continuar testando os outros registros?")  ' 68=Sim/Não  (+256=Segunda Linha)
                                Else
                                    Call BarraData(xRow_REG.Item("data1i"), "I")
                                    wwsNew.Item(10) = wd
                                    Call BarraData(wwsNew.Item(18), "I")
                                    wwsNew.Item(10) = wwsNew.Item(10) & " a " & wd
                                    MsgBox("FUNCIONÁRIO REGISTRADO NO CIPA NO PERIODO " & wwsNew.Item(10) & vbLf & vbLf & "REGISTRO = " & CampoZero, 64, "Mensagem 10060:  Gravação CANCELADA - CIPA - Menu 2-5")
                                    ERRO = "E"
                                End If
                            End If
                            If Not Resposta = 6 Then
                                Exit For
                            End If
                        End If

                    End If

                Next

                If ERRO = "E" Then
                    Exit For
                End If

            End If

        Next
        ' One closing message is shown for any failed check, after the check's own message.
        If ERRO = "E" Then
            Call MSGBOX_ROTINA("0902", "DO AVISO PRÉVIO")
        End If
        ' The counter is clamped at zero so that an unbalanced pop cannot leave it negative.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
