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
    ''' 2-3-I: the additional information of line 5 for the employees chosen (lines 2 and 3), kept
    ''' in TABREG 99 (one a employee, the former replaced), which the TRCT prints for a dismissal
    ''' for just cause.
    ''' </summary>
    Public Sub Gravacao_Rescisao_INFO()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Rescisao_INFO"

        Dim iR As Integer

        If ELselREG = 0 Or RTrim(Frm400x.lbl405b.Text) = "" Then
            Call MSGBOX_ROTINA("2000", "Escolha o Funcionário na Linha 2 ou 3 e escreva a Informação na Linha 5")
            GoTo Final_INFO
        End If
        For iR = 1 To ELselREG
            Call Gravacao_BANCODADOS("DELETE FROM tabreg WHERE op1 = 99 AND registro = ?", "tabreg", "FOLHAnnn", mselREG(iR))
            wTabReg_Registro = mselREG(iR)
            wTabReg_OP1 = 99
            wTabReg_OP2 = 1
            wTabReg_data1i = HojeInvertido : wTabReg_data1f = "0"
            wTabReg_data2i = "0" : wTabReg_data2f = "0"
            wTabReg_Ref1 = 0 : wTabReg_Ref2 = 0 : wTabReg_Ref3 = 0
            wTabReg_campotxt16 = "0" : wTabReg_campotxt24 = "0"
            wTabReg_Comentario = RTrim(Frm400x.lbl405b.Text)
            wTabReg_Motivo = 0
            wTabReg_OS = nOS
            Call Gravacao_TabREG()
            Call Gravacao_LOG(wwTimer3x, mselREG(iR), "Rescisão - Informação: " & wTabReg_Comentario)
        Next
        Call MSGBOX_ROTINA("0090", "Informação de" & Str(ELselREG) & " Funcionário(s)")

