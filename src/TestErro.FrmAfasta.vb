' Validates the absence form FrmAfastax before it is saved by running numbered checks 1 to 16 in
' order, or one check when its number is passed instead of 999. Dates are typed as DDMMAAAA:
' Texto_Numero or Texto_NumeroTotal is called and the digits are read back from the shared
' CampoNumero, then reordered to AAAAMMDD so plain string comparison follows date order. A failing
' check sets the shared ERRO flag to "E"; some also leave the loop at once, while others let later
' checks run. The check that stopped the loop, and the shared wwsNew(74) flag set by the accident
' and illness checks, decide which control gets focus afterwards. Other checks call SR_Verifica,
' SR_EvitaDUP and the accident and illness validators of this module.
Partial Module TestErro

    ''' <summary>
    ''' TesteNumero selects one check from 1 to 16, or 999 for all of them; the outcome is left only
    ''' in the shared ERRO, the message boxes shown and the focus moved at the end.
    ''' </summary>
    Public Sub Teste_Erro_FrmAFASTA(ByVal TesteNumero As Short)
        Dim Campo As String = ""
        Dim wCampo As String = ""
        Dim I As Integer
        Dim Indice As String = ""
        Dim wDataRetornoNumero As String = "" ' 05/05/2020 - numerico padrao 00/00/0000 para esoical nastabelas criar indice
        Dim wDataAfastaNumero As String = ""
        ' Pushes this routine's name on the LocalPro trace stack; the matching pop at the end
        ' keeps ELLocal balanced, so any new early Return must also decrement it.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmAFASTA"

        Dim iInicio As Integer
        Dim iFinal As Integer

        ' 999 runs every check from 1 to 16; any other number runs only that check, so a number
        ' outside 1 to 16 other than 999 makes one pass that matches no check.
        If TesteNumero = 999 Then ' Todos
            iInicio = 1
            iFinal = 16
        Else
            iInicio = TesteNumero
            iFinal = TesteNumero
        End If
        '
        Texto_Numero(FrmAfastax.txtDataAfasta.Text)
        ' Digit-only forms of both dates are taken once, before the loop, for checks 9, 10 and 13;
        ' check 9 or 10 may replace a blank return date with the absence date, and that
        ' replacement carries over to the later checks.
        wDataAfastaNumero = CampoNumero
        Texto_Numero(FrmAfastax.txtDataRetorno.Text)
        wDataRetornoNumero = CampoNumero
        '
        ERRO = ""
        For I = iInicio To iFinal
            If I = 1 Then
                ' Check 1: the absence date must pass Data_Teste in DDMMAAAA form, and the result
                ' is read from ERRO.
                Campo = FrmAfastax.txtDataAfasta.Text : Texto_Numero(Campo) : Data_Teste(CampoNumero, "DDMMAAAA")
                If ERRO = "E" Then Exit For
            End If
            If I = 2 Then
                Campo = FrmAfastax.txtDataRetorno.Text
                ' A blank return date is allowed, so only a filled one is validated.
                If RTrim(Campo) <> "" Then
                    Texto_Numero(Campo) : Data_Teste(CampoNumero, "DDMMAAAA")
                    If ERRO = "E" Then Exit For
                End If
            End If
            If I = 3 Then
                Campo = FrmAfastax.txtDataAfasta.Text : Texto_Numero(Campo)
                ' Reorders DDMMAAAA to AAAAMMDD so string comparison with HojeInvertido follows
                ' date order; for example 05032021 becomes 20210305.
                Campo = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                If Campo > HojeInvertido Then
                    BarraData(HojeInvertido, "I")
                    ' A future absence date is not rejected outright: only an answer other than
                    ' Yes (Resposta 6) cancels, and wd holds today as formatted by BarraData.
                    Resposta = MsgBox("Data Afastamento POSTERIOR a HOJE " & wd & vbLf & vbLf & "Confirme com CUIDADO", vbYesNo + vbDefaultButton2 + vbCritical, "Mensagem 10025:  Atenção com a Data Afastamento")
                    If Resposta <> 6 Then
                        ERRO = "E" : Exit For
                    End If
                End If
            End If
            '
            '   Data do RETORNO menor do que a Data do Afastamento
            '
            If I = 4 Then
                Campo = FrmAfastax.txtDataAfasta.Text : Texto_Numero(Campo)
                Campo = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                ' Indice holds the return date digits; when they are blank the order check is
                ' skipped.
                Indice = FrmAfastax.txtDataRetorno.Text : Texto_Numero(Indice) : Indice = CampoNumero
                If RTrim(Indice) <> "" Then
                    Indice = Mid(Indice, 5, 4) & Mid(Indice, 3, 2) & Mid(Indice, 1, 2)
                    ' Both sides are AAAAMMDD, so a return on the same day as the absence passes
                    ' and only an earlier return fails.
                    If Campo > Indice Then
                        MsgBox("Data do" & " RETORNO " & "ANTERIOR a Data AFASTAMENTO" + Space(20), vbInformation, "Mensagem 10026:  ERRO na DATA AFASTAMENTO ou na DATA DO RETORNO")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If
            '
            'Consistência das datas do Afastamento do Funcionário
            '
            If I = 5 Then
                Campo = FrmAfastax.txtDataAfasta.Text : Texto_Numero(Campo)
                ' wwsNew(1) and wwsNew(2) carry the absence and return dates in AAAAMMDD to
                ' Verifica_AFASTAMENTO, and a blank return date is passed as an empty string.
                wwsNew(1) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                Indice = FrmAfastax.txtDataRetorno.Text
                Texto_Numero(Indice)
                ' The blank test is made on the raw text in Indice, while the value stored comes
                ' from the CampoNumero just produced from it.
                If RTrim(Indice) <> "" Then
                    wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                Else
                    wwsNew(2) = ""
                End If
                Verifica_AFASTAMENTO(wwsNew(1), wwsNew(2), "II")
                ' The meaning of ELselREG_AFASTA depends on Opcao: for a new absence any count
                ' above zero is a conflicting absence and cancels the save; for a return
                ' (EVENTOS_AFASTA_RET) a zero count means there is no absence to end.
                If Opcao <> "EVENTOS_AFASTA_RET" Then
                    If ELselREG_AFASTA > 0 Then
                        Indice = FrmAfastax.txtDataRetorno.Text
                        Texto_Numero(Indice) : Indice = CampoNumero
                        ERRO = "E"
                        MSGBOX_ROTINA("2009", wwsNew(1) & " - GRAVAÇÃO CANCELADA")
                        Exit For
                    End If
                Else
                    If ELselREG_AFASTA = 0 Then
                        ERRO = "E"
                        ' This branch sets ERRO but does not leave the loop, so later checks still
                        ' run.
                        MsgBox("FUNCIONÁRIO NÃO ESTÁ AFASTADO", vbCritical, "Mensagem 10027 - RETORNO CAMCELADO")
                    End If
                End If
            End If
            '
            '   Data de RETORNO vazia - data de afastamento
            '
            If I = 6 Then
                Campo = Mid(FrmAfastax.lblMotivo2.Text, 1, 2)
                Indice = FrmAfastax.txtDataRetorno.Text

                If (Campo = "O3" Or Campo = "P3") And (RTrim(Indice) = "" Or RTrim(Indice) = "0") Then ' 2396 - sempre vazio
                End If

            End If
            '
            'Se ZERO está bem.  Se for maior do que 0 tem que ficar MENOR do que 15 dias
            '
            If I = 7 Then
                ' Check 7 applies only to motive codes whose first two characters in lblMotivo2
                ' are O3 or P3.
                Campo = Mid(FrmAfastax.lblMotivo2.Text, 1, 2)
                If Campo = "O3" Or Campo = "P3" Then
                    Texto_Numero(FrmAfastax.txtDataAfasta.Text) : Indice = CampoNumero
                    Texto_Numero(FrmAfastax.txtDataRetorno.Text) : wCampo = CampoNumero
                    ' Data_Juliana leaves its day number in ww1(0), so each result is copied to
                    ' ww1(11) or ww1(12) before the next call overwrites it.
                    Data_Juliana(Indice, "N") : ww1(11) = ww1(0)
                    Data_Juliana(wCampo, "N") : ww1(12) = ww1(0)
                    ' Up to 15 days between the dates pass: absence day 100 with return day 115
                    ' passes, but return day 116 fails.
                    If ww1(12) > ww1(11) + 15 Then
                        MsgBox(
                            "Afastamento maior do que 15 dias." & "  Verifique Data Inicial e Retorno",
                            vbInformation,
                            "Mensagem 10127: Código do Afastamento indica em Menos de 15 dias"
                        )
                        ERRO = "E"
                    End If
                End If
            End If
            '
            'Valida a data do AFASTAMENTO para evitar duplicidade e inconsistência
            '
            If I = 8 Then
                If Opcao <> "EVENTOS_AFASTA_RET" Then
                    Texto_Numero(FrmAfastax.txtDataAfasta.Text)
                    wCampo = CampoNumero
                    ' Resultado is preset to a value other than DENTRO, so a result left over from
                    ' an earlier call cannot make the date look inside the payroll period
                    ' FolhaUSU_DataI to FolhaUSU_DataF.
                    Resultado = "NII"
                    EntreDatas(wCampo, FolhaUSU_DataI, FolhaUSU_DataF)
                    If Resultado <> "DENTRO" Then
                        wwsNew(11) = "Data Inicial do Afastamento FORA desta Folha" & vbLf & vbLf
                        wwsNew(12) = "Se confirmado esta informação serve apenas para a Ficha de Registro" + Space(10)
                        Resposta = MsgBox(
                            wwsNew(11) & wwsNew(12),
                            vbYesNo + vbInformation + vbDefaultButton2,
                            "Mensagem 10221:  Atenção com a Data Afastamento.  Confirme com CUIDADO"
                        )
                        If Resposta <> 6 Then
                            ERRO = "E" : Exit For
                        End If
                    End If
                End If
            End If
            '
            'PROGRAMA PARA VERIFICAR O FERIAS
            '
            'Valida a data do AFASTAMENTO para evitar duplicidade e inconsistência
            '
            If I = 9 Then
                If RTrim(wDataRetornoNumero) = "" Then ' 2396 - aqui estava campo
                    ' With no return date, the absence is checked as a single day running from the
                    ' absence date to itself.
                    wDataRetornoNumero = wDataAfastaNumero
                End If
                Call SR_Verifica.Verifica_FERIAS(wDataAfastaNumero, wDataRetornoNumero, "NN")
                If QtdDiasFerias > 0 Then
                    ERRO = "E"
                    ' mFeriasDatas(ELFerias) holds the clashing holiday period as two 8-character
                    ' dates, the start at position 1 and the end at 9; BarraData formats each one
                    ' into wd for the message.
                    BarraData(Mid(mFeriasDatas(ELFerias), 1, 8), "I") : wwsNew(21) = wd
                    BarraData(Mid(mFeriasDatas(ELFerias), 9, 8), "I") : wwsNew(22) = wd
                    MSGBOX_ROTINA("2257", wwsNew(21) & " a " & wwsNew(22))
                End If
            End If
            '
            'PROGRAMA PARA VERIFICAR SUSPENSÃO
            '
            'Valida a data do AFASTAMENTO para evitar duplicidade e inconsistência
            '
            If I = 10 Then
                If RTrim(wDataRetornoNumero) = "" Then ' 2396 - aqui estava campo
                    wDataRetornoNumero = wDataAfastaNumero
                End If
                Call SR_Verifica.Verifica_SUSPENSOES(wDataAfastaNumero, wDataRetornoNumero, "NN")
                If QtdDiasSuspensao > 0 Then
                    ERRO = "E"
                    ' For suspensions, the period is read from the first entry, with the start at
                    ' position 9 and the end at 17.
                    BarraData(Mid(mSuspensaoDatas(1), 9, 8), "I") : wwsNew(11) = wd
                    BarraData(Mid(mSuspensaoDatas(1), 17, 8), "I") : wwsNew(12) = wd
                    MSGBOX_ROTINA("2258", wwsNew(11) & " a " & wwsNew(12))
                End If
            End If

            '
            '   Cuidado data NÃO pode ser MAIOR do que HOJE
            '
            ' Aqui está mudando de data
            If I = 11 Then  'Motivo = O3 não precisa REFRESH
                ' wwsNew(74) marks that the eSocial accident or illness details are what failed,
                ' which steers the focus handling after the loop.
                wwsNew(74) = ""
                w1s = FrmAfastax.txtDataAfasta.Text : Texto_NumeroTotal(w1s) : w1s = CampoNumero
                wd = Mid(w1s, 5, 4) & Mid(w1s, 3, 2) & Mid(w1s, 1, 2)
                ' Accident details are required only for absences after a fixed cutoff date, and
                ' only when wwTimer3x is not "2-2-3"; motive codes starting with O take this path.
                If wd > "20220109" And wwTimer3x <> "2-2-3" Then
                    If Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "O" Then
                        '
                        ' No momento de gera tem que gerar para o e-social primeiro evento CAT e depois o evento 2230_AFASTAMENTO
                        '
                        '    Erro previsto
                        '    DPELA14_IDE_EFR=0001-01__DPELA14_RESULTADO=Erro no conteúdo informado para o campo
                        '    Para corrigir o erro, o e-Social disponibilizou as seguintes informações:
                        '        Unknown : 1: DtAcid no Afastamento 2230, não pode ser informada, pois a data apenas para os Afastamentos de Férias.
                        '                  2: Data Inicial do Evento de Acidentes/Doenças na tag DtAcid não pode ser menor do que a data inicial do evento de Afastamento.
                        w1s = FrmAfastax.txtDataAfasta.Text : Texto_NumeroTotal(w1s) : w1s = CampoNumero
                        wd = Mid(w1s, 5, 4) & Mid(w1s, 3, 2) & Mid(w1s, 1, 2)
                        If wd > "20220109" Then
                            '
                            'Informações COMPLEMENTARES sobre o Acidente de Trabalho                --Ocorrencia|Outros
                            '
                            If RTrim(FrmAfastaAcidentex.txtHoraAcidente.Text) = "" Or RTrim(FrmAfastaAcidentex.txtHorasTrabAntes.Text) = "" Then
                                MsgBox("Informações do Acidente para o e-social NÃO Totalmente prenchidas" & vbCrLf &
                                    "Observe a Hora do Acidente e Horas Trabalhadas Antes",
                                    vbInformation,
                                    "Mensagem 10296: AFASTAMENTO POR ACIDENTE")
                                ' Erro and ERRO are the same variable, since Visual Basic names
                                ' are not case-sensitive; the loop is not left here.
                                wwsNew(74) = "E" : Erro = "E" '  Nem presta atenção que gera erro
                            Else
                                Call TestErro.Teste_Erro_FrmAfastaAcidente(999)
                                If ERRO = "E" Then
                                    wwsNew(74) = "E"
                                    MsgBox("Informações do Acidente para o e-Social com ERROS",
                                    vbInformation,
                                    "Mensagem 10295: AFASTAMENTO POR ACIDENTE")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '
            'Motivo do Afastamento P3 doença.  Verificando informações de Acidentes de Trabalhos
            '
            If I = 12 Then   'Motivo = P3 não precisa REFRESH
                ' Clearing wwsNew(74) here also drops any mark left by check 11 when both checks
                ' run in one pass.
                wwsNew(74) = ""
                ' w1s is converted as it stands, so this check depends on w1s already holding the
                ' absence date digits, as check 11 leaves it when all checks run.
                Call Texto_NumeroTotal(w1s) : w1s = CampoNumero
                wd = Mid(w1s, 5, 4) & Mid(w1s, 3, 2) & Mid(w1s, 1, 2)
                If wd > "20220109" And wwTimer3x <> "2-2-3" Then
                    ' Motive codes starting with P need the illness details (days absent and the
                    ' doctor's name) before the full FrmAfastaDoencax validation runs.
                    If Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "P" Then
                        '
                        'Informações Médica CID10                             --Ocorrencia|Doenças
                        '
                        If RTrim(FrmAfastaDoencax.txtDiasAfastado.Text) = "" Or
                            RTrim(FrmAfastaDoencax.txtMedico_Nome.Text) = "" Then
                            MsgBox("Informações da DOENÇA para o e-social NÃO preenchidas", vbInformation, "Mensagem 10296: AFASTAMENTO POR DOENÇA")
                            wwsNew(74) = "E" : ERRO = "E"
                        Else
                            Call TestErro.Teste_Erro_FrmAfastaDoenca(999)
                            If ERRO = "E" Then
                                wwsNew(74) = "E"
                                MsgBox("Informações da DOENÇA para o e-Social com ERROS", vbInformation, "Mensagem 10295: AFASTAMENTO POR DOENÇA")
                            End If
                        End If
                    End If
                End If
            End If
            '
            'Verificando o Motivo do Afastamento se não estiver preenchido gerar ERRO
            '
            If I = 13 Then
                ' Check 13 requires the eSocial motive in lblMotivo3, then repeats the suspension
                ' check of check 10 with the same dates, so that check also runs when only check
                ' 13 is requested.
                If RTrim(FrmAfastax.lblMotivo3.Text) = "" Then
                    ERRO = "E"
                    MsgBox("Motivo do Afastamento de acordo com a Tabela 18 do eSocial" + vbLf _
                        + "NÃO informado.  Clique no botão: eSocial:  Informações Adicionais",
                        vbInformation,
                        "Mensagem 10228: eSocial - Novos Motivos de Afastamento")
                End If

                'PROGRAMA PARA VERIFICAR SUSPENSÃO
                'Valida a data DA SUSPENSÃO para evitar duplicidade e inconsistência
                '
                Call SR_Verifica.Verifica_SUSPENSOES(wDataAfastaNumero, wDataRetornoNumero, "NN")
                If QtdDiasSuspensao > 0 Then
                    ERRO = "E"
                    BarraData(Mid(mSuspensaoDatas(1), 9, 8), "I") : wwsNew(11) = wd
                    BarraData(Mid(mSuspensaoDatas(1), 17, 8), "I") : wwsNew(12) = wd
                    MSGBOX_ROTINA("2258", wwsNew(11) & " a " & wwsNew(12))
                End If
            End If
            '
            'Verificar Data de RETORNO com a data DIGITADO COM CALENDÁRIO
            '
            If I = 14 Then
                Call Texto_NumeroTotal(FrmAfastax.txtDataRetorno.Text)
                ' A blank return date gives an empty string, which sorts below HojeInvertido, so
                ' no prompt appears.
                w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                If w1s > HojeInvertido Then
                    Resposta = MsgBox("Data do RETORNO NÃO pode ser MAIOR do que HOJE" & vbLf _
                        & vbLf & "por conta do eSocial" _
                        , vbYesNo + vbDefaultButton2 + vbQuestion, "Mensagem 12809:  Gravar assim Mesmo?")
                    If Resposta <> 6 Then
                        ERRO = "E" : Exit For
                    End If
                End If
            End If
            '
            If I = 15 Then
                ' Check 15 runs the chronology check for the eSocial absence event; any effect on
                ' ERRO comes from that routine.
                Call SR_EvitaDUP.EvitaDUP_eSocial_2230_Verificando_Cronologia()
            End If

            If I = 16 Then ' 2125-idade gestacional 17 até 20
                If Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "Q" Then
                    ' Val returns a number and the string literals are converted for the
                    ' comparison, so an eSocial code of "18" compares as 18; motive codes starting
                    ' with Q require an eSocial code from 17 to 20, and a blank lblMotivo3 gives 0
                    ' and fails.
                    If Val(Mid(FrmAfastax.lblMotivo3.Text, 1, 2)) < "17" Or Val(Mid(FrmAfastax.lblMotivo3.Text, 1, 2)) > "20" Then
                        ERRO = "E"
                        MsgBox("Informação de Maternidade para SEFIP " & " " & " mas" & vbCrLf _
                               & "Informação eSocial NÃO é Maternidade",
                               vbInformation,
                               "Mensagem 14362: ERRO no MOTIVO do AFASTAMENTO")
                    End If
                End If
                ' This is the reverse rule: an eSocial code from 17 to 20 needs a motive starting
                ' with Q or Y, so code 18 with motive P1 fails with message 14363.
                If Val(Mid(FrmAfastax.lblMotivo3.Text, 1, 2)) >= "17" And Val(Mid(FrmAfastax.lblMotivo3.Text, 1, 2)) <= "20" Then
                    If Mid(FrmAfastax.lblMotivo2.Text, 1, 1) <> "Q" And
                       Mid(FrmAfastax.lblMotivo2.Text, 1, 1) <> "Y" Then
                        ERRO = "E"

                        MsgBox("Informação de Maternidade para eSocial " & " " & " mas" & vbCrLf _
                               & "Informação para SEFIP NÃO é Maternidade",
                               vbInformation,
                               "Mensagem 14363: ERRO no MOTIVO do AFASTAMENTO")
                    End If
                End If
            End If

        Next I
        '
        If ERRO = "E" Then
            If I = 14 Then
                FrmAfastax.txtDataRetorno.Focus()
            Else
                ' When the accident details failed, focus goes to cmdEsocial and an Enter
                ' keystroke is sent to it.
                If wwsNew(74) = "E" And Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "O" Then
                    FrmAfastax.cmdEsocial.Focus()
                    SendKeys.Send("{ENTER}")
                Else
                    If wwsNew(74) = "E" And Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "P" Then
                        ' For illness, FrmAfastaDoencax.txtObservacao is focused first and then
                        ' cmdEsocial, before the Enter keystroke is sent.
                        FrmAfastaDoencax.txtObservacao.Focus()
                        FrmAfastax.cmdEsocial.Focus()
                        SendKeys.Send("{ENTER}")
                    Else
                        If I = 2 Then
                            FrmAfastax.txtDataRetorno.Focus()
                        Else
                            FrmAfastax.txtDataAfasta.Focus()
                        End If
                    End If
                End If
            End If
        End If
        ' Pops the trace entry; ELLocal is held at zero, so an unbalanced pop cannot leave it
        ' negative.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
