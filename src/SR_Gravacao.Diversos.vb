Partial Module SR_Gravacao

    ' The company base's tables of the employees (by registro), which the cleanings of 9-2 empty.
    Private ReadOnly Limpeza_Tabelas As String() = {"tabcad", "tabreg", "tabmov", "tabtotal", "tabfix", "tabdep", "tabpensao", "tabmemo"}

    ''' <summary>
    ''' 9-2-1: the employees selected (mselREG) go with all their records (register, events,
    ''' movement, totals, fixed movement, dependants, pensions, calculation memory).
    ''' </summary>
    Public Sub Gravacao_Limpeza_Funcionarios()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Limpeza_Funcionarios"

        Call MSGBOX_ROTINA("1022", "TODOS os Registros (Cadastro, Eventos, Movimento e Totais) de " & CStr(ELselREG) & " Funcionário(s)")
        If Resposta = vbYes Then
            For z9 As Integer = 1 To ELselREG
                For Each wTabela As String In Limpeza_Tabelas
                    Call Gravacao_BANCODADOS("DELETE FROM " & wTabela & " WHERE registro = ?", wTabela, "FOLHAnnn", mselREG(z9))
                Next
                Call Gravacao_LOG(wwTimer3x, mselREG(z9), "Limpeza: o Funcionário e todos os seus Registros")
            Next
            Call MSGBOX_ROTINA("0090", "Limpeza de " & CStr(ELselREG) & " Funcionário(s)")
            ELselREG = 0
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 9-2-2: the company's employees and all their records (and the contributors' movement) go,
    ''' after a second confirmation; the company and its payroll months stay.
    ''' </summary>
    Public Sub Gravacao_Limpeza_Empresa()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Limpeza_Empresa"

        Call MSGBOX_ROTINA("1022", "TODOS os Funcionários e seus Registros da Empresa " & Empresa_Atual)
        If Resposta = vbYes Then
            Resposta = MsgBox("LIMPAR DEFINITIVAMENTE a Empresa " & Empresa_Atual & "?", vbYesNo + vbCritical + vbDefaultButton2, "Mensagem 10302 - CONFIRME NOVAMENTE COM CUIDADO")
        End If
        If Resposta = vbYes Then
            For Each wTabela As String In Limpeza_Tabelas.Concat({"tabcim"})
                Call Gravacao_BANCODADOS("DELETE FROM " & wTabela, wTabela, "FOLHAnnn")
            Next
            Call Gravacao_LOG(wwTimer3x, 0, "Limpeza da Empresa " & Empresa_Atual)
            Call MSGBOX_ROTINA("0090", "Limpeza da Empresa " & Empresa_Atual)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 9-2-3: the payroll of the month wMesAno (MM/AAAA) goes: its movement, totals, calculation
    ''' memory and its payrolls (tabfolhas); the events of the employees stay. The open payroll is
    ''' refused.
    ''' </summary>
    Public Sub Gravacao_Limpeza_Folha(ByVal wMesAno As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Limpeza_Folha"

        Dim wFolha As Long = Val(Mid(wMesAno, 4, 4) & Mid(wMesAno, 1, 2))
        If wFolha = FolhaUSU Then
            Call MSGBOX_ROTINA("2200", "A Folha ABERTA (" & wMesAno & ") NÃO pode ser Limpa")
        Else
            Call MSGBOX_ROTINA("1022", "Movimento, Totais e Memória da Folha " & wMesAno)
            If Resposta = vbYes Then
                For Each wTabela As String In {"tabmov", "tabtotal", "tabmemo", "tabcalculo", "tabfolhas"}
                    Call Gravacao_BANCODADOS("DELETE FROM " & wTabela & " WHERE folha = ?", wTabela, "FOLHAnnn", wFolha)
                Next
                Call Gravacao_LOG(wwTimer3x, 0, "Limpeza da Folha " & wMesAno)
                Call MSGBOX_ROTINA("0090", "Limpeza da Folha " & wMesAno)
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
