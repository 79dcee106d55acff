Partial Module SR_Gravacao

    ' Text of a fixed field of the specials' files: without accents, in capitals, cut or filled
    ' with blanks to wTamanho.
    Private Function Especial_Texto(ByVal wTexto As Object, ByVal wTamanho As Integer) As String
        Troca_Cedilha_Acento(UCase(Trim(wTexto & "")))
        Return Left(wwsNew(1) & Space(wTamanho), wTamanho)
    End Function

    ''' <summary>
    ''' SODEXO (7-9-4): the order of the meal vouchers of the employees chosen in lines 2 and 3 (or
    ''' all the active ones), the value of line 10 each, in C:\Lannelor\ARQUIVOS\SODEXO: the header
    ''' (client code of line 8, kind of order of line 9, dates of delivery and credit of lines 6
    ''' and 7), the company as the place of delivery, one record an employee and the trailer.
    ''' </summary>
    Public Sub Gravacao_SODEXO()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_SODEXO"

        Dim wTabCAD As DataTable
        Dim wValor As Long
        Dim wQtd As Integer = 0

        Call Texto_NumeroTotal(Frm400x.lbl410b.Text)
        wValor = Val(CampoNumero)
        Arquivo = "C:\Lannelor\ARQUIVOS\SODEXO_" & Empresa_Codigo & "_" & HojeInvertido & ".TXT"
        FileClose(30)
        If System.IO.File.Exists(Arquivo) Then Kill(Arquivo)
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(SODEXO4))

        SODEXO0.TipoRegistro = "0"
        Call ZeroAntes(Val(Frm400x.lbl408b.Text), 8) : SODEXO0.CodigoCliente = CampoZero
        SODEXO0.RazaoSocial = Especial_Texto(xRow_EMP("razaosocial"), 40)
        SODEXO0.NumeroPedido = Mid(HojeInvertido, 3, 6)
        SODEXO0.MesAno4 = Mid(FolhaUSU_DataI, 5, 2) & Mid(FolhaUSU_DataI, 1, 4)
        SODEXO0.ValorFixo5 = "005"
        Call ZeroAntes(Val(Mid(Frm400x.lbl409b.Text, 1, 1)), 3) : SODEXO0.Tipo_Pedido = CampoZero
        SODEXO0.Brancos1 = " "
        SODEXO0.DataGeracaoArquivo = HOJE
        Call Texto_NumeroTotal(Frm400x.lbl406b.Text) : SODEXO0.DataEntrega = Left(CampoNumero & "00000000", 8)
        Call Texto_NumeroTotal(Frm400x.lbl407b.Text) : SODEXO0.DataCredito = Left(CampoNumero & "00000000", 8)
        SODEXO0.NumSeq = "000001"
        SODEXO0.VersaoArquivo = "05"
        SODEXO0.Brancos529 = Space(529)
        SODEXO0.Brancos371 = Space(371)
        SODEXO0.Final = vbCrLf
        FilePut(30, SODEXO0)

        ' The company is the place of delivery.
        Call Linha_Endereco_Empresa()
        SODEXO3.TipoRegistro = "3"
        SODEXO3.Brancos6 = Space(6)
        SODEXO3.CodigoCC = Left(Empresa_Codigo & Space(18), 18)
        SODEXO3.Brancos12 = Space(12)
        SODEXO3.NomeCC = Especial_Texto(xRow_EMP("nomefantasia"), 35)
        SODEXO3.Brancos5 = Space(5)
        SODEXO3.NomeResponsavelCC = Space(20)
        SODEXO3.Brancos14 = Space(14)
        SODEXO3.TipoLogradouro = Space(6)
        SODEXO3.Logradouro = Especial_Texto(wwsNew(91), 40)
        SODEXO3.NumeroLogradouro = Especial_Texto(wwsNew(2), 8)
        SODEXO3.Complemento = Especial_Texto(wwsNew(3), 20)
        SODEXO3.Bairro = Especial_Texto(wwsNew(4), 15)
        SODEXO3.Brancos5a = Space(5)
        SODEXO3.Cidade = Especial_Texto(wwsNew(5), 20)
        SODEXO3.Brancos10 = Space(10)
        SODEXO3.Estado = Especial_Texto(wwsNew(7), 2)
        Call Texto_NumeroTotal(wwsNew(6)) : SODEXO3.CEP = Left(CampoNumero & "00000000", 8)
        SODEXO3.Brancos384 = Space(384)
        SODEXO3.Brancos371 = Space(371)
        SODEXO3.Final = vbCrLf
        FilePut(30, SODEXO3)

        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro", "tabcad", "FOLHAnnn")
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If ELselREG > 0 And Not mselREG.Skip(1).Take(ELselREG).Contains(Val(xRow_CAD("registro"))) Then Continue For
            Call Leitura_TabFuncao(Val(xRow_CAD("funcaow") & ""))
            wwsNew(120) = ""
            If Acesso_TabFUN > 0 Then wwsNew(120) = xRow_Funcao("nome") & ""
            Call Linha_Endereco_Tabreg(1)
            SODEXO4 = New SODEXOColaborador
            SODEXO4.TipoRegistro = "4"
            SODEXO4.Brancos36 = Space(36)
            Call ZeroAntes(xRow_CAD("registro"), 10) : SODEXO4.Matricula = CampoZero
            SODEXO4.NomeFuncionario = Especial_Texto(xRow_CAD("nome"), 40)
            SODEXO4.Brancos1 = " "
            Call Texto_NumeroTotal(xRow_CAD("datanascimento")) : SODEXO4.DataNascimento = Mid(CampoNumero, 7, 2) & Mid(CampoNumero, 5, 2) & Mid(CampoNumero, 1, 4)
            Call ZeroAntes(Val(xRow_CAD("cpf") & ""), 11) : SODEXO4.CPF = CampoZero
            SODEXO4.Sexo = Especial_Texto(xRow_CAD("sexo"), 1)
            SODEXO4.CodigoProduto = "001"
            SODEXO4.CodigoForma = "001"
            SODEXO4.QtdTaloes = "00000"
            SODEXO4.QtdCheques_Talao = "00"
            Call ZeroAntes(wValor, 12) : SODEXO4.ValorFacial = CampoZero
            SODEXO4.Branco14a = Space(14) : SODEXO4.Branco24 = Space(24) : SODEXO4.FaixaSal = "00" : SODEXO4.Branco68 = Space(68)
            SODEXO4.RG_Numero = Especial_Texto(xRow_CAD("id_num"), 10)
            SODEXO4.RG_Digito = Space(2)
            SODEXO4.RG_Estado = Space(2)
            Call Texto_NumeroTotal(xRow_CAD("id_data")) : SODEXO4.RG_DataEmissao = Left(Mid(CampoNumero, 7, 2) & Mid(CampoNumero, 5, 2) & Mid(CampoNumero, 1, 4) & "00000000", 8)
            SODEXO4.RG_OrgaoEmissor = Especial_Texto(xRow_CAD("id_orgao"), 6)
            SODEXO4.Branco14 = Space(14)
            SODEXO4.TipoLogradouro = Space(6)
            SODEXO4.Logradouro = Especial_Texto(wwsNew(91), 40)
            SODEXO4.NumeroLogradouro = Especial_Texto(wwsNew(2), 7)
            SODEXO4.Complemento = Especial_Texto(wwsNew(3), 20)
            SODEXO4.Bairro = Especial_Texto(wwsNew(4), 15)
            SODEXO4.Brancos5a = Space(5)
            SODEXO4.Cidade = Especial_Texto(wwsNew(5), 20)
            SODEXO4.Brancos10 = Space(10)
            SODEXO4.Estado = Especial_Texto(wwsNew(7), 2)
            Call Texto_NumeroTotal(wwsNew(6)) : SODEXO4.CEP = Left(CampoNumero & "00000000", 8)
            SODEXO4.NomeMAE = Especial_Texto(xRow_CAD("nomemae"), 40)
            SODEXO4.EstadoCivil = Especial_Texto(xRow_CAD("estadocivil"), 1)
            SODEXO4.eMail = Left(Replace(wwsNew(11), "***", "") & Space(50), 50)
            SODEXO4.DDD = Left(Mid(wwsNew(10), 1, 2) & Space(4), 4)
            SODEXO4.Telefone = Left(Mid(wwsNew(10), 3) & Space(8), 8)
            SODEXO4.Cargo = Especial_Texto(wwsNew(120), 40)
            SODEXO4.SIC_Curitiba = Space(16)
            SODEXO4.Brancos128 = Space(128)
            SODEXO4.QtdDiasUteis = "000"
            SODEXO4.Brancos94 = Space(94)
            SODEXO4.Final = vbCrLf
            FilePut(30, SODEXO4)
            wQtd += 1
        Next

        SODEXO9.TipoRegistro = "9"
        SODEXO9.Brancos628 = Space(628)
        SODEXO9.Brancos371 = Space(371)
        SODEXO9.Final = vbCrLf
        FilePut(30, SODEXO9)
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "SODEXO: " & Str(wQtd) & " Funcionário(s) em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Amount in cents as text with two decimals and comma, right-aligned in wTamanho.
    Private Function Especial_Valor(ByVal wValor As Double, ByVal wTamanho As Integer) As String
        Return Format(wValor / 100, "0.00").Replace(".", ",").PadLeft(wTamanho)
    End Function

    ''' <summary>
    ''' Argos / Gestor Financeiro (7-9-2): the net pay of this payroll of the employees chosen in
    ''' lines 2 and 3 (or all) as payables of the financial system, in C:\Lannelor\ARQUIVOS: a
    ''' document (C) an employee, due on the payroll's last day, its apportionment (R) to his cost
    ''' centre, and the trailer (T) with the count and the total.
    ''' </summary>
    Public Sub Gravacao_GestorFin()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_GestorFin"

        Dim wTabTotal As DataTable
        Dim wQtd As Integer = 0
        Dim wTotal As Double = 0

        Arquivo = "C:\Lannelor\ARQUIVOS\GESTORFIN_" & Empresa_Codigo & "_" & CStr(FolhaUSU) & ".TXT"
        FileClose(30)
        If System.IO.File.Exists(Arquivo) Then Kill(Arquivo)
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(ArgosFSegC))

        Call Leitura_TabTotal(0, FolhaUSU, 0, FolhaUSU_Tipo, "registro")
        wTabTotal = xTabTOTAL
        For Each wRow As DataRow In wTabTotal.Rows
            If ELselREG > 0 And Not mselREG.Skip(1).Take(ELselREG).Contains(Val(wRow("registro"))) Then Continue For
            If Val(wRow("valor_liquido") & "") <= 0 Then Continue For
            Call ZeroAntes(wRow("registro"), 6)
            ArgosFSegC.TipoSeg = "C "
            ArgosFSegC.TipoDoc = Left("FOLHA" & Space(20), 20)
            ArgosFSegC.Documento = Especial_Texto(CampoZero & " " & Frm200.Menus_Nome(wRow("registro")), 20)
            Call BarraData(HojeInvertido, "I") : ArgosFSegC.DataEmissao = wd
            ArgosFSegC.DataVencimento = FolhaUSU_DataF_Barras
            ArgosFSegC.Valor = Especial_Valor(wRow("valor_liquido"), 29)
            ArgosFSegC.Empresa = Right(Empresa_Codigo, 2)
            ArgosFSegC.Final = vbCrLf
            FilePut(30, ArgosFSegC)
            ArgosFSegR.TipoSeg = "R "
            ArgosFSegR.CentroCusto = Especial_Texto(wRow("centrocusto"), 20)
            ArgosFSegR.Valor = Especial_Valor(wRow("valor_liquido"), 29)
            ArgosFSegR.Percentual = Especial_Valor(10000, 21)
            ArgosFSegR.Brancos21 = Space(21)
            ArgosFSegR.Final = vbCrLf
            FilePut(30, ArgosFSegR)
            wQtd += 1
            wTotal += Val(wRow("valor_liquido") & "")
        Next
        ArgosFSegT.TipoSeg = "T "
        Call ZeroAntes(wQtd * 2 + 1, 6) : ArgosFSegT.QtdLinhasArquivo = CampoZero
        Call ZeroAntes(wQtd, 14) : ArgosFSegT.QtdLancamentos = CampoZero
        ArgosFSegT.TotalArquivo = Especial_Valor(wTotal, 29)
        ArgosFSegT.Brancos42 = Space(42)
        ArgosFSegT.Final = vbCrLf
        FilePut(30, ArgosFSegT)
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "Gestor Financeiro: " & Str(wQtd) & " Lançamento(s) em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
