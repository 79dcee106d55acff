' Runs the pre-checks that decide whether an employee's termination can be calculated. Each
' finding goes either to a message box or to the calculation memory lines in mLinhas, depending on
' Memo and Simulacao. The checks cover five things: whether the sheets that feed the averages are
' closed, vacations and leave on or after the termination and notice dates, both dates against the
' admission date, whether a closed 13th-salary sheet already exists this year, and whether manual
' movements exist in the current or later sheets. Each check's outcome is kept in a local flag
' array and rewritten at the end as a numbered summary under the memory header. Results reach the
' caller through the shared ERRO, OK and Resc13Calc. The routine can return early when the
' operator declines to continue.
Option Explicit On

Partial Module SR_Rescisao

    ''' <summary>
    ''' Expects xRow_CAD to hold the employee being terminated, and RescData, FolhaUSU and
    ''' FolhaUSU_DataI to describe the termination month. It leaves ERRO = "E" when a blocking check
    ''' failed, OK = 0 when the summary finds any error flag, and Resc13Calc as the number of closed
    ''' 13th-salary sheets found for the year.
    ''' </summary>
    Public Sub Rescisao_Verificacao_Inicial()
        ' Pushes this routine onto the LocalPro trace stack. Every exit path below decrements
        ' ELLocal again and clamps it at zero, so the stack stays balanced.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Verificacao_Inicial"

        Dim opcao As Short = 0
        ' Per-check result flags used at indexes 1 to 17, matching the numbered summary at the
        ' end. An entry holds "ERRO" or "AVISO", or stays empty when that check passed.
        Dim mOK(99) As String
        Dim wData_Apos As String
        Dim wData_In As String = ""
        Dim wPerAqu As String = ""
        Dim s, tt, w As Integer
        ' A simulation run writes no calculation memory here, so Memo is cleared up front.
        If Simulacao = 1 Then Memo = 0

        If Memo > 0 Then
            ' ZeroAntes leaves its argument zero-padded to the given width in CampoZero, which the
            ' next line and every memo line below read. The line counter restarts at zero so the
            ' memory begins with this header.
            ELmLinhas = 0 : Cabec0 = 0 : ZeroAntes(xRow_CAD!registro, 6)
            Cabec1 = "MEMÓRIA DE CÁLCULO = RESCISAO:    " + CampoZero + " - " + xRow_CAD!nome
            Cabec2 = "*"
            Cabec3 = "*"
            Nova_Linha()
            mLinhas(ELmLinhas) = "Data Da Rescisao: " + FrmRescisaox.lbldatademissao2.Text + "    Motivo: " + FrmRescisaox.lblMotivo2.Text
            Nova_Linha()
            mLinhas(ELmLinhas) = "Aviso Previo....: " + Mid(FrmRescisaox.lblDataAvisoP2.Text, 1, 50)
            ' BarraData leaves the formatted date in wd, which the next line reads.
            BarraData(xRow_CAD!dataadmissao, "I")
            Nova_Linha()
            mLinhas(ELmLinhas) = "Data da Admissao: " + wd

            MemoID = 31000
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Antes vamos checar várias informações para confirmar se a Rescisão pode ser Calculada."

            ' Remembers the line index just after the header. The summary at the end rewinds to
            ' it, so the numbered results appear directly under the header.
            ww1(171) = ELmLinhas
            ' Memo is cleared once the header is written. Each step below picks message boxes or
            ' memo lines by whatever value Memo has when that step is reached.
            Memo = 0
        End If

        If Memo > 0 Then
            MemoID = 31002
            ZeroAntes(MemoID, 6) : Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Definindo as 12 Últimas Folhas para cálculo de médias."
        End If
        ' Both window routines run before the sheet loop, whose filter reads Folha12Ui..Folha12Uf
        ' and FolhaPAqI..FolhaPAqF.
        Verifica_Folhas_12Ultimas()

        If Memo > 0 Then
            MemoID = 31004
            ZeroAntes(MemoID, 6) : Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Localizando o Próximo Período Aquisitivo das Férias."
        End If
        Verifica_Folhas_Periodo_Aquisitivo()

        If Memo > 0 Then
            MemoID = 31010
            ZeroAntes(MemoID, 6) : Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Verificando se as Folhas Anteriores estão Fechadas."
        End If
        Acesso_TabFolha = 0
        ' Loads the sheets into xTabFolhas in descending sheet order. p1 is reused below as a flag
        ' meaning an unclosed sheet was listed in the memory.
        Leitura_TabFolhas(0, "", 0, "FOLHA DESC", "")
        p1 = 0
        If xTabFolhas.Rows.Count > 0 Then
            For z = 0 To xTabFolhas.Rows.Count - 1
                xRow_Folha = xTabFolhas.Rows(z)

                ' A sheet is checked when it lies in either averaging window, or when it is an A
                ' or 1 type sheet of the same year as FolhaUSU_DataI. Str puts a leading space
                ' before a positive number, so Mid from position 2 gives the first four digits:
                ' 202313 becomes " 202313" and yields "2023".
                If (xRow_Folha!folha >= Folha12Ui And xRow_Folha!folha <= Folha12Uf) Or (xRow_Folha!folha >= FolhaPAqI And xRow_Folha!folha <= FolhaPAqF) Or
                    (xRow_Folha!folhatipo = "A" And Mid(Str(xRow_Folha!folha), 2, 4) = Mid(FolhaUSU_DataI, 1, 4)) Or
                    (xRow_Folha!folhatipo = "1" And Mid(Str(xRow_Folha!folha), 2, 4) = Mid(FolhaUSU_DataI, 1, 4)) Then
                    ' Situation L counts as closed. The messages below describe X as open and C as
                    ' calculated.
                    If xRow_Folha!situacao <> "L" Then

                        ' Set for any unclosed sheet, even in a simulation. Only the
                        ' non-simulation block after the loop acts on it, and the date loop clears
                        ' it again.
                        ERRO = "E"

                        ZeroAntes(xRow_Folha!folha, 6)

                        ' Turns the padded yyyymm sheet number into mm/yyyy, e.g. 202305 gives
                        ' "05/2023".
                        wwsNew(1) = Mid(CampoZero, 5, 2) + "/" + Mid(CampoZero, 1, 4) 'data da folha

                        'Verifica se a folha é de 13o Salario 
                        If xRow_Folha!folhatipo = "A" And xRow_Folha!situacao = "C" Then
                            '0032=Folha de Adiantamento do 13o salario
                            wwsNew(2) = "13 Adianta"
                            ' A calculated but unclosed 13th-salary advance sheet ends the routine
                            ' at once, in simulation or not, with no option to continue.
                            BarraData_FolhaMesAno(xRow_Folha!folha)
                            MsgBox("Encontrei uma Folha de Adiantamento do 13.Salário (" + wd + ") CALCULADA mas NÃO FECHADA" & vbLf & vbLf & "Vá para esta Folha Reabra ou Lacre", MsgBoxStyle.Information, "Mensagem 10438:  RESCISÃO NÃO PODE SER CALCULADA")
                            opcao = 1
                            Memo = 1
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) + "ATENÇÃO: CÁLCULO CANCELADO - Folha de Adiantamento 13.Salário Calculada.  REABRA ou LACRE esta Folha"
                            ELLocal = ELLocal - 1
                            If ELLocal < 0 Then ELLocal = 0
                            Exit Sub
                        End If
                        If xRow_Folha!folhatipo = "1" And xRow_Folha!situacao = "C" Then
                            '0031=Folha de Final  do 13o salario
                            wwsNew(2) = "13 Final"
                            ' Same hard stop for a calculated but unclosed final 13th-salary
                            ' sheet.
                            BarraData_FolhaMesAno(xRow_Folha!folha)
                            MsgBox("Encontrei uma Folha de Final do 13.Salário (" + wd + ") CALCULADA mas NÃO FECHADA" & vbLf & vbLf & "Vá para esta Folha Reabra ou Lacre", MsgBoxStyle.Information, "Mensagem 10438:  RESCISÃO NÃO PODE SER CALCULADA")
                            opcao = 1
                            Memo = 1
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) + "ATENÇÃO: CÁLCULO CANCELADO - Folha Final de 13.Salário Calculada.  REABRA ou LACRE esta Folha"
                            ELLocal = ELLocal - 1
                            If ELLocal < 0 Then ELLocal = 0
                            Exit Sub
                        End If
                        ' The labels are padded to ten characters so the memo columns line up. Any
                        ' other sheet type keeps whatever label wwsNew(2) already held.
                        If xRow_Folha!folhatipo = "A" Then wwsNew(2) = "13 Adianta"
                        If xRow_Folha!folhatipo = "N" Then wwsNew(2) = "Normal    "
                        If xRow_Folha!folhatipo = "1" Then wwsNew(2) = "13 Final  "

                        ERRO = "E"
                        If Simulacao = 0 Then
                            ' With no memory being written, the operator is asked once per
                            ' unclosed sheet, and any answer but Yes ends the routine. With memory
                            ' on, each sheet is listed as open or calculated and flag 1 is set
                            ' without asking.
                            If Memo = 0 Then
                                Resposta = MsgBox("Apenas Folhas Fechadas são consideradas no Cálculo das Médias" & vbLf & vbLf + "Folha: " + CampoZero + " Tipo: " + wwsNew(2) + "  NÃO está FECHADA", vbInformation + vbYesNo, "Mensagem 10198: Observe Folha NÃO FECHADA - CONTINUAR?")
                                If Resposta <> vbYes Then
                                    Memo = 1
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) + "ATENÇÃO: CÁLCULO CANCELADO PELO USUÁRIO PORQUE FOI LOCALIZADO FOLHAS ANTERIORES NÃO FECHADAS."
                                    ELLocal = ELLocal - 1
                                    If ELLocal < 0 Then ELLocal = 0
                                    Exit Sub
                                End If
                            Else
                                BarraData_FolhaMesAno(xRow_Folha!folha)
                                Nova_Linha()
                                If xRow_Folha!situacao = "X" Then mLinhas(ELmLinhas) = Space(18) + "Folha: " + wd + " Tipo: " + wwsNew(2) + "  está ABERTA"
                                If xRow_Folha!situacao = "C" Then mLinhas(ELmLinhas) = Space(18) + "Folha: " + wd + " Tipo: " + wwsNew(2) + "  está CALCULADA"
                                mOK(1) = "ERRO"
                                p1 = 1
                            End If
                        End If
                    End If
                End If
            Next z
        End If

        '************************************************************************************************
        '******Processo onde a Rescisão não será calculada porque o MOVIMENTO do MES DA RESCISAO é maior
        '************************************************************************************************
        If ERRO = "E" And Simulacao = 0 Then
            ' Reached only outside simulation after an unclosed sheet was seen. opcao = 1 forces
            ' the answer to No, since vbNo is 7.
            If opcao = 1 Then
                Resposta = 7
            Else
                ' When either RescMaiorREM flag is set, the question is skipped and the answer is
                ' taken as Yes.
                If RescMaiorREMFlag = 0 And RescMaiorREMFlag13 = 0 Then
                    Resposta = MsgBox("Localizamos Folhas Anteriores NÃO FECHADAS" & vbLf & vbLf & "Apenas Folhas Fechadas serão consideradas nas médias", vbQuestion + vbYesNo, "Mensagem 10101:  CONTINUAR CÁLCULO?")
                Else
                    Resposta = vbYes
                End If
                ' In a real run the memory is switched on here, so the outcome of this check is
                ' logged.
                If Simulacao = 0 Then Memo = 1
                If Memo > 0 Then
                    If Resposta = vbYes Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) + "ATENÇÃO: Rescisão será calculada com as folhas acima não Fechadas.  Elas não serão consideradas para as Médias."
                    End If
                    ' Yes clears ERRO, so the unclosed sheets are merely left out of the averages.
                    ' Any other answer keeps ERRO set and ends the routine below. ELselREG = 1
                    ' chooses the single-cancellation wording over the all-cancellations wording.
                    If Resposta = vbYes Then
                        ERRO = ""
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) + "Cálculo foi CONFIRMADO pelo Usuário."
                    Else
                        If ELselREG = 1 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) + "ATENÇÃO: CÁLCULO CANCELADO PELO USUÁRIO PORQUE FOI INFORMADO FOLHAS ANTERIORES NÃO FECHADAS."
                        Else
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) + "ATENÇÃO: TODOS OS CÁLCULOS CANCELADOS PELO USUÁRIO PORQUE FOI LOCALIZADO FOLHAS ANTERIORES NÃO FECHADAS."
                        End If
                    End If
                End If
            End If
            ' Any answer other than Yes, including the forced No, leaves the routine with the
            ' trace stack popped.
            If Resposta <> vbYes Then
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then ELLocal = 0
                Exit Sub

            End If
        Else
            If Memo = 1 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "OK = Todas as Folhas onde haverá cálculo de médias estão Fechadas."
            End If

        End If
        If Memo = 1 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If


        ' Keeps a simulation run free of memory lines during the date checks.
        If Simulacao = 1 Then Memo = 0
        '************************************************************************************************
        '******Processo que verifica se o Funcionário está de Férias, Afastado ou Suspenso no MES DA*****
        '******RESCISÃO ou na DATA do AVISO PREVIO
        '************************************************************************************************
        For w = 1 To 2
            ' Pass 1 tests the termination date and pass 2 the notice date, which falls back to
            ' RescData when blank. wPerAqu carries the wording for each pass.
            If Simulacao = 0 Then
                If w = 1 Then
                    wData_In = xRow_CAD!datademissao : wPerAqu = " da Rescisão"
                End If
                If w = 2 Then
                    wData_In = xRow_CAD!dataavisoprevio : wPerAqu = " do Aviso Previo"
                    If RTrim(wData_In) = "" Then wData_In = RescData
                End If
            Else
                'DIARIO:  Simulacao de Calculos
                'DIARIO:  Data da Rescisao
                Texto_NumeroTotal(Frm400x.lbl405b.Text)
                ' In a simulation both passes test the date typed on the simulation form,
                ' reordered from ddmmyyyy to yyyymmdd: "15072023" becomes "20230715".
                CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                wData_In = CampoNumero
            End If

            If Memo > 0 Then
                MemoID = 31040
                ZeroAntes(MemoID, 6)
                If w = 2 Then Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                If w = 1 Then Nova_Linha() : mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = VERIFICANDO SE TEM FÉRIAS OU AFASTAMENTO NA DATA DA RESCISÃO"
                If w = 2 Then Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos : mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = VERIFICANDO SE TEM FÉRIAS OU AFASTAMENTO NA DATA DO AVISO PREVIO"
                Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            End If

            ' ERRO is reset on each pass. The lasting result of every check is the mOK flag that
            ' check sets.
            ERRO = ""
            '
            'Verifica se funcionario possui férias na data de rescisao
            '
            If Simulacao = 0 Then


                ' The vacation and leave checks run only outside simulation. The admission
                ' comparison further down runs in both modes.
                If Memo > 0 Then

                    MemoID = 31042
                    ZeroAntes(MemoID, 6)
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verificando se está de férias na Data" & wPerAqu & "."

                End If

                ' Passing the same date as start and end asks whether any vacation covers that
                ' single day; QtdDiasFerias > 0 means one does.
                Verifica_FERIAS(wData_In, wData_In, "II")
                If QtdDiasFerias > 0 Then
                    ERRO = "E"
                    If w = 1 Then mOK(2) = "ERRO"
                    If w = 2 Then mOK(3) = "ERRO"

                    If Memo = 0 Then
                        ' The answer to this box is not read. Testing goes on, and flag 2 or 3
                        ' carries the error into the summary.
                        MsgBox("Funcionário está de FERIAS no dia" & wPerAqu, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Mensagem 10094 - ERRO no Registro da Rescisão. Verifique as Férias -" & vbTab & vbTab & "CONTINUAR TESTANDO?")
                    Else
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: **** ERRO ****  Funcionário está de FERIAS no dia" & wPerAqu & " - RESCISÕES NAO SERÃO PROCESSADAS."
                    End If
                Else
                    If Memo > 0 Then
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) + "OK = NÃO está de férias no dia" & wPerAqu
                    End If
                End If
                If Memo > 0 Then
                    Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                End If

                '
                'Verifica se ha ferias apos data da emissao
                '
                If Memo > 0 Then
                    MemoID = 31044
                    ZeroAntes(MemoID, 6)
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verificando se Funcionário tem FÉRIAS registradas após a Data" & wPerAqu & "."

                End If
                ' Builds the day after the tested date from its day number in ww1(0). The inverse
                ' conversion leaves ddmmyyyy in wd, and the next line reorders it. For example,
                ' "20231231" gives "01012024", which becomes "20240101".
                Data_Juliana(wData_In, "I")
                ww1(0) = ww1(0) + 1
                Data_Juliana_Inversa((ww1(0)))
                wData_Apos = Mid(wd, 5, 4) + Mid(wd, 3, 2) + Mid(wd, 1, 2)
                ' Any vacation from that next day up to the fixed end date counts as vacation
                ' registered after the tested date.
                Verifica_FERIAS(wData_Apos, "20540402", "II")
                If QtdDiasFerias > 0 Then
                    ERRO = "E"
                    If w = 1 Then mOK(4) = "ERRO"
                    If w = 2 Then mOK(5) = "ERRO"
                    If Memo = 0 Then
                        MsgBox("Funcionário está com FERIAS Registradas Após a data" & wPerAqu, MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Mensagem 10095 - ERRO no Data" & wPerAqu & ". Verifique as Férias - CONTINUAR TESTANDO?")
                    Else
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) + "*** ERRO ***  Funcionário está com FERIAS Registradas Após a data" & wPerAqu & " - RESCISÕES NAO SERÃO PROCESSADAS."
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) + "*** ERRO ***  RESCISÃO NAO SERÁ PROCESSADA."
                    End If
                Else
                    If Memo > 0 Then
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) + "OK = NÃO encontrei férias após a Data" & wPerAqu
                    End If
                End If
                If Memo > 0 Then
                    Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                End If

                '  '
                '  'Verifica se funcionario possui afastamentos na data de rescisao
                '  '
                If Memo > 0 Then
                    MemoID = 31070
                    ZeroAntes(MemoID, 6)
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verificando se Funcionário está AFASTADO na Data" & wPerAqu & "."
                End If
                ' Single-day leave test, following the same pattern as the vacation check.
                Verifica_AFASTAMENTO(wData_In, wData_In, "II")
                If QtdDiasAfastaTotal > 0 Then
                    ERRO = "E"
                    If w = 1 Then mOK(6) = "ERRO"
                    If w = 2 Then mOK(7) = "ERRO"
                    If Memo = 0 Then
                        MsgBox("Funcionário está AFASTADO no dia" & wPerAqu, MsgBoxStyle.Critical, "Mensagem 10096 - ERRO no Registro" & wPerAqu & ". Verifique AFASTAMENTO - CONTINUAR TESTANDO?")
                    Else
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = **** ERRO ****  Funcionário está AFASTADO no dia" & wPerAqu & " - RESCISÕES NAO SERÃO PROCESSADAS."
                    End If
                Else
                    If Memo > 0 Then
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) + "OK = NÃO está afastado no Dia" & wPerAqu
                    End If
                End If
                If Memo > 0 Then
                    Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                End If

                '
                'Verifica se funcionario possui Afastamento apos a rescisao
                '
                If Memo > 0 Then
                    MemoID = 31080
                    ZeroAntes(MemoID, 6)
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verificando se Funcionários tem registro de AFASTAMENTO após a Data" & wPerAqu & "."

                End If
                ' Reuses wData_Apos from the vacation step, with its own fixed end date.
                Verifica_AFASTAMENTO(wData_Apos, "20991231", "II")
                ' Flags 8 and 9 get AVISO rather than ERRO, and ERRO is left untouched, so a later
                ' leave only informs. The summary treats only ERRO entries as failures.
                If QtdDiasAfastaTotal > 0 Then
                    If w = 1 Then mOK(8) = "AVISO"
                    If w = 2 Then mOK(9) = "AVISO"
                    If Memo = 0 Then
                        MsgBox("Funcionário está com AFASTAMENTO Registrado Após a Data " & wPerAqu, MsgBoxStyle.Information, "AVISO 10097 - Registro da Rescisão. Verifique AFASTAMENTO")
                    Else
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = **** AVIS0 ****  Funcionário está com AFASTAMENTO Registrado Após a Data " & wPerAqu & " - RESCISÕES NAO SERÃO PROCESSADAS."
                    End If
                Else
                    If Memo > 0 Then
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) + "OK = NÃO tem afastamento registrado após a Data" & wPerAqu
                    End If
                End If
                If Memo > 0 Then
                    Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                End If

            End If

            'Comparar a DATA DA ADMISSAO COM A DATA DA RESCIAO E AVISO PREVIO
            If Memo > 0 Then
                MemoID = 31110
                ZeroAntes(MemoID, 6)
                BarraData(xRow_CAD!dataadmissao, "I") : wwsNew(21) = wd
                BarraData(wData_In, "I") : wwsNew(22) = wd
                Nova_Linha() : mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Comparando a data " + wwsNew(22) + " com a da Data da Admissão " + wwsNew(21)
            End If
            ' Both sides are yyyymmdd strings of equal length, so string order matches date order:
            ' "20230101" > "20221231".
            If xRow_CAD!dataadmissao > wData_In Then
                ERRO = "E"
                If w = 1 Then mOK(14) = "ERRO"
                If w = 2 Then mOK(15) = "ERRO"
                BarraData(xRow_CAD!dataadmissao, "I") : wwsNew(21) = wd
                BarraData(wData_In, "I") : wwsNew(22) = wd
                If Memo = 0 Then
                    MsgBox("Data " + wwsNew(22) + " ANTERIOR a Data da Admissão: " + wwsNew(21), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem 10098 - ERRO no Registro da Rescisão. Verifique Data" & wPerAqu & " CONTINUAR TESTANDO?")
                Else
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + "**** ERRO ****  Data" + wwsNew(22) + " ANTERIOR a Data da Admissão: " + wwsNew(21)
                End If
            Else
                If Memo > 0 Then
                    ' Appends to the comparison line written just above instead of starting a new
                    ' line.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "  OK, NÃO é anterior."
                End If
            End If
            If w = 2 And Memo > 0 Then
                Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            End If
        Next w

        '***********************************************************************************
        '*******Processo que Verifica se já existe Folha de 13o Salario CADASTRADA este ano
        '***********************************************************************************

        If Memo > 0 Then
            MemoID = 31120
            ZeroAntes(MemoID, 6) : Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Verificando se já existe Folha de 13 Salario e se ela está Fechada."
        End If
        Acesso_TabFolha = 0
        ' Reads closed (L) sheets of type 1 whose number is the termination year followed by 13.
        ' For example, RescData "20230715" gives 202313.
        Leitura_TabFolhas(Val(Mid(RescData, 1, 4) + "13"), "1", 0, "", "L")
        Resc13Calc = 0
        If xTabFolhas.Rows.Count > 0 Then
            ' Any such sheet means the 13th salary is left out of this termination, as the
            ' messages state. Resc13Calc keeps the count for the calculation that follows.
            Resc13Calc = xTabFolhas.Rows.Count
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "Localizei Folha de 13o.Salário Fechada este ano.  Por este motivo NÃO calcularei o 13o. na Rescisão"
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            Else
                MsgBox("Localizei Folha de 13o.Salário já Fechada este ano", vbInformation, "Mensagem 10102 - NÃO será lançado valores de 13o.Salário nesta Rescisão.")
            End If
        Else
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "NÃO Localizei Folha de 13o.Salário Fechada, portanto o 13o.Salário da Rescisão será calculado normalmente."
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            End If
        End If

        '***************************MOVIMENTOS DO MES
        If Simulacao = 0 Then
            If Memo > 0 Then MemoID = 31130 : ZeroAntes(MemoID, 6) : Nova_Linha() : mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = Verificando Movimento(s) digitado(s) no Mês da Rescisão e nos seguintes."
            '
            'Confere se existe movimentos digitados no mes da rescisao e cancela se existirem
            '
            Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, 209912, 0, "", 0, "", -1, "")

            ww1(91) = 0
            ww1(92) = 0
            If xTabMOV.Rows.Count > 0 Then

                For tt = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(tt)
                    ' Cleared for every row, so the base salary below is recomputed for each
                    ' hour-based entry.
                    p1 = 0
                    ' Only manually typed entries (origem M) outside type R sheets are examined.
                    If xRow_MOV!origem = "M" And xRow_MOV!folhatipo <> "R" Then
                        If xRow_MOV!folha = FolhaUSU Then
                            ww1(91) = ww1(91) + 1
                            If Memo > 0 Then
                                ZeroAntes(xRow_MOV!verba, 4)
                                Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "Movimento Lançados no Mes.  Verba: " + CampoZero
                                Leitura_TABVERBA_1VERBA(xRow_MOV!verba)
                                ' The first row of xTabVerba is taken as the verba's definition.
                                xRow_Verba = xTabVerba.Rows(0)
                                If xRow_Verba!unidade = "V" Then
                                    PONTUA(xRow_MOV!valor, 2)
                                    ' PONTUA leaves the formatted amount in wwsNew(1), which is
                                    ' right-aligned here to 11 characters.
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " Valor: " + Space(11 - Len(wwsNew(1))) + wwsNew(1)
                                    ' Records the entry in the movement arrays, indexed by verba
                                    ' in column 0 and marked M.
                                    MMOVV(xRow_MOV!verba, 0) = xRow_MOV!valor : MMOVo(xRow_MOV!verba, 0) = "M"
                                ElseIf xRow_Verba!unidade = "H" Then
                                    If p1 = 0 Then
                                        ' Memo is switched off while the base salary is computed,
                                        ' so that step adds no memory lines, and then switched
                                        ' back on. An ERRO from it ends the routine.
                                        Memo = 0
                                        w1 = xRow_CAD!salariow
                                        Calculo_SalarioBase(w1)
                                        If ERRO = "E" Then
                                            ELLocal = ELLocal - 1
                                            If ELLocal < 0 Then ELLocal = 0
                                            Exit Sub
                                        End If
                                        Memo = 1
                                    End If
                                    ' The formatted quantity is saved in wwsNew(11) before the
                                    ' hour calculation reuses wwsNew(1) for the amount, which is
                                    ' then kept in wwsNew(12).
                                    Pontua_Hora(xRow_MOV!qtd)
                                    MMOVo(xRow_MOV!verba, 0) = "M"
                                    MMOVq(xRow_MOV!verba, 0) = xRow_MOV!qtd
                                    wwsNew(11) = wwsNew(1)
                                    Acesso_TabVerba = xRow_Verba!codigo
                                    ww1(99) = 0
                                    Calculo_Verba_em_Horas("60")
                                    wwsNew(12) = wwsNew(1)
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " Hora:  " + Space(11 - Len(wwsNew(11))) + wwsNew(11) + "   R$ " + wwsNew(12)
                                End If
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " NÃO será transferido para Rescisão. "
                            End If
                        ElseIf xRow_MOV!folha > FolhaUSU And Not (xRow_MOV!verba = 42 And xRow_MOV!folha = 202012) Then
                            mOK(16) = "ERRO"
                            ZeroAntes(xRow_CAD!registro, 6)
                            If xRow_MOV!verba = 42 And xRow_MOV!folha = 202012 Then
                            Else
                                MsgBox("Encontrei Movimento deste Funcionário lançado em Folha Seguinte" & vbLf & vbLf & "Verba: " + Mid(mVerbas(xRow_MOV!verba), 1, 4) + "-" + Mid(mVerbas(xRow_MOV!verba), 45, 20), MsgBoxStyle.Information, "Mensagem 10427: RESCISÃO NÃO PODE SER CALCULADA")
                                ' These entries are added to ww1(92), so they raise the
                                ' later-payroll error below.
                                ww1(92) = ww1(92) + 1
                            End If
                        End If
                    End If
                Next tt
                OK = 1

            End If

            If ww1(91) > 0 Then
                If Memo = 0 Then
                    ' The default button is No. Declining sets ERRO and flag 17, while Yes lets
                    ' the run continue with these entries left in the monthly sheet.
                    Resposta = MsgBox("Localizamos " + Str(ww1(91)) + " Movimento(s) na Folha deste Mes." & vbLf & "Eles NÃO serão incorporados a Rescisão exceto o Adiant. Quinzenal" & vbLf & "Se a Rescisão for Cancelada este(s) Movimento(s) volta(m) para a Folha" & vbLf & vbLf & "Continua ou Prefere Analisar este Movimento? (Menu: 5-3)", vbQuestion + vbYesNo + vbDefaultButton2, "AVISO 10099: Encontramos Movimento(s) Lançado(s) na Folha deste mes.")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        mOK(17) = "ERRO"
                    End If
                Else
                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = **** AVISO ****  Localizei Movimentos Lançados na Folha da Rescisão.  NÃO serão convertidos para a Rescisão."
                End If
            Else
                If Memo > 0 Then
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "OK - NÃO encontrei Movimentos Lançados na Folha da Rescisão"
                End If
            End If
            If ww1(92) > 0 Then
                If Memo = 0 Then
                    ' Flag 16 was already set inside the loop; this step only reports the count.
                    MsgBox("Localizamos " + Str(ww1(92)) + " Movimento(s) em Folhas posteriores ao Mes da Rescisão.  Eles precisam ser apagados", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Mensagem 10100 - ERRO - Movimento(s) Lançado(s) após o mes da Rescisão.")
                Else
                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Memória: " + CampoZero + " = **** AVISO ****  Movimentos Lançados na Folha da Rescisão.  Serão convertidos para a Rescisão. CONTINUAR TESTANDO?"
                End If
            Else
                If Memo > 0 Then
                    Nova_Linha() : mLinhas(ELmLinhas) = Space(18) + "OK - NÃO encontrei Movimentos Lançados em Folhas Posteriores à Rescisão"
                End If
            End If
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            End If
        End If

        ' A real run writes the summary whatever Memo was before.
        If Simulacao = 0 Then Memo = 1

        If Memo > 0 Then
            OK = 1
            ' OK ends as 0 if any flag from 1 to 17 is ERRO; AVISO entries do not count.
            For s = 1 To 17
                If mOK(s) = "ERRO" Then OK = 0
            Next s
            ' Rewinds to the position saved after the header, so the summary is written from there
            ' onward.
            ELmLinhas = ww1(171)
            Linha_Atual_Pagina = ww1(171)

            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos
            Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " + "-----RESUMO DA VERIFICAÇÃO INICIAIS ANTES DO CALCULO DAS RESCISÕES-----"
            Nova_Linha()
            mLinhas(ELmLinhas) = ""
            For s = 1 To 17
                Nova_Linha()
                If mOK(s) = "ERRO" Then
                    If s = 1 Then mLinhas(ELmLinhas) = "Memória: " + "01 - AVISO - Encontrei Folhas Anteriores NÃO Fechadas.  Os valores destas Folhas NÃO serão considerados.  Operador Autorizou."
                    If s = 2 Then mLinhas(ELmLinhas) = "Memória: " + "02 - ERRO  - Funcionário está de Férias na Data da Rescisao"
                    If s = 3 Then mLinhas(ELmLinhas) = "Memória: " + "03 - ERRO  - Funcionário está de Férias na Data da Data do Aviso Previo"
                    If s = 4 Then mLinhas(ELmLinhas) = "Memória: " + "04 - ERRO  - Funcionário tem Férias registradas Após a Data da Rescisão"
                    If s = 5 Then mLinhas(ELmLinhas) = "Memória: " + "05 - ERRO  - Funcionário tem Férias registradas Após a Data do Aviso Prévio"
                    If s = 6 Then mLinhas(ELmLinhas) = "Memória: " + "06 - ERRO  - Funcionário está Afastado no Dia da Rescisão"
                    If s = 7 Then mLinhas(ELmLinhas) = "Memória: " + "07 - ERRO  - Funcionário está Afastado no Dia do Aviso Prévio"
                    If s = 8 Then mLinhas(ELmLinhas) = "Memória: " + "08 - ERRO  - Funcionário tem Afastamento Após Dia da Rescisão"
                    If s = 9 Then mLinhas(ELmLinhas) = "Memória: " + "09 - ERRO  - Funcionário tem Afastamento Após Dia do Aviso Prévio"
                    If s = 10 Then mLinhas(ELmLinhas) = "Memória: " + "10 - ERRO  - Funcionário está Suspenso no Dia da Rescisão"
                    If s = 11 Then mLinhas(ELmLinhas) = "Memória: " + "11 - ERRO  - Funcionário está Suspenso no Dia do Aviso Prévio"
                    If s = 12 Then mLinhas(ELmLinhas) = "Memória: " + "12 - ERRO  - Funcionário tem Suspensão registrada após o Dia da Rescisão"
                    If s = 13 Then mLinhas(ELmLinhas) = "Memória: " + "13 - ERRO  - Funcionário tem Suspensão registrada após o Dia do Aviso Prévio"
                    If s = 14 Then mLinhas(ELmLinhas) = "Memória: " + "14 - ERRO  - Data da Rescisão é anterior a Data da Admissão"
                    If s = 15 Then mLinhas(ELmLinhas) = "Memória: " + "15 - ERRO  - Data do Aviso Previo é anterior a Data da Admissão"
                    If s = 16 Then mLinhas(ELmLinhas) = "Memória: " + "16 - ERRO  - Encontrei Movimento Digitado após a Data da Rescisão"
                    If s = 17 Then mLinhas(ELmLinhas) = "Memória: " + "17 - AVISO - Encontrei Movimento Digitado NESTA Folha mas a opção foi de verificar antes, então o Cálculo foi Cancelado"
                    ' Flag 1 is the operator-approved unclosed-sheet case, so it alone does not
                    ' set ERRO. Every other ERRO flag leaves ERRO = "E" for the caller.
                    If s <> 1 Then ERRO = "E"
                Else
                    If s = 1 Then mLinhas(ELmLinhas) = "Memória: " + "01 - OK = Todas as Folhas Anteriores estão Fechadas"
                    If s = 2 Then mLinhas(ELmLinhas) = "Memória: " + "02 - OK = Funcionário NÃO está de Férias na Data da Data da Rescisão"
                    If s = 3 Then mLinhas(ELmLinhas) = "Memória: " + "03 - OK = Funcionário NÃO está de Férias na Data da Data do Aviso Previo"
                    If s = 4 Then mLinhas(ELmLinhas) = "Memória: " + "04 - OK = Funcionário NÃO tem Férias registradas Após a Data da Rescisão"
                    If s = 5 Then mLinhas(ELmLinhas) = "Memória: " + "05 - OK = Funcionário NÃO tem Férias registradas Após a Data do Aviso Prévio"
                    If s = 6 Then mLinhas(ELmLinhas) = "Memória: " + "06 - OK = Funcionário NÃO está Afastado no Dia da Rescisão"
                    If s = 7 Then mLinhas(ELmLinhas) = "Memória: " + "07 - OK = Funcionário NÃO está Afastado no Dia do Aviso Prévio"
                    If s = 8 Then mLinhas(ELmLinhas) = "Memória: " + "08 - OK = Funcionário NÃO tem Afastamento Após dia da Rescisão"
                    If s = 9 Then mLinhas(ELmLinhas) = "Memória: " + "09 - OK = Funcionário NÃO tem Afastamento Após Dia do Aviso Prévio"
                    If s = 10 Then mLinhas(ELmLinhas) = "Memória: " + "10 - OK = Funcionário NÃO está Suspenso no Dia da Rescisão"
                    If s = 11 Then mLinhas(ELmLinhas) = "Memória: " + "11 - OK = Funcionário NÃO está Suspenso no Dia do Aviso Prévio"
                    If s = 12 Then mLinhas(ELmLinhas) = "Memória: " + "12 - OK = Funcionário NÃO tem Suspensão registrada após o Dia da Rescisão"
                    If s = 13 Then mLinhas(ELmLinhas) = "Memória: " + "13 - OK = Funcionário NÃO tem Suspensão registrada após o Dia do Aviso Prévio"
                    If s = 14 Then mLinhas(ELmLinhas) = "Memória: " + "14 - OK = Data da Rescisão é posterior à Data da Admissão"
                    If s = 15 Then mLinhas(ELmLinhas) = "Memória: " + "15 - OK = Data do Aviso Previo é após a Data da Admissão"
                    If s = 16 Then mLinhas(ELmLinhas) = "Memória: " + "16 - OK = Movimento Digitado após a Data da Rescisão NÃO foram encontrados."
                    If s = 17 Then mLinhas(ELmLinhas) = "Memória: " + "17 - OK = Movimento Digitado nesta Folha NÃO foram encontrados."
                End If
            Next s
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos
        End If

        ' Pops the trace stack on the normal exit path.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


End Module
