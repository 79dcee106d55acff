''' <summary>
''' The licence notices and the release-key entry points. The keys themselves are not part of
''' this build: every decoder, generator and control number here refuses.
''' </summary>
Partial Module SR_EvitaDUP

    Public Sub EvitaDUP_lblLimite_Preenche()
        Call BarraData(xRow_CLI("datafinal"), "I")
        Frm200x.lblLimite.Text = "Lannelor Liberado até " & wd
        If wd = "" Then Frm200x.lblLimite.Text = "Lannelor SEM Licença (NÃO Registrado)"
    End Sub

    Public Sub EvitaDUP_Aviso_de_DataLimite_Atingida_ClienteAtivo()
        Call BarraData(xRow_CLI("datafinal"), "I")
        MsgBox("A Data Limite da sua Licença (" & wd & ") foi atingida." & vbLf & vbLf & "Observe o Botão Simular e/ou Contratar ou pelo Menu 9-C", MsgBoxStyle.Exclamation, "AVISO 12001:  Data Limite da Licença Atingida")
    End Sub

    Public Sub EvitaDUP_Aviso_de_DataLimite_Atingida_Cliente999999()
        MsgBox("Lannelor ainda NÃO registrado (Cliente 999999)." & vbLf & vbLf & "Contrate a sua Licença pelo Menu 9-C para continuar", MsgBoxStyle.Exclamation, "AVISO 12002:  Lannelor NÃO Registrado")
    End Sub

    ' Release keys are refused: the decoder leaves no date and no client, so its caller
    ' answers "Senha não é para este cliente".
    Public Sub Codigo_Senha_Data_Empresas_Funcionarios_DECODIFICACAO(wSenha As String)
        wwsNew(1) = "" : wwsNew(2) = "" : wwsNew(3) = "" : wwsNew(4) = ""
    End Sub

    Public Sub Codigo_Senha_Data_Empresas_Funcionarios_GRAVADOR()
        MsgBox("Senha de Liberação NÃO aceita", MsgBoxStyle.Critical, "Mensagem 10433: - Senha de Liberação com Erros")
    End Sub

    Public Sub Codigo_Senha_Data_Empresas_Funcionarios_GERADOR(wAno As String, wEmpresas As Integer, wFuncionarios As Integer, wCliente As String)
        wwsNew(1) = ""
        MsgBox("Geração de Senhas de Liberação NÃO disponível", MsgBoxStyle.Critical, "SENHA CANCELADA")
    End Sub

    ' Control numbers are refused: 0 matches no licence.
    Public Sub Numero_Controle_CLIENTE(wCliente As String, wDataFinal As String, wEmpresas As Integer, wFuncionarios As Integer)
        ww1(0) = 0
    End Sub

    Public Sub Numero_Controle_EMPRESA(wCNPJ As String, wTipo As String)
        ww1(0) = 0
    End Sub

    Public Sub Autenticacao_Decodificacao(wLacre As String)
        MsgBox("Autenticação NÃO conferida:  " & wLacre, MsgBoxStyle.Critical, "Mensagem 10434: Autenticação")
        ERRO = "E"
    End Sub
End Module
