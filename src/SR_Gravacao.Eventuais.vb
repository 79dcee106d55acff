Partial Module SR_Gravacao

    ''' <summary>
    ''' 2-2-7: the leave P3 (sickness up to 15 days) of the employee Acesso_TabCAD with OS wOS
    ''' becomes P1 (more than 15 days), with the motive's text of table 503.
    ''' </summary>
    Public Sub Gravacao_Afastamento_P3_P1(ByVal wOS As Long)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Afastamento_P3_P1"

        Call Preenche_Matriz_Afasta_Motivos()
        w1s = "P1"
        For z1 = 1 To ELww
            If Mid(mWW(z1), 1, 2) = "P1" Then w1s = RTrim(mWW(z1))
        Next
        SQLTEXTO = "UPDATE tabreg SET campotxt16 = 'P1', comentario = ? WHERE op1 = 6 AND op2 < 100 AND registro = ? AND os = ? AND campotxt16 = 'P3'"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", w1s, Acesso_TabCAD, wOS)
        Call Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Afastamento P3 trocado para " & w1s)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-3-1-1: the prior notice of the employees chosen in Frm400 (lines 2 and 3), once
    ''' Teste_Erro_AVISOPREVIO_REGISTRO accepts it: TABREG 9/1 with the date of line 8 (data1i) and
    ''' the end of the notice (data1f: 30 days plus 3 for each year of service when the company
    ''' gives it, 30 when the employee does, 15 in the agreement), campotxt16 =
    ''' worked (T) or indemnified (I), who gave it (line 9: E, F or A), the type (line 11) and "A"
    ''' at position 4 for the agreement of art. 484-A; and the notice date in the register
    ''' (dataavisoprevio), which the termination (2-3-2) looks for.
    ''' </summary>
    Public Sub Gravacao_AvisoPrevio_Registro()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_AvisoPrevio_Registro"

        Dim iR As Integer
        Dim wData As String

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha o Funcionário na Linha 2 ou 3")
            GoTo Final_AvisoPrevio
        End If
        Call Leitura_TABCAD_1REG(mselREG(1))
        Call Teste_Erro_AVISOPREVIO_REGISTRO(999)
        If ERRO = "E" Then GoTo Final_AvisoPrevio

        Call Texto_NumeroTotal(Frm400x.lbl408b.Text)
        wData = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wTabReg_campotxt16 = IIf(Frm400x.chk405.Checked, "T", "I") & Mid(Frm400x.lbl409b.Text, 1, 1) & Mid(Frm400x.lbl411b.Text, 1, 1) & IIf(Mid(Frm400x.lbl409b.Text, 1, 1) = "A", "A", "")
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            SQLTEXTO = "UPDATE tabcad SET dataavisoprevio = ? WHERE registro = ?"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", wData, mselREG(iR))
            Call Leitura_TABCAD_1REG(mselREG(iR))
            Call Verifica_DataFinal_AvisoPrevio()
            If Mid(Frm400x.lbl409b.Text, 1, 1) <> "E" Then Call Data_Xdias_Data(wData, IIf(Mid(Frm400x.lbl409b.Text, 1, 1) = "A", 15, 30), "I") : wwsNew(109) = wd
            wTabReg_Registro = mselREG(iR)
            wTabReg_OP1 = 9
            wTabReg_OP2 = 1
            wTabReg_data1i = wData
            wTabReg_data1f = wwsNew(109)
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_Ref1 = 0 : wTabReg_Ref2 = 0 : wTabReg_Ref3 = 0
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = RTrim(Frm400x.lbl405b.Text) & " - " & RTrim(Frm400x.lbl409b.Text)
            wTabReg_Motivo = 0
            wTabReg_OS = nOS
            Call Gravacao_TabREG()
            Call Gravacao_LOG(wwTimer3x, mselREG(iR), "Aviso Prévio em " & Frm400x.lbl408b.Text & ": " & wTabReg_Comentario)
        Next
        Call MSGBOX_ROTINA("0090", "Aviso Prévio de" & Str(ELselREG) & " Funcionário(s)")

Final_AvisoPrevio:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-3-4 (Opcao RESCISAO_CANCELAR): the termination of the employees selected (mselREG) is
    ''' undone: its movement, totals and memory of this payroll are deleted and the employee is
    ''' active again, still under notice. 2-3-1-2 (RESCISAO_AVISOPREVIO_CANCELAR): the notice of
    ''' those not dismissed is deleted (tabreg 9) and the register loses its notice date.
    ''' </summary>
    Public Sub Gravacao_Rescisao_Cancelar()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Rescisao_Cancelar"

        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wAviso As Boolean = (Opcao = "RESCISAO_AVISOPREVIO_CANCELAR")

        Call MSGBOX_ROTINA("2102", IIf(wAviso, "o CANCELAMENTO do AVISO PRÉVIO", "o CANCELAMENTO da RESCISÃO") & " de" & Str(ELselREG) & " Funcionário(s)")
        If Resposta = vbYes Then
            For iR = 1 To ELselREG
                Call Leitura_TABCAD_1REG(mselREG(iR))
                If ERRO = "E" Then ERRO = "" : Continue For
                If wAviso Then
                    If RTrim(xRow_CAD("situacao") & "") = "D" Then Continue For
                    Call Gravacao_BANCODADOS("DELETE FROM tabreg WHERE op1 = 9 AND registro = ?", "tabreg", "FOLHAnnn", mselREG(iR))
                    Call Gravacao_BANCODADOS("UPDATE tabcad SET dataavisoprevio = '0' WHERE registro = ?", "tabcad", "FOLHAnnn", mselREG(iR))
                    Call Gravacao_LOG(wwTimer3x, mselREG(iR), "Aviso Prévio Cancelado")
                Else
                    If RTrim(xRow_CAD("situacao") & "") <> "D" Then Continue For
                    Call Gravacao_BANCODADOS("DELETE FROM tabmov WHERE registro = ? AND folha = ? AND folhatipo = 'R'", "tabmov", "FOLHAnnn", mselREG(iR), FolhaUSU)
                    Call Gravacao_BANCODADOS("DELETE FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = 'R'", "tabtotal", "FOLHAnnn", mselREG(iR), FolhaUSU)
                    Call Gravacao_BANCODADOS("DELETE FROM tabmemo WHERE registro = ? AND folha = ? AND menu = '2-3-3'", "tabmemo", "FOLHAnnn", mselREG(iR), FolhaUSU)
                    Call Gravacao_BANCODADOS("UPDATE tabcad SET situacao = 'A', datademissao = '0', motivodemissao = 0, codigosaque = 0 WHERE registro = ?", "tabcad", "FOLHAnnn", mselREG(iR))
                    Call BarraData(xRow_CAD("datademissao"), "I")
                    Call Gravacao_LOG(wwTimer3x, mselREG(iR), "Rescisão de " & wd & " Cancelada")
                End If
                wQtd += 1
            Next
            Call MSGBOX_ROTINA("0090", IIf(wAviso, "Aviso(s) Prévio(s)", "Rescisão(ões)") & " CANCELADO(S):" & Str(wQtd))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
