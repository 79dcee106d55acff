Partial Module SR_Gravacao

    '----------------------------------------------------------------------------------------------
    ' Registros do cadastro dos funcionários pela tela de preferências (Frm400x), para os
    ' funcionários escolhidos nas linhas 2 e 3.
    '----------------------------------------------------------------------------------------------

    ''' <summary>
    ''' 1-2-4-A: a data da aposentadoria da linha 5 (já conferida por Teste_Erro_Aposentadoria) no
    ''' histórico de cada funcionário escolhido (tabreg 1/245, data1i).
    ''' </summary>
    Public Sub Gravacao_Aposentadoria()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Aposentadoria"

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Selecione o(s) Funcionário(s)")
        Else
            Call Texto_NumeroTotal(Frm400x.lbl405b.Text)
            Dim wData As String = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            For z9 As Integer = 1 To ELselREG
                SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, campotxt24, empresa) VALUES (?,?,?,?,?,1,245,?,'0','APOSENTADORIA',?)"
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, mselREG(z9), FolhaUSU, wData, Val(Empresa_Codigo))
                Call Gravacao_LOG(wwTimer3x, mselREG(z9), "Aposentadoria em " & Frm400x.lbl405b.Text)
            Next
            If ERRO <> "E" Then Call MSGBOX_ROTINA("0090", "Aposentadoria Registrada:" & Str(ELselREG) & " Funcionário(s)")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 1-3-5-1: o plano de saúde da linha 6 vinculado, desde o início da folha, aos dependentes
    ''' escolhidos na linha 5 (mselDEP) ou a todos os dependentes ativos dos funcionários escolhidos
    ''' (tabreg 33: op2 o plano, ref1 o dependente), como o cálculo (Calculo_Plano_Saude) e o
    ''' cancelamento (1-3-5-2) os leem.
    ''' </summary>
    Public Sub Gravacao_PlanoSaude_Dependentes()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_PlanoSaude_Dependentes"

        Dim wPlano As Integer = Val(Mid(Frm400x.lbl406b.Text, 1, 6))
        Dim wEscolhidos As New List(Of Integer)
        Dim wQtd As Integer = 0

        If Mid(Frm400x.lbl405b.Text, 1, 2) <> "**" Then
            For z9 As Integer = 1 To ELselDEP : wEscolhidos.Add(Val(Mid(mselDEP(z9), 1, 6))) : Next
        End If

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Selecione o(s) Funcionário(s)")
        ElseIf wPlano = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha na Linha 6 o Plano de Saúde")
        Else
            For z9 As Integer = 1 To ELselREG
                Call Leitura_TabDEP(0, mselREG(z9), "nome")
                For Each wDep As DataRow In xTabDEP.Rows
                    If Preenche_Campo(wDep, "situacao") = "D" Then Continue For
                    If wEscolhidos.Count > 0 And Not wEscolhidos.Contains(Val(wDep("acesso") & "")) Then Continue For
                    SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, ref1, empresa) VALUES (?,?,?,?,?,33,?,?,'0',?,?)"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, mselREG(z9), FolhaUSU, wPlano, FolhaUSU_DataI, wDep("acesso"), Val(Empresa_Codigo))
                    Call Gravacao_LOG(wwTimer3x, mselREG(z9), "Plano de Saúde " & Frm400x.lbl406b.Text & " para o Dependente " & RTrim(wDep("nome") & ""))
                    wQtd += 1
                Next
            Next
            If ERRO <> "E" Then Call MSGBOX_ROTINA("0090", "Plano de Saúde Vinculado:" & Str(wQtd) & " Dependente(s)")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 1-2-4-X: a função da linha 37 e o horário da linha 38 (os que foram escolhidos) passam a ser
    ''' os de cada funcionário escolhido, com o anterior e o novo no histórico, como as mudanças
    ''' 1-2-4 de um em um (tabreg 1/1 e 1/101: ref1 o anterior, ref2 o novo).
    ''' </summary>
    Public Sub Gravacao_Multiplas_Mudancas()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Multiplas_Mudancas"

        Dim wMudancas As New List(Of String())
        If Val(Mid(Frm400x.lbl437b.Text, 1, 6)) > 0 Then wMudancas.Add({"funcao", "1", CStr(Val(Mid(Frm400x.lbl437b.Text, 1, 6))), "Função"})
        If Val(Mid(Frm400x.lbl438b.Text, 1, 6)) > 0 Then wMudancas.Add({"horario", "101", CStr(Val(Mid(Frm400x.lbl438b.Text, 1, 6))), "Horário"})

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Selecione o(s) Funcionário(s)")
        ElseIf wMudancas.Count = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha a Nova Função (Linha F) ou o Novo Horário (Linha H)")
        Else
            For z9 As Integer = 1 To ELselREG
                Call Leitura_TABCAD_1REG(mselREG(z9))
                If ERRO = "E" Then ERRO = "" : Continue For
                For Each wMudanca As String() In wMudancas
                    SQLTEXTO = "UPDATE tabcad SET " & wMudanca(0) & " = ?, " & wMudanca(0) & "w = ? WHERE registro = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", wMudanca(2), wMudanca(2), mselREG(z9))
                    SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, ref1, ref2, os, empresa) VALUES (?,?,?,?,?,1,?,?,'0',?,?,?,?)"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, Registros_Hora(), AcessoFixo_TabUSU, mselREG(z9), FolhaUSU, Val(wMudanca(1)), FolhaUSU_DataI,
                                             Val(Preenche_Campo(xRow_CAD, wMudanca(0) & "w")), wMudanca(2), nOS, Val(Empresa_Codigo))
                    Call Gravacao_LOG(wwTimer3x, mselREG(z9), wMudanca(3) & " de " & Preenche_Campo(xRow_CAD, wMudanca(0) & "w") & " para " & wMudanca(2))
                Next
            Next
            If ERRO <> "E" Then Call MSGBOX_ROTINA("0090", "Mudanças Gravadas:" & Str(ELselREG) & " Funcionário(s)")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