Final_INFO:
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

    ''' <summary>
    ''' 2-4-3: for each pair "de X para Y" of FrmFun6's list, every employee not dismissed whose
    ''' salary is X (only those of FrmFun6's ListREG when it names any) gets Y from the date of
    ''' lblData2, with its history row (TABREG 5/3: ref1 old, ref2 new, the reason of lblNova2) and
    ''' the eSocial change (2206) to send.
    ''' </summary>
    Public Sub Gravacao_Salarios_Valor_Valor()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Salarios_Valor_Valor"

        Dim wLinha As String
        Dim wDe As Long, wPara As Long
        Dim wRegs As New List(Of Long)
        Dim wQtd As Integer = 0
        Dim wTabCAD As DataTable
        Dim iC As Integer

        For Each wItem As Object In FrmFun6x.ListREG.Items
            If Val(Mid(wItem.ToString(), 1, 8)) > 0 Then wRegs.Add(Val(Mid(wItem.ToString(), 1, 8)))
        Next
        Call Texto_NumeroTotal(FrmFun6x.lblData2.Text)
        DataEs = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        Call Ordem_Servico()
        For Each wItem As Object In FrmFun6x.ListAltera.Items
            wLinha = wItem.ToString()
            Call Texto_NumeroTotal(Mid(wLinha, 4, 12)) : wDe = Val(CampoNumero)
            Call Texto_NumeroTotal(Mid(wLinha, 24, 12)) : wPara = Val(CampoNumero)
            nTabCAD = 0
            Call ACCESS_DATASET("SELECT * FROM tabcad WHERE salario = ? AND situacao <> 'D' ORDER BY registro", "tabcad", "FOLHAnnn", wDe)
            wTabCAD = xTabCAD
            For iC = 0 To wTabCAD.Rows.Count - 1
                xRow_CAD = wTabCAD.Rows(iC)
                If wRegs.Count > 0 And Not wRegs.Contains(xRow_CAD("registro")) Then Continue For
                SQLTEXTO = "UPDATE tabcad SET salario = ?, salariow = ? WHERE registro = ?"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", wPara, wPara, xRow_CAD("registro"))
                wTabReg_Registro = xRow_CAD("registro")
                wTabReg_OP1 = 5
                wTabReg_OP2 = 3
                wTabReg_data1i = DataEs
                wTabReg_data1f = "0" : wTabReg_data2i = "0" : wTabReg_data2f = "0"
                wTabReg_Ref1 = wDe : wTabReg_Ref2 = wPara : wTabReg_Ref3 = 0
                wTabReg_campotxt16 = "" : wTabReg_campotxt24 = "" : wTabReg_Comentario = ""
                wTabReg_Motivo = Val(Mid(FrmFun6x.lblNova2.Text, 1, 6))
                wTabReg_OS = nOS
                Call Gravacao_TabREG()
                Call ZeroAntes(xRow_CAD("registro"), 6)
                Call Preenche_eSocial_ID_Inicial("2206", CampoZero)
                Call Gravacao_TabeSocial(wwsNew(1), "0", "2206", xRow_CAD("registro"), Str(nOS), "I=" & DataEs & "=" & RTrim(Mid(CStr(Now), 12, 2) & Mid(CStr(Now), 15, 2)), "0")
                Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "Alteracao de SALARIO: " & RTrim(wLinha) & " em " & FrmFun6x.lblData2.Text)
                wQtd += 1
            Next
        Next
        Call MSGBOX_ROTINA("0090", "Salário alterado de" & Str(wQtd) & " Funcionário(s)")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-4-7: the salary (salario, salariow) of each employee not dismissed is kept in TABREG
    ''' 5/7 (ref1, ref2), in place of the salaries kept before, for 2-4-8.
    ''' </summary>
    Public Sub Gravacao_Salarios_Guardar()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Salarios_Guardar"

        Dim wTabCAD As DataTable
        Dim iC As Integer

        Call Gravacao_BANCODADOS("DELETE FROM tabreg WHERE op1 = 5 AND op2 = 7", "tabreg", "FOLHAnnn")
        nTabCAD = 0
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro", "tabcad", "FOLHAnnn")
        wTabCAD = xTabCAD
        For iC = 0 To wTabCAD.Rows.Count - 1
            wTabReg_Registro = wTabCAD.Rows(iC)("registro")
            wTabReg_OP1 = 5
            wTabReg_OP2 = 7
            wTabReg_data1i = HojeInvertido
            wTabReg_data1f = "0" : wTabReg_data2i = "0" : wTabReg_data2f = "0"
            wTabReg_Ref1 = Val(wTabCAD.Rows(iC)("salario") & "") : wTabReg_Ref2 = Val(wTabCAD.Rows(iC)("salariow") & "") : wTabReg_Ref3 = 0
            wTabReg_campotxt16 = "" : wTabReg_campotxt24 = "" : wTabReg_Comentario = "Salário Guardado"
            wTabReg_Motivo = 0
            wTabReg_OS = nOS
            Call Gravacao_TabREG()
        Next
        Call Gravacao_LOG(wwTimer3x, 0, "Salários Guardados:" & Str(wTabCAD.Rows.Count))
        Call MSGBOX_ROTINA("0090", "Salários Guardados de" & Str(wTabCAD.Rows.Count) & " Funcionário(s)")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-4-8: the salaries kept by 2-4-7 go back to the register, once confirmed.
    ''' </summary>
    Public Sub Gravacao_Salarios_Voltar()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Salarios_Voltar"

        Dim wTabREG As DataTable
        Dim iR As Integer

        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 7 ORDER BY registro", "tabreg", "FOLHAnnn")
        wTabREG = xTabREG
        If wTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "Salários Guardados (Menu 2-4-7)")
        Else
            Call BarraData(wTabREG.Rows(0)("data1i"), "I")
            Call MSGBOX_ROTINA("2102", "a VOLTA dos Salários Guardados em " & wd)
            If Resposta = vbYes Then
                For iR = 0 To wTabREG.Rows.Count - 1
                    SQLTEXTO = "UPDATE tabcad SET salario = ?, salariow = ? WHERE registro = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", wTabREG.Rows(iR)("ref1"), wTabREG.Rows(iR)("ref2"), wTabREG.Rows(iR)("registro"))
                Next
                Call Gravacao_LOG(wwTimer3x, 0, "Salários Guardados em " & wd & " de volta:" & Str(wTabREG.Rows.Count))
                Call MSGBOX_ROTINA("0090", "Salários Guardados em " & wd & " de volta:" & Str(wTabREG.Rows.Count) & " Funcionário(s)")
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
