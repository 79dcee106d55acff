' Validates the accident and medical-certificate fields on FrmAfastaAcidentex before they are used
' as e-Social accident information, and stops at the first problem it reports to the user. One
' routine runs numbered tests 1 to 23: all of them when called with 999, or only the one
' requested. It signals failure by setting the shared ERRO string to "E", which callers read after
' the call. The loop counter i and the marker wPos keep their values after the loop, and together
' they choose which control receives focus. Entry and exit push and pop the routine name on the
' LocalPro trace stack through ELLocal.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System

Partial Module TestErro

    ''' <summary>
    ''' TesteNumero picks one test from 1 to 23, or 999 for the whole sequence. A number that
    ''' matches no block runs nothing, but ERRO is still cleared. Control always reaches the ELLocal
    ''' decrement at the end, because every failure leaves the loop with Exit For and never with
    ''' Exit Sub.
    ''' </summary>
    Public Sub Teste_Erro_FrmAfastaAcidente(ByVal TesteNumero As Short)
        ' i is the test currently running. After the loop, i is the failing test if Exit For was
        ' taken, or one past j if the loop ran to its end.
        Dim i As Short
        Dim j As Short
        ' wPos is the index for the inner loops. Test 1 also sets it to 99 so that the focus block
        ' can tell a bad certificate hour from a bad accident hour.
        Dim wPos As Short
        ' wc counts how many items in a checked list are ticked.
        Dim wc As Short
        Dim DTxx As String = ""
        Dim xData As String = ""

        ' Pushes this routine's name onto the shared trace stack. The matching pop is the last
        ' statement of the routine.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmAfastaAcidente"

        ' With 999 the loop covers tests 1 to 23. Otherwise i and j are the same number, so the
        ' loop body runs exactly once.
        If TesteNumero = 999 Then
            i = 1
            j = 23
        Else
            i = TesteNumero
            j = CShort(TesteNumero)
        End If

        ' ERRO is cleared so that "E" can only come from this run. Tests 10 to 22 are skipped once
        ' ERRO is "E", so a leftover value would silence them.
        ERRO = ""

        ' The start value reuses i as set above. Exit For leaves i on the failing test, and the
        ' focus block after the loop depends on that.
        For i = i To j
            '------------------------------------------------------------------------
            'Testa Dados da Ficha - Identificação
            '------------------------------------------------------------------------
            'Horas
            If i = 1 Then
                ' The accident hour must be exactly four characters, HHMM, with surrounding spaces
                ' ignored. A blank field fails here before any range check.
                If Trim(FrmAfastaAcidentex.txtHoraAcidente.Text) = "" Or Len(Trim(FrmAfastaAcidentex.txtHoraAcidente.Text)) <> 4 Then
                    MsgBox("Hora do Acidente NÃO INFORMADA ou INCOMPLETA" + Space(40), MsgBoxStyle.Information, "Mensagem 10291:  Acidente - Informações para e-Social")
                    ERRO = "E"
                    Exit For
                End If
                ' The range checks below read CampoNumero after each Texto_Numero call, so they
                ' depend on that call leaving the hour text there.
                Call Texto_Numero(FrmAfastaAcidentex.txtHoraAcidente.Text)
                ' These are string comparisons of two-character pieces. For "2475", "24" > "23" is
                ' true, so the hour fails. For "0960", the minutes "60" > "59" fail. "2359" passes
                ' both checks.
                If Mid(CampoNumero, 1, 2) > "23" Then ERRO = "E"
                If Mid(CampoNumero, 3, 2) > "59" Then ERRO = "E"
                If ERRO = "E" Then
                    MsgBox("Hora do Acidente ERRADA" + Space(40), MsgBoxStyle.Information, "Mensagem 10291:  Acidente - Informações para e-Social")
                    Exit For
                End If
                ' The certificate hour gets only the range checks, with no length check. A blank
                ' value makes Mid return "", and "" > "23" is false, so it passes.
                Call Texto_Numero(FrmAfastaAcidentex.txtAtestado_Hora.Text)
                If Mid(CampoNumero, 1, 2) > "23" Then ERRO = "E"
                If Mid(CampoNumero, 3, 2) > "59" Then ERRO = "E"
                If ERRO = "E" Then
                    ' The value 99 is set only here. It tells the focus block to select
                    ' txtAtestado_Hora instead of txtHoraAcidente when i is 1.
                    wPos = 99
                    MsgBox("Hora do Atestado ERRADA" + Space(40), MsgBoxStyle.Information, "Mensagem 10291:  Acidente - Informações para e-Social")
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Tipo de Acidente
            If i = 2 Then
                wc = 0
                ' GetItemCheckState returns a CheckState, where 1 is Checked. Indeterminate (2)
                ' and Unchecked (0) items are not counted.
                For wPos = 0 To FrmAfastaAcidentex.ListTipoAcidente.Items.Count - 1
                    If FrmAfastaAcidentex.ListTipoAcidente.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                ' Exactly one item must be ticked. A count of zero raises message 1001 and a count
                ' above one raises message 1002. The same pattern is repeated for tests 3 to 7 and
                ' 10.
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Lista do Tipo de Acidente")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Lista do Tipo de Acidente")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Tipo CAT
            If i = 3 Then
                wc = 0
                For wPos = 0 To FrmAfastaAcidentex.ListTipoCAT.Items.Count - 1
                    If FrmAfastaAcidentex.ListTipoCAT.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Lista do Tipo CAT")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Lista do Tipo CAT")
                    ERRO = "E"
                    Exit For
                End If
                ' When the selected CAT type starts with "3", the employee record in xRow_CAD must
                ' have situacao "D". This test has no Exit For, so tests 4 to 9 still run and may
                ' show their own messages, while tests 10 to 22 are then skipped because ERRO is
                ' already "E".
                If Mid(Declara.FrmAfastaAcidentex.ListTipoCAT.Text, 1, 1) = "3" Then
                    If xRow_CAD("situacao") <> "D" Then
                        ERRO = "E"
                        MsgBox("Na informação de Afastamento com ÓBITO é necessário" + vbCrLf +
                                    "antes fazer a rescisçao para que a Data do Óbito fique" + vbCrLf +
                                    "igual ao da Rescisão", MsgBoxStyle.Information, "Mensagem 14406: Acidente com Óbito")
                    End If
                End If
            End If
            '------------------------------------------------------------------------
            'Opção CAT Parcial
            If i = 4 Then
                wc = 0
                For wPos = 0 To FrmAfastaAcidentex.ListCatParcial.Items.Count - 1
                    If FrmAfastaAcidentex.ListCatParcial.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Opção CAT Parcial")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Opção CAT Parcial")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Opção Comunicou a Policia
            If i = 5 Then
                wc = 0
                For wPos = 0 To FrmAfastaAcidentex.ListComunicou.Items.Count - 1
                    If FrmAfastaAcidentex.ListComunicou.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Opção Comunicou a Autoridade Policial")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Opção Comunicou a Autoridade Policial")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Opção se foi Internado
            If i = 6 Then
                wc = 0
                For wPos = 0 To FrmAfastaAcidentex.ListInternado.Items.Count - 1
                    If FrmAfastaAcidentex.ListInternado.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Opção se Foi Internado")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Opção se Foi Internado")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Opção se foi Afastado
            If i = 7 Then
                wc = 0
                For wPos = 0 To FrmAfastaAcidentex.ListAfastado.Items.Count - 1
                    If FrmAfastaAcidentex.ListAfastado.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Opção se Foi Afastado")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Opção de Foi Afastado")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Dados do Acidente (Natureza da Lesão, Parte do Corpo, ... )
            If i = 8 Then
                ' Each pass loads wwsNew(1) with the first five characters of one label and
                ' wwsNew(2) with its caption for the message. The order of passes 1 to 8 matches
                ' the wPos values in the focus block after the loop.
                For wPos = 1 To 8
                    If wPos = 1 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Text, 1, 5)
                        wwsNew(2) = "Natureza da Lesão"
                    End If
                    If wPos = 2 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblAtestado_Diagnostico2.Text, 1, 5)
                        wwsNew(2) = "Diagnostico"
                    End If
                    If wPos = 3 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblEnderecoAcidente2.Text, 1, 5)
                        wwsNew(2) = "Endereço do Acidente"
                    End If
                    If wPos = 4 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblTipoLocalAcidente.Text, 1, 5)
                        wwsNew(2) = "Tipo do Local do Acidente"
                    End If
                    If wPos = 5 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblEspecificaLocalAcidente.Text, 1, 5)
                        wwsNew(2) = "Especificação do Local do Acidente"
                    End If
                    If wPos = 6 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblSituacaoGeradora.Text, 1, 5)
                        wwsNew(2) = "Situação Geradora do Acidente"
                    End If
                    If wPos = 7 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblParteCorpo2.Text, 1, 5)
                        wwsNew(2) = "Parte do Corpo Lesionada"
                    End If
                    If wPos = 8 Then
                        wwsNew(1) = Mid(FrmAfastaAcidentex.lblAgenteCausador2.Text, 1, 5)
                        wwsNew(2) = "Agente Causador"
                    End If
                    ' A label that still starts with "Click" has not been filled in. The inner
                    ' Exit For keeps wPos on the failing field, so the focus block can pick its
                    ' label.
                    If wwsNew(1) = "Click" Then
                        ERRO = "E"
                        MsgBox("Falta Informar: " + wwsNew(2), MsgBoxStyle.Information, "Mensagem 10292:  Acidente - Informações para e-Social")
                        Exit For
                    End If
                Next wPos
                ' The inner Exit For only leaves the wPos loop, so this line leaves the test loop
                ' with i still at 8.
                If ERRO = "E" Then Exit For
            End If
            '------------------------------------------------------------------------
            'Dados do Médico (Nome, CRM, UF, Qtd de Dias, CID, ...)
            If i = 9 Then
                ' The loop starts at 2, so each pass matches one of the five text boxes. Trailing
                ' spaces are removed before the empty and "Click" checks.
                For wPos = 2 To 6
                    If wPos = 2 Then
                        wwsNew(1) = RTrim(FrmAfastaAcidentex.txtAtestado_Medico_Nome.Text)
                        wwsNew(2) = "Nome do Médico"
                    End If
                    If wPos = 3 Then
                        wwsNew(1) = RTrim(FrmAfastaAcidentex.txtAtestado_Medico_CRM_Numero.Text)
                        wwsNew(2) = "CRM do Médico"
                    End If
                    If wPos = 4 Then
                        wwsNew(1) = RTrim(FrmAfastaAcidentex.txtAtestado_Medico_CRM_UF.Text)
                        wwsNew(2) = "UF do CRM do Médico"
                    End If
                    If wPos = 5 Then
                        wwsNew(1) = RTrim(FrmAfastaAcidentex.txtAtestado_DiasTratamento.Text)
                        wwsNew(2) = "Qtd de Dias Previsto para Tratamento"
                    End If
                    If wPos = 6 Then
                        wwsNew(1) = RTrim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text)
                        wwsNew(2) = "Código CID"
                    End If
                    ' A field fails if it is empty after RTrim or holds exactly "Click". The focus
                    ' block has no entry for test 9, so focus is not moved for these fields.
                    If wwsNew(1) = "Click" Or RTrim(wwsNew(1)) = "" Then
                        ERRO = "E"
                        MsgBox("Falta Informar: " + wwsNew(2), MsgBoxStyle.Information, "Mensagem 10292:  Acidente - Informações para e-Social")
                        Exit For
                    End If
                Next wPos
                If ERRO = "E" Then Exit For
            End If
            '------------------------------------------------------------------------
            'Opção de Trânsito - Somente uma das opções pode ser marcada
            If i = 10 And ERRO <> "E" Then
                wc = 0
                For wPos = 0 To FrmAfastaAcidentex.ListTransito.Items.Count - 1
                    If FrmAfastaAcidentex.ListTransito.GetItemCheckState(wPos) = 1 Then wc = wc + 1
                Next wPos
                If wc = 0 Then
                    Call MSGBOX_ROTINA("1001", "Opção TRÂNSITO")
                    ERRO = "E"
                    Exit For
                End If
                If wc > 1 Then
                    Call MSGBOX_ROTINA("1002", "Opção TRÂNSITO")
                    ERRO = "E"
                    Exit For
                End If
            End If
            '------------------------------------------------------------------------
            'Testes em Código CID
            If i = 11 And ERRO <> "E" Then
                ' This is a hard error for a CID length other than 3 or 4, but it does not leave
                ' the loop. Lengths are measured after RTrim only, so leading spaces count.
                If Len(RTrim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text)) <> 3 And Len(RTrim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text)) <> 4 Then
                    MsgBox("Código CID NORMALMENTE deve ter 3 ou 4 caracteres", MsgBoxStyle.Information, "Mensagem 12777: Verifique código CID")
                    ERRO = "E"
                End If
                ' This is only a warning, and ERRO is not changed. A 3-character CID passes with
                ' the warning alone. A 5-character CID shows both messages and fails.
                If Len(RTrim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text)) <> 4 Then
                    MsgBox("Código CID NORMALMENTE deve ter 4 caracteres", MsgBoxStyle.Information, "Mensagem 12777: Verifique código CID")
                End If
            End If
            '------------------------------------------------------------------------
            'Testes do Médico - Tipo de Orgão de Classe
            If i = 12 And ERRO <> "E" Then
                ' The first character of the label must be 1, 2 or 3. Anything else, including an
                ' empty label, fails. w1s is a shared scratch variable.
                w1s = Mid(FrmAfastaAcidentex.lblAtestado_Medico_OC_Tipo2.Text, 1, 1)
                If w1s <> "1" And w1s <> "2" And w1s <> "3" Then
                    MsgBox("Tipo do Orgão de Classe NÃO Informado", MsgBoxStyle.Information, "Erro 14408: Médico Responsável")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Endereço do Acidente
            If i = 13 And ERRO <> "E" Then
                ' Tests 13 to 20 treat a label whose first six characters are "Clique" as not
                ' filled in. A failure sets ERRO and lets the loop continue, so i moves past this
                ' test.
                If Mid(FrmAfastaAcidentex.lblEnderecoAcidente2.Text, 1, 6) = "Clique" Then
                    MsgBox("Endereço do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14409: Endereço do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Tipo do Local do Acidente
            If i = 14 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblTipoLocalAcidente.Text, 1, 6) = "Clique" Then
                    MsgBox("Tipo do Local do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14410: Tipo do Local do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Especificação do Local do Acidente
            If i = 15 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblEspecificaLocalAcidente.Text, 1, 6) = "Clique" Then
                    MsgBox("Especificação do Local do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14411: Especificação do Local do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Situação Geradora do Acidente
            If i = 16 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblSituacaoGeradora.Text, 1, 6) = "Clique" Then
                    MsgBox("Situação Geradora do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14412: Situação Geradora do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Informações da Parte do Corpo Afetada
            If i = 17 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblParteCorpo2.Text, 1, 6) = "Clique" Then
                    MsgBox("Parte do Corpo no Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14413: Parte do Corpo no Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Informações da Lateralidade do Acidente
            If i = 18 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblLateralidade.Text, 1, 6) = "Clique" Then
                    MsgBox("Lateralidade do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14414: Lateralidade do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Agente Causador do Acidente
            If i = 19 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblAgenteCausador2.Text, 1, 6) = "Clique" Then
                    MsgBox("Agente Causador do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14415: Agente Causador do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Código do Acidente
            If i = 20 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblCodAcidTrab2.Text, 1, 6) = "Clique" Then
                    MsgBox("Código do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14415: Código do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Natureza da Lesão
            If i = 21 And ERRO <> "E" Then
                ' Natureza da Lesão and Diagnóstico also fail when the label is empty, which Mid
                ' reports as "".
                If Mid(FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Text, 1, 6) = "Clique" Or Mid(FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Text, 1, 6) = "" Then
                    MsgBox("Natureza da Lesão NÃO informada", MsgBoxStyle.Information, "Erro 14415: Natureza da Lesão")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no Acidente - Diagnóstico
            If i = 22 And ERRO <> "E" Then
                If Mid(FrmAfastaAcidentex.lblAtestado_Diagnostico2.Text, 1, 6) = "Clique" Or Mid(FrmAfastaAcidentex.lblAtestado_Diagnostico2.Text, 1, 6) = "" Then
                    MsgBox("Diagnóstico do Acidente NÃO informado", MsgBoxStyle.Information, "Erro 14415: Diagnóstico do Acidente")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------
            'Testes no CID
            If i = 23 Then
                If Trim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text) = "" Then
                    MsgBox("CID NÃO informado", MsgBoxStyle.Information, "Erro: 14416: CID NÃO INFORMADO")
                    ERRO = "E"
                End If
            End If
            '------------------------------------------------------------------------

        Next i

        ' Focus follows i as the loop left it. When wPos is 0 after test 1, it is the accident
        ' hour that failed. When the loop ran to its end, i is one past j, which is 24 for a full
        ' run and matches no line here.
        If i = 1 And wPos <> 99 Then FrmAfastaAcidentex.txtHoraAcidente.Focus()
        If i = 1 And wPos = 99 Then FrmAfastaAcidentex.txtAtestado_Hora.Focus()
        If i = 2 Then FrmAfastaAcidentex.ListTipoAcidente.Focus()
        If i = 3 Then FrmAfastaAcidentex.ListTipoCAT.Focus()
        If i = 4 Then FrmAfastaAcidentex.ListCatParcial.Focus()
        If i = 5 Then FrmAfastaAcidentex.ListComunicou.Focus()
        If i = 6 Then FrmAfastaAcidentex.ListInternado.Focus()
        If i = 7 Then FrmAfastaAcidentex.ListAfastado.Focus()
        ' For test 8, wPos is the field index left by the inner loop. Each index maps to the label
        ' checked in that pass.
        If i = 8 And wPos = 1 Then FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Focus()
        If i = 8 And wPos = 2 Then FrmAfastaAcidentex.lblAtestado_Diagnostico2.Focus()
        If i = 8 And wPos = 3 Then FrmAfastaAcidentex.lblEnderecoAcidente2.Focus()
        If i = 8 And wPos = 4 Then FrmAfastaAcidentex.lblTipoLocalAcidente.Focus()
        If i = 8 And wPos = 5 Then FrmAfastaAcidentex.lblEspecificaLocalAcidente.Focus()
        If i = 8 And wPos = 6 Then FrmAfastaAcidentex.lblSituacaoGeradora.Focus()
        If i = 8 And wPos = 7 Then FrmAfastaAcidentex.lblParteCorpo2.Focus()
        If i = 8 And wPos = 8 Then FrmAfastaAcidentex.lblAgenteCausador2.Focus()
        ' These entries matter only when i stops on these values, which happens when a single test
        ' is requested. Failures in tests 13 to 22 do not use Exit For.
        If i = 13 Then FrmAfastaAcidentex.lblEnderecoAcidente2.Focus()
        If i = 14 Then FrmAfastaAcidentex.lblTipoLocalAcidente.Focus()
        If i = 15 Then FrmAfastaAcidentex.lblEspecificaLocalAcidente.Focus()
        If i = 16 Then FrmAfastaAcidentex.lblSituacaoGeradora.Focus()
        If i = 17 Then FrmAfastaAcidentex.lblParteCorpo2.Focus()
        If i = 18 Then FrmAfastaAcidentex.lblLateralidade.Focus()
        If i = 19 Then FrmAfastaAcidentex.lblAgenteCausador2.Focus()
        If i = 23 Then FrmAfastaAcidentex.txtAtestado_Codigo_CID.Focus()

        ' Pops the trace entry pushed on entry. The floor at zero keeps ELLocal from going
        ' negative if the pushes and pops ever get out of balance.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
