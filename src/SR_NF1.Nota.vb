''' <summary>
''' Arquivo de RPS (Nota Fiscal de Serviço) dos clientes listados em FrmNF1x.ListNF, no layout de
''' TypenfeH (registro 10), TypenfeD20 (20, um por cliente) e TypenfeT (90), uma linha por
''' registro no canal 31.  O prestador é o cliente 1 de TabCLI_NF, cujo Servico_Valor guarda o
''' número do último RPS (NF_RPS).
''' </summary>
Module SR_NF1

    ''' <summary>
    ''' Holds the path built by the header; the trailer only reports it in its closing message.
    ''' </summary>
    Private wNF_Arquivo As String = ""
    ''' <summary>
    ''' wNF_Qtd and wNF_Total are reset by the header, raised by each detail and written by the
    ''' trailer. The header must therefore run first, each detail after it, and the trailer once at
    ''' the end.
    ''' </summary>
    Private wNF_Qtd As Integer
    Private wNF_Total As Double

    Public Sub Gravacao_NF_Header()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_NF1 = Gravacao_NF_Header"

        Dim wCNPJ As String = Arquivo_Num(xRow_Cli_NF("cnpj_cpf"), 14)

        ' The name carries today's date and the time to the second. Output mode replaces any file
        ' that already has the same name.
        wNF_Arquivo = "C:\001\RPS_" & HojeInvertido & "_" & Format(Now, "HHmmss") & ".TXT"
        wNF_Qtd = 0 : wNF_Total = 0
        ' Frees channel 31 in case an earlier run left it open, before it is reopened for output.
        FileClose(31)
        FileOpen(31, wNF_Arquivo, OpenMode.Output)

        nfeH10.TipoRegistro = "10"
        nfeH10.VersaoArquivo = "003"
        ' Type "1" when Val of the first three characters of wCNPJ is 0, otherwise "2".
        nfeH10.Tipo_CNPJ = IIf(Val(Mid(wCNPJ, 1, 3)) = 0, "1", "2")
        nfeH10.CNPJ = wCNPJ
        nfeH10.InscMunicipal = Space(15)
        nfeH10.DataInicial = HojeInvertido
        nfeH10.DataFinal = HojeInvertido
        PrintLine(31, nfeH10.TipoRegistro & nfeH10.VersaoArquivo & nfeH10.Tipo_CNPJ & nfeH10.CNPJ & nfeH10.InscMunicipal & nfeH10.DataInicial & nfeH10.DataFinal)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Um RPS para o cliente wCodCli (xRow_Cli_NF), com o valor (colunas 11-20) e a descrição
    ''' (coluna 31 em diante) da linha selecionada de ListNF.
    ''' </summary>
    Public Sub Gravacao_NF_Detalhe(ByVal wCodCli As Integer)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_NF1 = Gravacao_NF_Detalhe"

        ' Both the header and each detail format cnpj_cpf from xRow_Cli_NF, so the caller must
        ' point that row at the right client before each call.
        Dim wCNPJ As String = Arquivo_Num(xRow_Cli_NF("cnpj_cpf"), 14)
        Dim wValor As Double
        Dim wNome As String = "CLIENTE " & CStr(wCodCli)

        ' Texto_NumeroTotal leaves its result in the shared CampoNumero, which is read on the next
        ' line. The amount comes from columns 11-20 of the currently selected ListNF line.
        Texto_NumeroTotal(Mid(FrmNF1x.ListNF.Text, 11, 10))
        wValor = Val(CampoNumero)

        SQLTEXTO = "SELECT * FROM TabCLI_Vendas WHERE CodigoCliente = ?"
        ACCESS_DATASET(SQLTEXTO, "TabCLI_Vendas", "VENDAS-COPIA10", wCodCli)
        ' With no sales row for the client, the name keeps its default of "CLIENTE " plus the
        ' code.
        If Not xTabCli_Vendas Is Nothing AndAlso xTabCli_Vendas.Rows.Count > 0 Then wNome = xTabCli_Vendas.Rows(0)("nome") & ""

        ' NF_RPS is raised before it is used, so each record gets the number after the last one
        ' stored. The three totals move together, once per detail.
        NF_RPS = NF_RPS + 1
        wNF_Qtd = wNF_Qtd + 1
        wNF_Total = wNF_Total + wValor

        nfeD20.TipoRegistro = "20"
        nfeD20.TipoDOC = "01"
        nfeD20.SerieDOC = Arquivo_Alfa("RPS", 5)
        nfeD20.NumeroDOC = Arquivo_Num(NF_RPS, 15)
        nfeD20.DataEmissao = HojeInvertido
        nfeD20.Status = "1"
        ' Unlike the header, a trimmed cnpj_cpf of 11 characters or fewer also counts as type "1".
        nfeD20.Tipo_CNPJ = IIf(Len(Trim(xRow_Cli_NF("cnpj_cpf") & "")) <= 11 Or Val(Mid(wCNPJ, 1, 3)) = 0, "1", "2")
        nfeD20.CNPJ = wCNPJ
        nfeD20.InscMunicial = Space(15)
        nfeD20.InscEstadual = Space(15)
        nfeD20.RazaoSocial = Arquivo_Alfa(wNome, 115)
        nfeD20.Endereco_Tipo = Space(3)
        nfeD20.Endereco_Rua = Space(125)
        nfeD20.Endereco_Numero = Space(10)
        nfeD20.Endereco_Complemento = Space(60)
        nfeD20.Endereco_Bairro = Space(72)
        nfeD20.Endereco_Cidade = Space(50)
        nfeD20.Endereco_Estado = Space(2)
        nfeD20.Endereco_CEP = Space(8)
        nfeD20.Telefone = Space(11)
        nfeD20.email = Left(LCase(Trim(xRow_Cli_NF("email") & "")) & Space(80), 80)
        nfeD20.TipoTributacao = "01"
        nfeD20.Onde_Cidade = Space(50)
        nfeD20.Onde_Estado = Space(2)
        nfeD20.Regime_Tributacao = "00"
        nfeD20.Opcao_Simples = "2"
        nfeD20.Incentivo_Cultural = "2"
        nfeD20.Lista_Servicos = "0107"
        nfeD20.CNAE = Space(20)
        nfeD20.Aliquota = New String("0"c, 5)
        ' CLng rounds to a whole number, with halves going to the even neighbour. For example,
        ' 150.5 gives 150 and 151.5 gives 152.
        nfeD20.Valor_Servico = Arquivo_Num(CLng(wValor), 15)
        nfeD20.Valor_Deducoes = New String("0"c, 15)
        nfeD20.Valor_Desconto_Condicinado = New String("0"c, 15)
        nfeD20.Valor_Desconto_InCondicinado = New String("0"c, 15)
        nfeD20.Valor_Desconto_COFINS = New String("0"c, 15)
        nfeD20.Valor_Desconto_CSLL = New String("0"c, 15)
        nfeD20.Valor_Desconto_INSS = New String("0"c, 15)
        nfeD20.Valor_Desconto_IRPJ = New String("0"c, 15)
        nfeD20.Valor_Desconto_PIS = New String("0"c, 15)
        nfeD20.Valor_Ret_Federais = New String("0"c, 15)
        nfeD20.Valor_ISS = New String("0"c, 15)
        nfeD20.Valor_ISS_Retido = New String("0"c, 15)
        nfeD20.Data_Competencia = Left(HojeInvertido & Space(15), 15)
        nfeD20.Codigo_Obra = Space(15)
        nfeD20.ART = Space(15)
        nfeD20.Substituicao_Serie = Space(5)
        nfeD20.Substituicao_NFe = Space(15)
        nfeD20.Brancos30 = Space(15)
        ' The description is everything from column 31 of the selected list line onward.
        nfeD20.Descricao_Servico = Arquivo_Alfa(Mid(FrmNF1x.ListNF.Text, 31), 955)

        ' The fields are joined with no separators, so the order of this concatenation is the
        ' record layout. Moving a field shifts every field after it.
        PrintLine(31, nfeD20.TipoRegistro & nfeD20.TipoDOC & nfeD20.SerieDOC & nfeD20.NumeroDOC & nfeD20.DataEmissao & nfeD20.Status & nfeD20.Tipo_CNPJ & nfeD20.CNPJ &
                  nfeD20.InscMunicial & nfeD20.InscEstadual & nfeD20.RazaoSocial & nfeD20.Endereco_Tipo & nfeD20.Endereco_Rua & nfeD20.Endereco_Numero & nfeD20.Endereco_Complemento &
                  nfeD20.Endereco_Bairro & nfeD20.Endereco_Cidade & nfeD20.Endereco_Estado & nfeD20.Endereco_CEP & nfeD20.Telefone & nfeD20.email & nfeD20.TipoTributacao &
                  nfeD20.Onde_Cidade & nfeD20.Onde_Estado & nfeD20.Regime_Tributacao & nfeD20.Opcao_Simples & nfeD20.Incentivo_Cultural & nfeD20.Lista_Servicos & nfeD20.CNAE &
                  nfeD20.Aliquota & nfeD20.Valor_Servico & nfeD20.Valor_Deducoes & nfeD20.Valor_Desconto_Condicinado & nfeD20.Valor_Desconto_InCondicinado & nfeD20.Valor_Desconto_COFINS &
                  nfeD20.Valor_Desconto_CSLL & nfeD20.Valor_Desconto_INSS & nfeD20.Valor_Desconto_IRPJ & nfeD20.Valor_Desconto_PIS & nfeD20.Valor_Ret_Federais & nfeD20.Valor_ISS &
                  nfeD20.Valor_ISS_Retido & nfeD20.Data_Competencia & nfeD20.Codigo_Obra & nfeD20.ART & nfeD20.Substituicao_Serie & nfeD20.Substituicao_NFe & nfeD20.Brancos30 &
                  nfeD20.Descricao_Servico)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Gravacao_NF_Trailler()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_NF1 = Gravacao_NF_Trailler"

        nfeT90.TipoRegistro = "90"
        ' The count is the number of detail calls made since the header.
        nfeT90.QtdLinhas20 = Arquivo_Num(wNF_Qtd, 8)
        ' The total is rounded once from the unrounded sum, so it can differ from the sum of the
        ' rounded detail values. For example, two values of 10.4 are written as 10 and 10, but the
        ' total is CLng(20.8) = 21.
        nfeT90.ValorTotalNF = Arquivo_Num(CLng(wNF_Total), 15)
        nfeT90.ValorTotalDeducoes = New String("0"c, 15)
        nfeT90.ValorTotalDesc_Cond = New String("0"c, 15)
        nfeT90.ValorTotalDesc_InCond = New String("0"c, 15)
        PrintLine(31, nfeT90.TipoRegistro & nfeT90.QtdLinhas20 & nfeT90.ValorTotalNF & nfeT90.ValorTotalDeducoes & nfeT90.ValorTotalDesc_Cond & nfeT90.ValorTotalDesc_InCond)
        ' The channel is closed before the message is shown, so the file is complete when the user
        ' is told where it is.
        FileClose(31)
        MsgBox("Arquivo de RPS gravado: " & wNF_Arquivo & vbLf & vbLf & Str(wNF_Qtd) & " Notas", MsgBoxStyle.Information, "Mensagem 19514: Geração da NF")

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
