Partial Module SR_Print

    ' ======================================================================================
    ' Linhas dos Relatórios.  Cada linha vai para mLinhas(ELmLinhas); FrmPRINTx.PrintDoc1
    ' imprime de mLinhas(1) até mLinhas(ELmLinhas). Nas colunas 1 a 200 fica o texto e a partir
    ' da coluna 201 os códigos de controle (tamanho da letra, cor ...). Uma linha com ". ." na
    ' coluna 121 é QUEBRA DE PÁGINA.
    ' ======================================================================================

    Public Const Marca_Nova_Pagina As String = ". ."

    ''' <summary>
    ''' Abre a próxima linha (vazia) em mLinhas(ELmLinhas). Com Cabec0 = 0 (início da listagem), ou
    ''' Cabec0 = 1 e a página cheia (Qtd_Linhas_Papel), escreve antes o cabeçalho (Cabec1, Cabec2 e
    ''' Cabec3); Linha_Atual_Pagina = 999 força uma nova página. Outros valores de Cabec0 (9, 999,
    ''' -1) são relatórios que fazem o seu próprio cabeçalho.
    ''' </summary>
    Public Sub Nova_Linha()
        Dim wLimite As Integer = Qtd_Linhas_Papel
        If wLimite <= 0 Then wLimite = 95

        If Cabec0 = 0 Or (Cabec0 = 1 And Linha_Atual_Pagina >= wLimite) Or Linha_Atual_Pagina >= 999 Then
            If ELmLinhas > 0 Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            End If
            Linha_Atual_Pagina = 0
            If Cabec0 = 0 Or Cabec0 = 1 Then
                Cabec0 = 1
                Pagina += 1
                Call Nova_Linha_Cabecalho()
            End If
        End If

        ELmLinhas += 1
        Linha_Atual_Pagina += 1
        mLinhas(ELmLinhas) = ""
    End Sub

    Private Sub Nova_Linha_Cabecalho()
        Dim wTracos As String = Linha_Tracos & ""
        If RTrim(wTracos) = "" Then wTracos = New String("-"c, 132)
        Dim wEmpresa As String = RTrim(Campo_Texto(xRow_EMP, "razaosocial"))
        Dim wDireita As String = "Página:" & Format(Pagina, "0000")
        Cabecalho_Linha(wEmpresa & Space(Math.Max(2, 132 - Len(wEmpresa) - Len(wDireita))) & wDireita)
        wDireita = "Emissão: " & Format(Now, "dd/MM/yyyy HH:mm")
        Dim wTitulo As String = RTrim(Cabec1 & "")
        Cabecalho_Linha(wTitulo & Space(Math.Max(2, 132 - Len(wTitulo) - Len(wDireita))) & wDireita)
        Cabecalho_Linha(wTracos)
        If RTrim(Cabec2 & "") <> "*" And RTrim(Cabec2 & "") <> "" Then Cabecalho_Linha(Cabec2)
        If RTrim(Cabec3 & "") <> "*" And RTrim(Cabec3 & "") <> "" Then Cabecalho_Linha(Cabec3)
        If (RTrim(Cabec2 & "") <> "*" And RTrim(Cabec2 & "") <> "") Or (RTrim(Cabec3 & "") <> "*" And RTrim(Cabec3 & "") <> "") Then Cabecalho_Linha(wTracos)
    End Sub

    Private Sub Cabecalho_Linha(wTexto As String)
        ELmLinhas += 1
        Linha_Atual_Pagina += 1
        mLinhas(ELmLinhas) = wTexto
    End Sub

    ''' <summary>
    ''' Linhas em branco entre um registro e outro da listagem (a opção "0 - SEM ESPAÇO", "1",
    ''' "2" ... escolhida no Frm400).
    ''' </summary>
    Public Sub Linhas_Entre_Registros(wQtdLinhas As Integer)
        For z As Integer = 1 To wQtdLinhas
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
        Next
    End Sub

    ''' <summary>
    ''' Contorno da linha atual: "|" na coluna 1 (wComeco = "S") e na coluna wPosicaoFinal. O
    ''' texto é afastado wEspacos colunas da borda, ou centralizado com wCentraliza = "S". Os
    ''' códigos de controle da coluna 201 em diante são mantidos.
    ''' </summary>
    Public Sub Linha_I_noFinal(wComeco As String, wEspacos As Integer, wPosicaoFinal As Integer, wCentraliza As String)
        Dim wLinha As String = mLinhas(ELmLinhas) & ""
        Dim wControle As String = Mid(wLinha, 201)
        Dim wTexto As String = RTrim(Mid(wLinha, 1, 200))
        Dim wLargura As Integer = wPosicaoFinal - 2

        If UCase(wCentraliza) = "S" Then
            wTexto = Trim(wTexto.Trim("|"c))
            wTexto = Space(Math.Max(0, (wLargura - Len(wTexto)) \ 2)) & wTexto
        ElseIf UCase(wComeco) = "S" Then
            If Mid(wTexto, 1, 1) = "|" Or Mid(wTexto, 1, 1) = " " Then wTexto = Mid(wTexto, 2)
            wTexto = Space(Math.Max(0, wEspacos)) & wTexto
        End If

        If UCase(wComeco) = "S" Then
            wTexto = "|" & Mid(wTexto.PadRight(wLargura), 1, wLargura)
        Else
            wTexto = Mid(wTexto.PadRight(wPosicaoFinal - 1), 1, wPosicaoFinal - 1)
        End If
        wTexto = wTexto & "|"

        If wControle <> "" Then wTexto = wTexto.PadRight(200) & wControle
        mLinhas(ELmLinhas) = wTexto
    End Sub

    ''' <summary>
    ''' Linha para assinatura: wLinhasAntes linhas em branco, a linha de data (wData diferente de
    ''' "N") e assinatura a partir da coluna wColuna e, embaixo, o nome de quem assina
    ''' ("FUNCIONARIO" = o funcionário de xRow_CAD, "EMPRESA" = a razão social). wContorno = "S"
    ''' põe as bordas "|" até a coluna wPosicaoFinal.
    ''' </summary>
    Public Sub Linha_Assinatura(wQuem As String, wLinhasAntes As Integer, wColuna As Integer, wData As String, wContorno As String, wPosicaoFinal As Integer)
        Dim wNome As String = wQuem
        If UCase(wQuem) = "FUNCIONARIO" And xRow_CAD IsNot Nothing Then wNome = "Assinatura do Funcionário: " & RTrim(Campo_Texto(xRow_CAD, "nome"))
        If UCase(wQuem) = "EMPRESA" And xRow_EMP IsNot Nothing Then wNome = "Assinatura da Empresa: " & RTrim(Campo_Texto(xRow_EMP, "razaosocial"))

        Dim wDataTraco As String = ""
        Dim wDataTexto As String = ""
        If UCase(wData) <> "N" Then
            wDataTraco = "_____/_____/_________" & Space(5)
            wDataTexto = "       Data" & Space(15)
        End If

        For z As Integer = 1 To wLinhasAntes
            Call Nova_Linha()
            If UCase(wContorno) = "S" Then Linha_I_noFinal("S", 0, wPosicaoFinal, "N")
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(wColuna) & wDataTraco & New String("_"c, 50)
        If UCase(wContorno) = "S" Then Linha_I_noFinal("S", 0, wPosicaoFinal, "N")
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(wColuna) & wDataTexto & wNome
        If UCase(wContorno) = "S" Then Linha_I_noFinal("S", 0, wPosicaoFinal, "N")
    End Sub

    ' ======================================================================================
    ' ENDEREÇOS.  As três rotinas deixam o endereço em partes e na linha inteira:
    '   wwsNew(91) = logradouro   wwsNew(2) = número   wwsNew(3) = complemento
    '   wwsNew(4)  = bairro       wwsNew(5) = cidade   wwsNew(6) = CEP "99999-999"
    '   wwsNew(7)  = UF           wwsNew(1) = endereço completo numa linha
    ' e ELselBairro / ELselCidade apontando para mBairros / mCidades.
    ' ======================================================================================

    ''' <summary>
    ''' Endereço da Empresa (xRow_EMP).
    ''' </summary>
    Public Sub Linha_Endereco_Empresa()
        ELLocal += 1 : LocalPro(ELLocal) = "srPRINT = Linha_Endereco_Empresa"
        Endereco_Monta(Campo_Texto(xRow_EMP, "endereco"), Campo_Texto(xRow_EMP, "numero"), Campo_Texto(xRow_EMP, "complemento"),
                       Campo_Texto(xRow_EMP, "bairro"), Campo_Texto(xRow_EMP, "cidade"), Campo_Texto(xRow_EMP, "cep"), Campo_Texto(xRow_EMP, "estado"), 0)
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Endereço da Filial (xRow_Filial).
    ''' </summary>
    Public Sub Linha_Endereco_Filial()
        ELLocal += 1 : LocalPro(ELLocal) = "srPRINT = Linha_Endereco_Filial"
        Endereco_Monta(Campo_Texto(xRow_Filial, "endereco"), Campo_Texto(xRow_Filial, "numero"), Campo_Texto(xRow_Filial, "complemento"),
                       Campo_Texto(xRow_Filial, "bairro"), Campo_Texto(xRow_Filial, "cidade"), Campo_Texto(xRow_Filial, "cep"), Campo_Texto(xRow_Filial, "estado"), 0)
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Endereço do Funcionário de xRow_CAD, no último registro TABREG op1 = 1 / op2 = 61 (lido
    ''' em xTabREG6). Também deixa o telefone (DDD + número, até 11 dígitos) em wwsNew(10) e o
    ''' e-mail em wwsNew(11) ("***" quando não há). wModo = 1 é para arquivos: sem acentos, em
    ''' maiúsculas e cortado nas larguras dos campos (logradouro 33, bairro 20, cidade 20).
    ''' </summary>
    Public Sub Linha_Endereco_Tabreg(wModo As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "srPRINT = Linha_Endereco_Tabreg"

        Dim wComentario As String = ""
        Dim k1 As Short = nTabREG
        nTabREG = 6
        Leitura_TabREG(xRow_CAD("registro"), "1", "61", "", "", "", "", "", "", "", "", "", "data1i DESC, acesso DESC")
        nTabREG = k1
        If xTabREG6.Rows.Count > 0 Then
            xRow_REG6 = xTabREG6.Rows(0)
            wComentario = Campo_Texto(xRow_REG6, "comentario")
        End If

        Endereco_Monta(Mid(wComentario, 1, 40), Mid(wComentario, 41, 6), Mid(wComentario, 47, 20), Mid(wComentario, 67, 6),
                       Mid(wComentario, 73, 6), Mid(wComentario, 79, 8), Mid(wComentario, 87, 2), wModo)
        ' For the eSocial writers: the street type (the first word of the street) and the city's
        ' 7-digit code (columns 41-47 of mCidades).
        wwsNew(92) = Split(wwsNew(91) & " ", " ")(0)
        wwsNew(95) = ""
        If ELselCidade > 0 Then wwsNew(95) = Trim(Mid(mCidades(ELselCidade), 41, 7))

        wwsNew(10) = Trim(Mid(wComentario, 89, 2)) & Trim(Mid(wComentario, 91, 8))
        If Trim(Mid(wComentario, 91, 8)) = "" Then wwsNew(10) = Trim(Mid(wComentario, 89, 2)) & Trim(Mid(wComentario, 99, 9))
        wwsNew(11) = Trim(Mid(wComentario, 108))
        If wwsNew(11) = "" Then wwsNew(11) = "***"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Function Campo_Texto(wLinha As DataRow, wColuna As String) As String
        If wLinha Is Nothing Then Return ""
        If Not wLinha.Table.Columns.Contains(wColuna) Then Return ""
        If IsDBNull(wLinha(wColuna)) Then Return ""
        Return CStr(wLinha(wColuna))
    End Function

    Private Sub Endereco_Monta(wRua As String, wNumero As String, wComplemento As String, wBairro As String, wCidade As String, wCEP As String, wUF As String, wModo As Integer)
        wComplemento = Trim(wComplemento)
        If wComplemento = "0" Or wComplemento = "*" Then wComplemento = ""

        Acesso_Bairro1 = CInt(Val(wBairro))
        Localiza_Bairro()
        Dim wNomeBairro As String = ""
        If ELselBairro > 0 Then wNomeBairro = RTrim(Mid(mBairros(ELselBairro), 10, 30))

        Acesso_Cidade1 = CInt(Val(wCidade))
        Localiza_CIDADE()
        Dim wNomeCidade As String = ""
        If ELselCidade > 0 Then wNomeCidade = RTrim(Mid(mCidades(ELselCidade), 10, 30))

        Dim wDigCEP As String = New String((wCEP & "").Where(AddressOf Char.IsDigit).ToArray())
        Dim wCEPTexto As String = ""
        If Val(wDigCEP) > 0 Then wCEPTexto = Mid(wDigCEP.PadLeft(8, "0"c), 1, 5) & "-" & Mid(wDigCEP.PadLeft(8, "0"c), 6, 3)

        wwsNew(91) = Trim(wRua)
        wwsNew(2) = Trim(wNumero)
        wwsNew(3) = wComplemento
        wwsNew(4) = wNomeBairro
        wwsNew(5) = wNomeCidade
        wwsNew(6) = wCEPTexto
        wwsNew(7) = Trim(wUF)

        If wModo = 1 Then
            Troca_Cedilha_Acento(UCase(wwsNew(91))) : wwsNew(91) = Mid(wwsNew(1), 1, 33)
            Troca_Cedilha_Acento(UCase(wwsNew(3))) : wwsNew(3) = wwsNew(1)
            Troca_Cedilha_Acento(UCase(wwsNew(4))) : wwsNew(4) = Mid(wwsNew(1), 1, 20)
            Troca_Cedilha_Acento(UCase(wwsNew(5))) : wwsNew(5) = Mid(wwsNew(1), 1, 20)
            wwsNew(7) = UCase(wwsNew(7))
        End If

        Dim wLinha As String = wwsNew(91)
        If wwsNew(2) <> "" Then wLinha = wLinha & ", " & wwsNew(2)
        If wwsNew(3) <> "" Then wLinha = wLinha & " - " & wwsNew(3)
        If wwsNew(4) <> "" Then wLinha = wLinha & " - " & wwsNew(4)
        If wwsNew(5) <> "" Then wLinha = wLinha & " - " & wwsNew(5)
        If wwsNew(7) <> "" Then wLinha = wLinha & "/" & wwsNew(7)
        If wwsNew(6) <> "" Then wLinha = wLinha & "  CEP: " & wwsNew(6)
        wwsNew(1) = wLinha
    End Sub

End Module
