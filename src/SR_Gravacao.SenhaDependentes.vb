' Applies a client's release code and saves the dependent form. The release-code routine pulls a
' month count out of the code and moves the client's datafinal forward to the last day of the
' resulting month. It then rewrites the control number, reloads tabclientes and repaints the limit
' label. The calculation routine adds one tabcalculo row for the current company and payroll. The
' dependent routine inserts, updates or marks a tabdep row by Opcao, keeps names over 30
' characters in tabreg, queues eSocial events and a health-plan link, then logs and clears the
' form.
Option Strict Off
Option Explicit On


Partial Module SR_Gravacao

    Public Sub Gravacao_Senha_Cliente(ByVal wSenha As String)

        ' ELLocal and LocalPro form a trace of the routines in progress. The name is pushed here
        ' and popped at the end, where the index is clamped so it never goes below zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_Senha_Cliente"

        Dim wCNPJ As String = ""
        Dim xMes As Short
        Dim xAno As Short
        Dim wqtda As Long
        Dim Wl As Short

        wqtda = Len(RTrim(wSenha))

        For z = 1 To wqtda
            If Mid(wSenha, z, 1) <> "-" Then
                wCNPJ = wCNPJ & Mid(wSenha, z, 1)
            End If
        Next z

        ' Scans the first 14 characters and counts every S, M or V, in any letter case and any
        ' order. When the third such letter is seen, the two characters after it are read as the
        ' number of months. Example: a code starting SMV03 reaches 3 at position 3, so xMes =
        ' Val("03") = 3. If fewer than three letters appear, xMes stays 0.
        OK = 0
        For Wl = 1 To 14
            If UCase(Mid(wSenha, Wl, 1)) = "S" Then OK = OK + 1
            If UCase(Mid(wSenha, Wl, 1)) = "M" Then OK = OK + 1
            If UCase(Mid(wSenha, Wl, 1)) = "V" Then OK = OK + 1

            If OK = 3 Then
                xMes = Val(Mid(wSenha, Wl + 1, 2))
                Exit For
            End If
        Next Wl

        ' Only counts above 12 are rejected. A count of 0 still goes on and rewrites datafinal to
        ' the end of its current month.
        If xMes > 12 Then
            MsgBox("SENHA DE LIBERAÇÃO ERRADA" & Space(20), MsgBoxStyle.Information, "Mensagem 11011 - SENHA DE LIBERAÇÃO ERRADA")
        Else

            ' datafinal is read as yyyymmdd text: characters 1-4 give the year and 5-6 the month.
            ' wwsNew(2) is only a scratch slot here and is reused for the client code below.
            wwsNew(2) = xRow_CLI.Item("datafinal")
            Mes = Val(Mid(wwsNew(2), 5, 2))
            Ano = Val(Mid(wwsNew(2), 1, 4))

            ' Adds the months and carries at most one year, which is enough because both parts are
            ' at most 12. Example: stored month 11 plus 3 gives 14, so Mes becomes 2 and Ano grows
            ' by one.
            Mes = Mes + xMes
            If Mes > 12 Then
                Mes = Mes - 12
                Ano = Ano + 1

                ' The cap is tested only when the month wraps into the next year. When it hits,
                ' the date is pulled back to December of the previous year and the user is warned.
                If Ano = 2014 Then
                    Ano = 2013
                    Mes = 12
                    MsgBox("DATA LIMITE FOI GRAVADA PARA 31/12/2013", MsgBoxStyle.Critical, "DATA MÁXIMA LIMITE É 31/12/2013")
                End If
            End If
            ' Each ZeroAntes call is followed by a read of CampoZero. The padded year and then the
            ' padded month are appended in that order to build the yyyymm prefix in wwsNew(11).
            Call ZeroAntes(Ano, 4)
            wwsNew(11) = CampoZero
            Call ZeroAntes(Mes, 2)
            wwsNew(11) = wwsNew(11) & CampoZero


            ' The day is set to the last day of the new month, so the limit always ends a month:
            ' 31 or 30 by month, and for February 29 only in the years listed, 28 otherwise.
            If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then wwsNew(11) = wwsNew(11) & "31"

            If Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then wwsNew(11) = wwsNew(11) & "30"

            If Mes = 2 Then
                If Ano = 2012 Or Ano = 2016 Or Ano = 2020 Or Ano = 2024 Or Ano = 2028 Then
                    wwsNew(11) = wwsNew(11) & "29"
                Else
                    wwsNew(11) = wwsNew(11) & "28"
                End If
            End If

            ' The date update is keyed on F10Cliente, while the control-number update below is
            ' keyed on F10CliN.
            wwsNew(2) = F10Cliente
            SQLTEXTO = "UPDATE tabclientes SET datafinal = '" & wwsNew(11) & "' WHERE cliente_codigo = " & wwsNew(2)
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "Lannelorx")

            ' empresas_qtd and funcionarios_qtd come from the client row loaded before this
            ' update. The next statement writes ww1(0) as the new control value, so this call has
            ' to leave its result there.
            Call Numero_Controle_CLIENTE(F10CliN, wwsNew(11), xRow_CLI.Item("empresas_qtd"), xRow_CLI.Item("funcionarios_qtd"))

            wCNPJ = F10CliN
            SQLTEXTO = "UPDATE tabclientes SET controle = " & Str(ww1(0)) & " WHERE cliente_codigo = " & wCNPJ
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "Lannelorx")
            Call BarraData(wwsNew(11), "I")

            ' Reloads every client row so the label can show the new limit. An empty table shows
            ' an error, and End stops the whole program at once.
            SQLTEXTO = "SELECT * FROM tabclientes ORDER BY cliente_codigo"
            Call ACCESS_DATASET(SQLTEXTO, "tabclientes", "Lannelorx")
            If xTabCLI.Rows.Count = 0 Then
                MsgBox("Entre em contato com a RensaTor informando erro 10.002 pelo WhatApp (00-0-0000-0000) ou  suporte@empresa.example", MsgBoxStyle.Critical, "Mensagem 10002 - Cliente NÃO cadastrado no Sistema Lannelor")
                End
            End If
            ' The current client row becomes the first row in cliente_codigo order, and the limit
            ' label is refilled from it and repainted.
            xRow_CLI = xTabCLI.Rows(0)
            Call EvitaDUP_lblLimite_Preenche()
            Frm200x.lblLimite.Refresh()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Adds one tabcalculo row for Empresa_Codigo and FolhaUSU. The row has situacao 'A', a zero
    ''' seal date and hour, today's date, the current HHmm and a count of 1.
    ''' </summary>
    Public Sub Gravacao_TabCalculo()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabCalculo"


        Dim wwHora As String = Format(Now, "HHmm")
        Dim wwData As String = HojeInvertido

        ' Str puts a leading space before non-negative numbers, so these values are text such as "
        ' 5".
        wwsNew(1) = Str(Empresa_Codigo)
        wwsNew(2) = Str(FolhaUSU)
        wwsNew(3) = wwHora
        wwsNew(4) = Str(FolhaUSU)

        SQLTEXTO = "INSERT INTO tabcalculo (empresa, folha, situacao, datalacre, horalacre, datacalculo, horacalculo, qtdcalculo)"

        ' The four ? markers are filled in order by the trailing arguments: company, payroll,
        ' date, hour. All other columns are literals.
        SQLTEXTO = SQLTEXTO & " VALUES (?, ?, 'A', '0', '0', ?, ?, 1)"
        Call Gravacao_BANCODADOS(SQLTEXTO, "TABCALCULO", "folhafix", wwsNew(1), wwsNew(2), wwData, wwsNew(3))

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Saves the dependent shown on FrmDEPx according to Opcao, which is CAD_DEP_EXC, CAD_DEP_INC
    ''' or CAD_DEP_ALT. The eSocial step, the log and the form reset after the branch run for all
    ''' three.
    ''' </summary>
    Public Sub Gravacao_TabDEP()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Gravacao = Gravar_TabDEP"


        ' Exclusion only sets situacao to 'D' on the row at Acesso_TabDEP, so the row stays in
        ' tabdep. DataEs is cleared, so the "I=" value sent with an eSocial event below is empty.
        If Opcao = "CAD_DEP_EXC" Then
            wwsNew(0) = "D"
            wwsNew(2) = FrmDEPx.txtDep_Nome.Text
            DataEs = ""
            SQLTEXTO = "UPDATE tabdep SET situacao = '" & wwsNew(0) & "' WHERE acesso = " & Str(Acesso_TabDEP)
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn")

        Else
            wwsNew(0) = "A"
            ' The first 8 characters of lblREG are the employee registration. The name is cut to
            ' 30 characters to fit the column; longer names are kept in tabreg below.
            wwsNew(1) = Mid(FrmDEPx.lblREG.Text, 1, 8)
            wwsNew(2) = RTrim(Mid(FrmDEPx.txtDep_Nome.Text, 1, 30))
            wwsNew(3) = FrmDEPx.txtDep_DataNasc.Text
            ' Texto_Numero leaves the date's digits, typed as ddmmyyyy, in CampoNumero. Reordering
            ' characters 5-8, 3-4 and 1-2 stores them as yyyymmdd, which sorts as text in date
            ' order.
            Call Texto_Numero(wwsNew(3)) : CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2) : wwsNew(3) = CampoNumero
            wwsNew(4) = FrmDEPx.txtDep_DataEntrega.Text
            Call Texto_Numero(wwsNew(4)) : CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2) : wwsNew(4) = CampoNumero
            ' DataEs keeps the delivery date for the "I=" value sent with the eSocial event.
            DataEs = wwsNew(4)
            ' The relation code is the first two characters of the selected degree entry. It also
            ' decides below whether eSocial is notified.
            wwsNew(5) = Mid(FrmDEPx.ListGrau.Text, 1, 2)
            wwsNew(6) = "0"
            wwsNew(7) = "0"
            wwsNew(8) = "0"
            wwsNew(9) = "0"
            wwsNew(10) = "0"

            If FrmDEPx.chkSexoM.CheckState = CheckState.Checked Then
                wwsNew(11) = "M"
            ElseIf FrmDEPx.chkSexoF.CheckState = CheckState.Checked Then
                wwsNew(11) = "F"
            End If

            wwsNew(12) = "N"
            wwsNew(13) = "N"
            If FrmDEPx.chkIRRF.CheckState = CheckState.Checked Then wwsNew(12) = "S"
            If FrmDEPx.chkSFam.CheckState = CheckState.Checked Then wwsNew(13) = "S"

            wwsNew(14) = HojeInvertido
            ' The hour and minute are cut from CStr(Now) at positions 12 and 15, which assumes a
            ' dd/MM/yyyy HH:mm:ss layout. The result is hhmm text.
            wwsNew(15) = RTrim(Mid(CStr(Now), 12, 2) & Mid(CStr(Now), 15, 2))

            wwsNew(16) = FrmDEPx.txtCPF.Text
            ' A blank CPF is stored as "0".
            If RTrim(wwsNew(16)) = "" Then wwsNew(16) = "0"

            wwsNew(17) = "0"
            wwsNew(18) = Str(Empresa_Codigo)

            If Opcao = "CAD_DEP_INC" Then
                ' Text typed by the user has its single quotes doubled so it stays inside its SQL
                ' literal. especial is always written as 'N'.
                SQLTEXTO = "INSERT INTO tabdep (situacao, registro, nome, datanasc, dataentrega, relacao, cartorio, numregistro, livro, folha, sexo, descir, descsf, especial, datainclusao, horainclusao, cpf, id_num, empresa) VALUES " &
                           "('" & wwsNew(0) & "','" & Replace(wwsNew(1), "'", "''") & "','" & Replace(wwsNew(2), "'", "''") & "','" & Replace(wwsNew(3), "'", "''") & "','" & Replace(wwsNew(4), "'", "''") & "','" & Replace(wwsNew(5), "'", "''") & "','" & wwsNew(7) & "','" & wwsNew(8) & "','" & wwsNew(9) & "','" & wwsNew(10) & "','" & wwsNew(11) & "','" & wwsNew(12) & "','" & wwsNew(13) & "','N','" & wwsNew(14) & "','" & wwsNew(15) & "','" & Replace(wwsNew(16), "'", "''") & "','" & wwsNew(17) & "','" & wwsNew(18) & "')"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn")

                ' A name longer than 30 characters was cut in tabdep, so the full name goes into a
                ' tabreg comment with op1 1 and op2 3. That entry is tied to the newest tabdep row
                ' read by acesso descending, which is expected to be the row just inserted.
                If Len(FrmDEPx.txtDep_Nome.Text) > 30 Then

                    Call Leitura_TabDEP(0, 0, "acesso DESC")

                    nTabREG = k
                    nTabREG = 0
                    xRow_DEP = xTabDEP.Rows(0)
                    wTabReg_Registro = xRow_DEP.Item("acesso")
                    wTabReg_Hora = RTrim(Mid(CStr(Now), 12, 2) & Mid(CStr(Now), 15, 2))
                    wTabReg_data1i = FolhaUSU_DataI
                    wTabReg_data1f = "0"
                    wTabReg_data2i = "0"
                    wTabReg_data2f = "0"
                    wTabReg_Motivo = 0
                    wTabReg_Ref1 = 0
                    wTabReg_campotxt16 = "0"
                    wTabReg_campotxt24 = "0"
                    wTabReg_OP1 = 1
                    wTabReg_OP2 = 3
                    wTabReg_Comentario = FrmDEPx.txtDep_Nome.Text

                    Call Gravacao_TabREG() : nTabREG = k

                End If

            ElseIf Opcao = "CAD_DEP_ALT" Then
                ' The update leaves situacao, registro and the inclusion date and hour untouched;
                ' only the editable columns are rewritten.
                SQLTEXTO = "UPDATE tabdep set nome = '" & Replace(wwsNew(2), "'", "''") & "' , datanasc = '" & Replace(wwsNew(3), "'", "''") & "' , dataentrega = '" & Replace(wwsNew(4), "'", "''") & "' , relacao = '" & Replace(wwsNew(5), "'", "''") & "' , cartorio = '" & wwsNew(7) & "' , numregistro = '" & wwsNew(8) & "' , livro = '" & wwsNew(9) & "' , folha = '" & wwsNew(10) & "' , sexo = '" & wwsNew(11) & "' , descir = '" & wwsNew(12) & "' , descsf = '" & wwsNew(13) & "' , cpf = '" & Replace(wwsNew(16), "'", "''") & "' , id_num = '" & wwsNew(17) & "' WHERE acesso = " & Str(Acesso_TabDEP)
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn")

                If Len(FrmDEPx.txtDep_Nome.Text) > 30 Then

                    ' Looks for this dependent's existing op1 1 / op2 3 entry. If one exists, its
                    ' comment gets the new full name; otherwise a new entry is written with the
                    ' same fields as on inclusion.
                    Call Leitura_TabREG(Acesso_TabDEP, "1", "3", "", "", "", "", "", "", "", "", "", "")

                    If xTabREG.Rows.Count > 0 Then

                        xRow_REG = xTabREG.Rows(0)
                        SQLTEXTO = "UPDATE tabreg set comentario = '" & Replace(FrmDEPx.txtDep_Nome.Text, "'", "''") & "' WHERE acesso = " & Str(xRow_REG.Item("acesso"))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")

                    Else
                        Call Leitura_TabDEP(0, 0, "acesso DESC")
                        xRow_DEP = xTabDEP.Rows(0)
                        wTabReg_Registro = Acesso_TabDEP
                        wTabReg_Hora = RTrim(Mid(CStr(Now), 12, 2) & Mid(CStr(Now), 15, 2))
                        wTabReg_data1i = FolhaUSU_DataI
                        wTabReg_data1f = "0"
                        wTabReg_data2i = "0"
                        wTabReg_data2f = "0"
                        wTabReg_Motivo = 0
                        wTabReg_Ref1 = 0
                        wTabReg_campotxt16 = "0"
                        wTabReg_campotxt24 = "0"
                        wTabReg_OP1 = 1
                        wTabReg_OP2 = 3
                        wTabReg_Comentario = FrmDEPx.txtDep_Nome.Text

                        Call Gravacao_TabREG()
                    End If
                End If
            End If
        End If


        'Envia para o eSocial - Eventos S-2205 / S-2306
        If Mid(FrmDEPx.ListGrau.Text, 1, 2) < "90" Then
            ' Runs only when the relation code sorts below "90" as text. Categories below 700
            ' queue event 2205 and all others 2306. A zero in ww1(2) after the check means no
            ' entry exists yet, so the ID is prepared and the event is recorded with the
            ' registration padded to 6 digits.
            If xRow_CAD.Item("esocial_tab01_categoria") < 700 Then
                Call Verifica_eSocial_Remessa_Existe("2205", xRow_CAD.Item("registro"), "", "", 0, 1)
                If ww1(2) = 0 Then
                    Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                    Call Preenche_eSocial_ID_Inicial("2205", CampoZero)
                    Call Gravacao_TabeSocial(wwsNew(1), "0", "2205", xRow_CAD.Item("registro"), "", "I=" & DataEs, "0")
                End If
            Else
                Call Verifica_eSocial_Remessa_Existe("2306", xRow_CAD.Item("registro"), "", "", 0, 1)
                If ww1(2) = 0 Then
                    Call ZeroAntes(xRow_CAD.Item("registro"), 6)
                    Call Preenche_eSocial_ID_Inicial("2306", CampoZero)
                    Call Gravacao_TabeSocial(wwsNew(1), "0", "2306", xRow_CAD.Item("registro"), "0", "I=" & DataEs, "0")
                End If
            End If
        End If

        'Saúde Dependente No Plano
        If Opcao = "CAD_DEP_INC" Then
            ' Runs only on inclusion, and only when a plan operator was picked; a label that still
            ' starts with "Clique" is the unchosen prompt.
            If Mid(FrmDEPx.lblPlanoSaude_Operadora.Text, 1, 6) <> "Clique" Then

                ' The newest tabdep row by acesso is taken as the dependent just inserted. Its
                ' acesso, padded to 6 digits, goes into ref3 to link the plan entry to it.
                Call Leitura_TabDEP(0, 0, "acesso DESC")
                If xTabDEP.Rows.Count > 0 Then
                    xRow_DEP = xTabDEP.Rows(0)
                End If

                wTabReg_Hora = RTrim(Mid(CStr(Now), 12, 2) & Mid(CStr(Now), 15, 2))
                ' op1 33, with op2 set to the first 6 characters of the operator label, marks the
                ' plan link. The registro is the employee's registration padded to 6 digits.
                wTabReg_OP1 = "33"
                wTabReg_OP2 = Mid(FrmDEPx.lblPlanoSaude_Operadora.Text, 1, 6)
                Call ZeroAntes(xRow_CAD.Item("registro"), 6) : wTabReg_Registro = CampoZero
                wTabReg_data1i = FolhaUSU_DataI
                wTabReg_data1f = "0"
                wTabReg_data2i = "0"
                wTabReg_data2f = "0"
                wTabReg_campotxt16 = ""
                wTabReg_campotxt24 = ""
                wTabReg_Ref1 = "0"
                wTabReg_Ref2 = "0"
                Call ZeroAntes(xRow_DEP.Item("acesso"), 6) : wTabReg_Ref3 = CampoZero
                wTabReg_Motivo = "0"
                wTabReg_esocial_lote = "0"
                wTabReg_esocial_recibo = "0"

                ' This insert is built here instead of through Gravacao_TabREG, and its folha
                ' column takes the first 6 characters of FolhaUSU_DataI.
                SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES "
                SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & wTabReg_campotxt16 & "','" & wTabReg_campotxt24 & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Replace(wTabReg_Comentario, "'", "''") & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
                Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

                Call PONTUA(Val(CampoNumero), 2)
                Call Gravacao_LOG(wwTimer3x, 0, "Plano Saúde Dependente: " & FrmDEPx.lblREG.Text & " Dependente: " & FrmDEPx.txtDep_Nome.Text & " Plano: " & FrmDEPx.lblPlanoSaude_Operadora.Text)

            End If
        End If

        Call BarraData(Mid(wwsNew(2), 1, 8), "I")
        ' w1 is the employee registration used as the key of the log entry.
        w1 = Val(Mid(FrmDEPx.lblREG.Text, 1, 8))

        If Opcao = "CAD_DEP_INC" Then
            Call Gravacao_LOG(wwTimer3x, w1, "Inclusão do Dependente: " & wwsNew(2) & " relativo ao funcionario " & FrmDEPx.lblREG.Text)
        ElseIf Opcao = "CAD_DEP_ALT" Then
            Call Gravacao_LOG(wwTimer3x, w1, "Alteração do Dependente: " & wwsNew(2) & " relativo ao funcionario " & FrmDEPx.lblREG.Text)
        ElseIf Opcao = "CAD_DEP_EXC" Then
            Call Gravacao_LOG(wwTimer3x, w1, "Exclusão do Dependente: " & wwsNew(2) & " relativo ao funcionario " & FrmDEPx.lblREG.Text)
        End If
        Call Limpa_Campos_FrmDEP()

        ' While an employee is being added, the dependent panel stays open for the next dependent.
        ' In every other flow its controls are hidden after saving.
        If Opcao1(ELop) <> "CAD_FUNCIONARIO_INC" Then
            FrmDEPx.GB1.Visible = False
            FrmDEPx.ListDep.Visible = False
            FrmDEPx.ListGrau.Visible = False
            FrmDEPx.lblListDep.Visible = False
            FrmDEPx.lblListGrau.Visible = False
            FrmDEPx.cmdGravar.Visible = False
        End If

        Call Pausa(1)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
