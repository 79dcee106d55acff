' Builds the fixed-width records of the SEFIP remittance. SEFIP_Alfa makes blank-padded text,
' SEFIP_Num makes zero-padded digits and SEFIP_Data makes day-month-year dates. Each
' Gravacao_SEFIP_REGnn fills one global structure and appends it with FilePut to file 30, which
' the caller must have opened. Before calling, the caller prepares xRow_EMP, xRow_CAD or xRow_CI,
' the base totals and Total. REG10 stores the company inscription, which REG20, REG30 and REG32
' repeat, so each company's REG10 must come first. SEFIP_Trabalhador builds the worker part shared
' by REG30, REG32 and the GRRF REG40.
Partial Module SR_FGTS84

    '----------------------------------------------------------------------------------------------
    ' Registros do arquivo SEFIP.RE (layout SEFIP 8.4, 360 posições + "*" na 360 + CR/LF), gravados
    ' pelo Gravacao_SEFIP no arquivo aberto em modo Random no número 30 (FilePut no próximo
    ' registro).  Campos alfanuméricos em maiúsculas sem acento alinhados à esquerda; numéricos
    ' com zeros à esquerda; datas DDMMAAAA; valores em centavos com 15 posições.
    '----------------------------------------------------------------------------------------------

    ' Inscrição (tipo e número) do último REG10, que os REG20/30/32 repetem.
    Dim wSEFIP_InscricaoTipo As String = "1"
    ''' <summary>
    ''' Empty until the first Gravacao_SEFIP_REG10 runs, so a REG20/30/32 written before that
    ''' carries an empty inscription number.
    ''' </summary>
    Dim wSEFIP_InscricaoNumero As String = ""

    ''' <summary>
    ''' Returns a left-aligned, blank-padded field of exactly wTamanho characters, cut on the right
    ''' when the text is longer.
    ''' </summary>
    Private Function SEFIP_Alfa(ByVal wTexto As Object, ByVal wTamanho As Integer) As String
        Dim wT As String = ""
        ' Nothing and DBNull become an empty string.
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then wT = CStr(wTexto)
        Troca_Cedilha_Acento(wT)
        ' The returned text is read from wwsNew(1), trimmed and upper-cased, after
        ' Troca_Cedilha_Acento runs on wT. Any caller that reads wwsNew(1) itself must do so
        ' before calling this.
        wT = UCase(Trim(wwsNew(1) & ""))
        ' A lone "0" counts as no value and gives an all-blank field.
        If wT = "0" Then wT = ""
        ' For example, "ABC" with size 5 gives "ABC  ", and with size 2 gives "AB".
        Return Left(wT & Space(wTamanho), wTamanho)
    End Function

    ''' <summary>
    ''' Returns exactly wTamanho digits. Every non-digit, including signs and separators, is
    ''' dropped; the rightmost digits are kept when there are too many; zeros fill on the left.
    ''' </summary>
    Private Function SEFIP_Num(ByVal wValor As Object, ByVal wTamanho As Integer) As String
        Dim wT As String = ""
        Dim i As Integer
        If Not (wValor Is Nothing OrElse IsDBNull(wValor)) Then
            ' Only the digit sequence survives, so "12.345-6" contributes "123456", and a
            ' fractional number loses its separator, so 12.5 becomes 125.
            For i = 1 To Len(CStr(wValor))
                If Mid(CStr(wValor), i, 1) >= "0" And Mid(CStr(wValor), i, 1) <= "9" Then wT = wT & Mid(CStr(wValor), i, 1)
            Next
        End If
        ' Overflow keeps the low-order digits, so "123456789" with size 6 gives "456789".
        If Len(wT) > wTamanho Then wT = Right(wT, wTamanho)
        ' "12.345-6" with size 8 gives "00123456". Nothing, DBNull or a value with no digits gives
        ' all zeros.
        Return New String("0"c, wTamanho - Len(wT)) & wT
    End Function

    ' AAAAMMDD -> DDMMAAAA; vazio ou zero -> brancos
    Private Function SEFIP_Data(ByVal wData As Object) As String
        ' Normalizes to eight digits first. A longer value keeps its last eight digits; a shorter
        ' one is zero-padded on the left, which shifts the day, month and year positions.
        Dim wD As String = SEFIP_Num(wData, 8)
        ' Empty, null or zero dates give eight blanks.
        If Val(wD) = 0 Then Return Space(8)
        ' Positions 7-8, 5-6 and 1-4 hold the day, month and year of the AAAAMMDD input.
        Return Mid(wD, 7, 2) & Mid(wD, 5, 2) & Mid(wD, 1, 4)
    End Function

    '----------------------------------------------------------------------------------------------
    ' REG00: responsável pelo arquivo (tabresp; sem responsável cadastrado, a própria empresa) e
    ' os dados do recolhimento escolhidos no Frm400 (405 competência, 406 modalidade, 407
    ' indicador FGTS, 408 data pagamento FGTS, 409 indicador INSS, 410 data pagamento INSS, 411
    ' código de recolhimento).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG00()
        ' Pushes onto the LocalPro trace stack. The matching pop is at the end, and each writer in
        ' this module follows the same pattern.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG00"

        ' The competência is derived only when the shared FGTS_Competencia is still empty, so a
        ' value set earlier wins.
        If RTrim(FGTS_Competencia & "") = "" Then
            Texto_Numero(Frm400x.lbl405b.Text)
            If Len(CampoNumero) >= 6 Then
                ' Label digits in MMAAAA order become AAAAMM, so "123456" gives "345612". Digits
                ' after the sixth are ignored.
                FGTS_Competencia = Mid(CampoNumero, 3, 4) & Mid(CampoNumero, 1, 2)
            Else
                ' With fewer than six digits, FolhaUSU is used as it is.
                FGTS_Competencia = CStr(FolhaUSU)
            End If
        End If

        FGTS00.CodREG = "00"
        FGTS00.Brancos51 = Space(51)
        FGTS00.TipoRemessa = "1"

        Leitura_TabRESP()
        ' Leitura_TabRESP leaves the responsible party in xRow_RESP and the count in QtdReg1_RESP.
        ' Without one, the company fills the same fields.
        If QtdReg1_RESP > 0 Then
            FGTS00.InscricaoTipo = SEFIP_Num(Preenche_Campo(xRow_RESP, "tipo"), 1)
            FGTS00.InscricaoNumero = SEFIP_Num(Preenche_Campo(xRow_RESP, "cnpj"), 14)
            FGTS00.RazaoSocialResponsavel = SEFIP_Alfa(Preenche_Campo(xRow_RESP, "nome"), 30)
            FGTS00.NomeContato = SEFIP_Alfa(Preenche_Campo(xRow_RESP, "contato"), 20)
            FGTS00.Endereco = SEFIP_Alfa(RTrim(Preenche_Campo(xRow_RESP, "endereco")) & " " & RTrim(Preenche_Campo(xRow_RESP, "numero")) & " " & RTrim(Preenche_Campo(xRow_RESP, "complemento")), 50)
            FGTS00.Bairro = SEFIP_Alfa(Preenche_Campo(xRow_RESP, "bairro"), 20)
            FGTS00.CEP = SEFIP_Num(Preenche_Campo(xRow_RESP, "cep"), 8)
            FGTS00.Cidade = SEFIP_Alfa(Preenche_Campo(xRow_RESP, "cidade"), 20)
            FGTS00.Estado = SEFIP_Alfa(Preenche_Campo(xRow_RESP, "estado"), 2)
            FGTS00.Telefone = SEFIP_Num(Preenche_Campo(xRow_RESP, "ddd") & Preenche_Campo(xRow_RESP, "fone"), 12)
            ' The e-mail bypasses SEFIP_Alfa, so it is lower-cased rather than upper-cased and
            ' does not go through Troca_Cedilha_Acento; it is padded or cut to 60.
            FGTS00.eMail = Left(LCase(Trim(Preenche_Campo(xRow_RESP, "email"))) & Space(60), 60)
        Else
            ' The company address read below from wwsNew(91) and wwsNew(2) to (7) is the one
            ' prepared by this call.
            Linha_Endereco_Empresa()
            FGTS00.InscricaoTipo = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj_tipo"), 1)
            FGTS00.InscricaoNumero = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj"), 14)
            FGTS00.RazaoSocialResponsavel = SEFIP_Alfa(Preenche_Campo(xRow_EMP, "razaosocial"), 30)
            FGTS00.NomeContato = SEFIP_Alfa(Preenche_Campo(xRow_EMP, "nomefantasia"), 20)
            FGTS00.Endereco = SEFIP_Alfa(RTrim(wwsNew(91)) & " " & RTrim(wwsNew(2)) & " " & RTrim(wwsNew(3)), 50)
            FGTS00.Bairro = SEFIP_Alfa(wwsNew(4), 20)
            FGTS00.CEP = SEFIP_Num(wwsNew(6), 8)
            FGTS00.Cidade = SEFIP_Alfa(wwsNew(5), 20)
            FGTS00.Estado = SEFIP_Alfa(wwsNew(7), 2)
            FGTS00.Telefone = SEFIP_Num(Preenche_Campo(xRow_EMP, "ddd") & Preenche_Campo(xRow_EMP, "telefone"), 12)
            FGTS00.eMail = Space(60)
        End If

        FGTS00.Competencia = SEFIP_Num(FGTS_Competencia, 6)
        ' Only the first three characters of the label are taken; they are then reduced to digits
        ' and zero-padded.
        FGTS00.CodRecolhimento = SEFIP_Num(Mid(Frm400x.lbl411b.Text, 1, 3), 3)
        ' Appending a space before Left guarantees one character even when the label is empty.
        FGTS00.IndicadorRecFGTS = Left(Frm400x.lbl407b.Text & " ", 1)
        FGTS00.Modalidade = Left(Frm400x.lbl406b.Text & " ", 1)
        FGTS00.DataRecFGTS = Space(8)
        Texto_Numero(Frm400x.lbl408b.Text)
        ' A date is taken only when the label yields exactly eight digits; otherwise the field
        ' stays blank.
        If Len(CampoNumero) = 8 Then FGTS00.DataRecFGTS = CampoNumero
        FGTS00.IndicadorRecINSS = Left(Frm400x.lbl409b.Text & " ", 1)
        FGTS00.DataRecINSS = Space(8)
        Texto_Numero(Frm400x.lbl410b.Text)
        If Len(CampoNumero) = 8 Then FGTS00.DataRecINSS = CampoNumero
        FGTS00.IndiceAtrasoINSS = Space(7)
        ' Fornecedor da folha = a própria empresa
        FGTS00.InscricaoTipoCOMSIST = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj_tipo"), 1)
        FGTS00.InscricaoNumeroCOMSIST = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj"), 14)
        FGTS00.Brancos18 = Space(18)
        FGTS00.FimLinha = "*"
        FGTS00.Final = vbCrLf
        FilePut(30, FGTS00)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' REG10: empresa (wCNPJ = CNPJ da empresa ou raiz + filial; com filial o endereço vem de
    ' xRow_Filial).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG10(ByVal wCNPJ As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG10"

        ' risco is divided by 100 here and multiplied by 10 below, so risco 200 gives 2 and an
        ' AliquotaRAT of "20".
        Dim wRisco As Double = Val(Preenche_Campo(xRow_EMP, "risco")) / 100

        ' These module fields are what REG20, REG30 and REG32 repeat until the next REG10.
        wSEFIP_InscricaoTipo = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj_tipo"), 1)
        wSEFIP_InscricaoNumero = SEFIP_Num(wCNPJ, 14)

        ' Both CNPJs are compared as 14 digits, so punctuation does not matter. The branch address
        ' is used only when they differ and xRow_Filial is set; otherwise the company address is
        ' used.
        If SEFIP_Num(wCNPJ, 14) <> SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj"), 14) And Not xRow_Filial Is Nothing Then
            Linha_Endereco_Filial()
        Else
            Linha_Endereco_Empresa()
        End If

        FGTS10.CodREG = "10"
        FGTS10.InscricaoTipo = wSEFIP_InscricaoTipo
        FGTS10.InscricaoNumero = wSEFIP_InscricaoNumero
        FGTS10.Zeros36 = New String("0"c, 36)
        FGTS10.RazaoSocial = SEFIP_Alfa(Preenche_Campo(xRow_EMP, "razaosocial"), 40)
        FGTS10.Endereco = SEFIP_Alfa(RTrim(wwsNew(91)) & " " & RTrim(wwsNew(2)) & " " & RTrim(wwsNew(3)), 50)
        FGTS10.Bairro = SEFIP_Alfa(wwsNew(4), 20)
        FGTS10.CEP = SEFIP_Num(wwsNew(6), 8)
        FGTS10.Cidade = SEFIP_Alfa(wwsNew(5), 20)
        FGTS10.Estado = SEFIP_Alfa(wwsNew(7), 2)
        FGTS10.Telefone = SEFIP_Num(Preenche_Campo(xRow_EMP, "ddd") & Preenche_Campo(xRow_EMP, "telefone"), 12)
        FGTS10.NovoEndereco = "N"
        FGTS10.CNAE = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnae"), 7)
        FGTS10.NovaCnae = "N"
        ' RAT com 1 decimal: 1% = 10, 2% = 20, 3% = 30
        FGTS10.AliquotaRAT = SEFIP_Num(CInt(wRisco * 10), 2)
        FGTS10.Centralizador = "0"
        If Val(Preenche_Campo(xRow_EMP, "simples")) = 2 Or Val(Preenche_Campo(xRow_EMP, "simples")) = 3 Then FGTS10.Simples = "2" Else FGTS10.Simples = "1"
        FGTS10.FPAS = SEFIP_Num(Preenche_Campo(xRow_EMP, "gps_fpas"), 3)
        ' Runs right before Total_Terceiros_SEFIP is read for the third-party code.
        Calculo_Total_Terceiros()
        FGTS10.CodigoTerceiros = SEFIP_Num(Total_Terceiros_SEFIP, 4)
        FGTS10.CodigoPagGPS = SEFIP_Num(Preenche_Campo(xRow_EMP, "gps_cod_pg"), 4)
        FGTS10.PercIsencaoFilantropia = SEFIP_Num(Preenche_Campo(xRow_EMP, "gps_filantropia"), 5)
        FGTS10.SalFamilia_Valor = New String("0"c, 15)
        FGTS10.SalMater_Valor = New String("0"c, 15)
        FGTS10.Contribuicao13Sal_Valor = New String("0"c, 15)
        FGTS10.IndicadorNegativo = "0"
        FGTS10.INSS13_Valor = New String("0"c, 14)
        FGTS10.BancoNumero = Space(3)
        FGTS10.BancoAgencia = Space(4)
        FGTS10.BancoConta = Space(9)
        FGTS10.Zeros45 = New String("0"c, 45)
        FGTS10.Brancos4 = Space(4)
        FGTS10.FimLinha = "*"
        FGTS10.Final = vbCrLf
        FilePut(30, FGTS10)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' REG12: informações adicionais do recolhimento da empresa; o valor das verbas de indicador
    ' 2 (Total, deixado por quem chama) vai como dedução do 13o salário de licença maternidade.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG12(ByVal wCNPJ As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG12"

        Dim wZeros15 As String = New String("0"c, 15)
        FGTS12.CodREG = "12"
        FGTS12.InscricaoTipo = SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj_tipo"), 1)
        ' Unlike REG10, this record does not store the inscription for later records.
        FGTS12.InscricaoNumero = SEFIP_Num(wCNPJ, 14)
        FGTS12.Zeros36 = New String("0"c, 36)
        ' Total is a shared value that the caller sets before this call. SEFIP_Num removes any
        ' sign or separator, so a fractional amount such as 12.5 would be written as 125.
        FGTS12.SalMaterMes13_Valor = SEFIP_Num(Total, 15)
        FGTS12.ReceitaEventos = wZeros15
        FGTS12.IndicadorOrigem = " "
        FGTS12.ProducaoRuralPF = wZeros15
        FGTS12.ProducaoRuralPJ = wZeros15
        FGTS12.ProcessoNumero = Space(11)
        FGTS12.ProcessoAno = Space(4)
        FGTS12.ProcessoVara = Space(5)
        FGTS12.PeriodoInicial = Space(6)
        FGTS12.PeriodoFinal = Space(6)
        FGTS12.Compensacao_Valor = wZeros15
        FGTS12.Compensacao_DataInicial = Space(6)
        FGTS12.Compensacao_DataFinal = Space(6)
        FGTS12.Zeros15a = wZeros15 : FGTS12.Zeros15b = wZeros15 : FGTS12.Zeros15c = wZeros15
        FGTS12.Zeros15d = wZeros15 : FGTS12.Zeros15e = wZeros15
        FGTS12.ParcelaFGTS_Cat01 = wZeros15
        FGTS12.ParcelaFGTS_Cat04 = wZeros15
        FGTS12.ParcelaFGTS_ValorRec = wZeros15
        FGTS12.Cooperativas_Valor_PG = wZeros15
        FGTS12.Zeros45 = New String("0"c, 45)
        FGTS12.Brancos6 = Space(6)
        FGTS12.FimLinha = "*"
        FGTS12.Final = vbCrLf
        FilePut(30, FGTS12)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' REG20: tomador de serviço do funcionário (xRow_CAD.tomadorw_*; cadastro em xTabTOMA linha
    ' ww1(54), -1 quando não achado).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG20()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG20"

        Dim wToma As System.Data.DataRow = Nothing
        ' Only an index inside xTabTOMA picks a row. A value of -1, or anything else out of range,
        ' leaves wToma as Nothing for the lookups below.
        If ww1(54) >= 0 And ww1(54) < xTabTOMA.Rows.Count Then wToma = xTabTOMA.Rows(CInt(ww1(54)))

        FGTS20.CodREG = "20"
        FGTS20.InscricaoTipo = wSEFIP_InscricaoTipo
        FGTS20.InscricaoNumero = wSEFIP_InscricaoNumero
        ' The tomador inscription comes from the employee row, not from wToma.
        FGTS20.Tomador_InscricaoTipo = SEFIP_Num(Preenche_Campo(xRow_CAD, "tomadorw_cnpj_tipo"), 1)
        FGTS20.Tomador_InscricaoNumero = SEFIP_Num(Preenche_Campo(xRow_CAD, "tomadorw_cnpj"), 14)
        FGTS20.Zeros21 = New String("0"c, 21)
        FGTS20.Tomador_Nome = SEFIP_Alfa(Preenche_Campo(wToma, "nome"), 40)
        FGTS20.Tomador_Endereco = SEFIP_Alfa(RTrim(Preenche_Campo(wToma, "endereco")) & " " & RTrim(Preenche_Campo(wToma, "numero")) & " " & RTrim(Preenche_Campo(wToma, "complemento")), 50)
        ' Bairro and cidade are stored as codes. The name is the text from position 10 of the
        ' matching mBairros or mCidades entry, and no match leaves the field blank.
        Acesso_Bairro1 = Val(Preenche_Campo(wToma, "bairro")) : Leitura_Unica_Encontra_BAIRRO()
        FGTS20.Tomador_Bairro = Space(20)
        If ELselBairro > 0 Then FGTS20.Tomador_Bairro = SEFIP_Alfa(Mid(mBairros(ELselBairro), 10), 20)
        FGTS20.Tomador_CEP = SEFIP_Num(Preenche_Campo(wToma, "cep"), 8)
        Acesso_Cidade1 = Val(Preenche_Campo(wToma, "cidade")) : Leitura_Unica_Encontra_CIDADE()
        FGTS20.Tomador_Cidade = Space(20)
        If ELselCidade > 0 Then FGTS20.Tomador_Cidade = SEFIP_Alfa(Mid(mCidades(ELselCidade), 10), 20)
        FGTS20.Tomador_Estado = SEFIP_Alfa(Preenche_Campo(wToma, "estado"), 2)
        FGTS20.Tomador_CodigoPagGPS = SEFIP_Num(Preenche_Campo(xRow_EMP, "gps_cod_pg"), 4)
        FGTS20.Tomador_SalFamilia_Valor = New String("0"c, 15)
        FGTS20.Tomador_INSS13_Valor = New String("0"c, 15)
        FGTS20.IndicadorNegativo = "0"
        FGTS20.INSS13_Valor = New String("0"c, 14)
        FGTS20.ValorRetencaoTServ = New String("0"c, 15)
        FGTS20.ValorFaturas = New String("0"c, 15)
        FGTS20.Zeros45 = New String("0"c, 45)
        FGTS20.Brancos42 = Space(42)
        FGTS20.FimLinha = "*"
        FGTS20.Final = vbCrLf
        FilePut(30, FGTS20)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Partes 1/123 dos REG30 e REG32 (inscrição, tomador, PIS, admissão, categoria, nome)
    Private Sub SEFIP_Trabalhador(ByRef wPIS As String, ByRef wAdmissao As String, ByRef wCategoria As String, ByRef wNome As String, ByRef wTomaTipo As String, ByRef wTomaNumero As String)
        ' All six results come back through ByRef parameters.
        wPIS = SEFIP_Num(Preenche_Campo(xRow_CAD, "pis"), 11)
        wAdmissao = SEFIP_Data(Preenche_Campo(xRow_CAD, "dataadmissao"))
        EvitaDUP_Qual_Categoria()
        ' The wwsNew(1) left by EvitaDUP_Qual_Categoria is read here, before the SEFIP_Alfa call
        ' on the next line, which also takes its result from wwsNew(1).
        wCategoria = SEFIP_Num(wwsNew(1), 2)
        wNome = SEFIP_Alfa(Preenche_Campo(xRow_CAD, "nome"), 70)
        wTomaTipo = " " : wTomaNumero = Space(14)
        ' The tomador inscription is filled only when wREC is 135, 150 or 155; otherwise the type
        ' is one blank and the number is fourteen blanks.
        If wREC = 135 Or wREC = 150 Or wREC = 155 Then
            wTomaTipo = SEFIP_Num(Preenche_Campo(xRow_CAD, "tomadorw_cnpj_tipo"), 1)
            wTomaNumero = SEFIP_Num(Preenche_Campo(xRow_CAD, "tomadorw_cnpj"), 14)
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' REG30: trabalhador de xRow_CAD com as bases ValorBaseFGTS, ValorBaseFGTS13 e
    ' ValorBaseFGTSAcidente somadas pelo Gravacao_SEFIP (ww1(84) = dias de férias já somados).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG30()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG30"

        Dim wPIS As String = "", wAdm As String = "", wCat As String = "", wNome As String = "", wTT As String = "", wTN As String = ""
        Dim z As Integer
        Dim wCBO As String = ""
        Dim wBase13 As Long = 0

        SEFIP_Trabalhador(wPIS, wAdm, wCat, wNome, wTT, wTN)

        ' The first matching function wins here. With no match, or no table, wCBO stays empty and
        ' the CBO below becomes "00000".
        If Not xtabFuncao Is Nothing Then
            For z = 0 To xtabFuncao.Rows.Count - 1
                If Val(Preenche_Campo(xtabFuncao.Rows(z), "acesso")) = Val(Preenche_Campo(xRow_CAD, "funcaow")) Then
                    wCBO = SEFIP_Num(Preenche_Campo(xtabFuncao.Rows(z), "cbo"), 6)
                    Exit For
                End If
            Next
        End If
        ' A base do 13o vai no mês da rescisão e na competência 13
        If Mid(FGTS_Competencia, 5, 2) = "13" Or (Preenche_Campo(xRow_CAD, "situacao") = "D" And Mid(Preenche_Campo(xRow_CAD, "datademissao"), 1, 6) = Mid(FolhaUSU_DataF, 1, 6)) Then
            ' Otherwise wBase13 stays 0, so Valor_BaseCalculo_Inss13 is all zeros while
            ' Valor_Remuneracao13 still carries ValorBaseFGTS13.
            wBase13 = ValorBaseFGTS13
        End If

        FGTS30.CodREG = "30"
        FGTS30.InscricaoTipo = wSEFIP_InscricaoTipo
        FGTS30.InscricaoNumero = wSEFIP_InscricaoNumero
        FGTS30.Tomador_InscricaoTipo = wTT
        FGTS30.Tomador_InscricaoNumero = wTN
        FGTS30.PIS = wPIS
        FGTS30.Data_Admissao = wAdm
        FGTS30.Categoria = wCat
        FGTS30.Nome = wNome
        FGTS30.Registro = SEFIP_Num(Preenche_Campo(xRow_CAD, "registro"), 11)
        FGTS30.CTPS_Numero = SEFIP_Num(Preenche_Campo(xRow_CAD, "ctps_numero"), 7)
        FGTS30.CTPS_Serie = SEFIP_Num(Preenche_Campo(xRow_CAD, "ctps_serie"), 5)
        FGTS30.Data_Opcao = wAdm
        FGTS30.Data_Nascimento = SEFIP_Data(Preenche_Campo(xRow_CAD, "datanascimento"))
        ' CBO 2002 (6 dígitos): o SEFIP leva "0" + a família (4 primeiros)
        FGTS30.CBO = "0" & Mid(wCBO & "0000", 1, 4)
        ' A zero or negative base gives all zeros, instead of a number with its minus sign
        ' stripped by SEFIP_Num.
        FGTS30.Valor_Remuneracao = SEFIP_Num(IIf(ValorBaseFGTS > 0, ValorBaseFGTS, 0), 15)
        FGTS30.Valor_Remuneracao13 = SEFIP_Num(IIf(ValorBaseFGTS13 > 0, ValorBaseFGTS13, 0), 15)
        FGTS30.Brancos2 = Space(2)
        FGTS30.Ocorrencia = Space(2)
        ' Ocorrencia stays blank unless agentenocivow is positive.
        If Val(Preenche_Campo(xRow_CAD, "agentenocivow")) > 0 Then FGTS30.Ocorrencia = SEFIP_Num(Preenche_Campo(xRow_CAD, "agentenocivow"), 2)
        FGTS30.Valor_INSS_Retido_MultiplosVinculos = New String("0"c, 15)
        FGTS30.Valor_BaseINSSAfastados = SEFIP_Num(IIf(ValorBaseFGTSAcidente > 0, ValorBaseFGTSAcidente, 0), 15)
        FGTS30.Valor_BaseCalculo_Inss13 = SEFIP_Num(IIf(wBase13 > 0, wBase13, 0), 15)
        FGTS30.Valor_BaseCalculo_Inss13_Variavel = New String("0"c, 15)
        FGTS30.Brancos98 = Space(98)
        FGTS30.FimLinha = "*"
        FGTS30.Final = vbCrLf
        FilePut(30, FGTS30)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' REG30 do Contribuinte Individual (xRow_CI) com a remuneração ValorBaseFGTS; com filial, a
    ' filial do movimento vem em wwsNew(30).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG30_CI()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG30_CI"

        FGTS30.CodREG = "30"
        FGTS30.InscricaoTipo = wSEFIP_InscricaoTipo
        FGTS30.InscricaoNumero = wSEFIP_InscricaoNumero
        ' When mPara1(1) is "S" and wwsNew(30) holds a positive branch number, the inscription
        ' becomes the first eight digits of the company CNPJ followed by the branch as six digits;
        ' branch 21, for example, adds "000021".
        If UCase(mPara1(1)) = "S" And Val(wwsNew(30)) > 0 Then
            FGTS30.InscricaoNumero = SEFIP_Num(Mid(SEFIP_Num(Preenche_Campo(xRow_EMP, "cnpj"), 14), 1, 8) & SEFIP_Num(wwsNew(30), 6), 14)
        End If
        FGTS30.Tomador_InscricaoTipo = " "
        FGTS30.Tomador_InscricaoNumero = Space(14)
        FGTS30.PIS = SEFIP_Num(Preenche_Campo(xRow_CI, "nit_pis"), 11)
        ' A contribuinte individual has no admission, CTPS, option or birth date, so those fields
        ' go blank.
        FGTS30.Data_Admissao = Space(8)
        FGTS30.Categoria = SEFIP_Num(Preenche_Campo(xRow_CI, "categoria"), 2)
        FGTS30.Nome = SEFIP_Alfa(Preenche_Campo(xRow_CI, "nome"), 70)
        FGTS30.Registro = SEFIP_Num(Preenche_Campo(xRow_CI, "acesso"), 11)
        FGTS30.CTPS_Numero = Space(7)
        FGTS30.CTPS_Serie = Space(5)
        FGTS30.Data_Opcao = Space(8)
        FGTS30.Data_Nascimento = Space(8)
        ' Same CBO rule as REG30: "0" followed by the first four of the six digits.
        FGTS30.CBO = "0" & Mid(SEFIP_Num(Preenche_Campo(xRow_CI, "cbo"), 6), 1, 4)
        FGTS30.Valor_Remuneracao = SEFIP_Num(IIf(ValorBaseFGTS > 0, ValorBaseFGTS, 0), 15)
        FGTS30.Valor_Remuneracao13 = New String("0"c, 15)
        FGTS30.Brancos2 = Space(2)
        FGTS30.Ocorrencia = Space(2)
        ' Remuneração em outras empresas (movimentos com CNPJ), somada em ww1(123): ocorrência 05
        If ww1(123) > 0 Then FGTS30.Ocorrencia = "05"
        FGTS30.Valor_INSS_Retido_MultiplosVinculos = New String("0"c, 15)
        FGTS30.Valor_BaseINSSAfastados = New String("0"c, 15)
        FGTS30.Valor_BaseCalculo_Inss13 = New String("0"c, 15)
        FGTS30.Valor_BaseCalculo_Inss13_Variavel = New String("0"c, 15)
        FGTS30.Brancos98 = Space(98)
        FGTS30.FimLinha = "*"
        FGTS30.Final = vbCrLf
        FilePut(30, FGTS30)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Código de movimentação da SEFIP/GRRF do motivo da rescisão (tabtabx 508).
    Private Function SEFIP_Codigo_Movimento(ByVal wMotivo As Integer) As String
        ' Any motive not listed, including 0 from an empty field, returns "L".
        Select Case wMotivo
            Case 10 : Return "H"
            Case 11, 14, 20 : Return "I1"
            Case 17 : Return "I2"
            Case 12 : Return "I3"
            Case 90 : Return "I5"
            Case 13, 21 : Return "J"
            Case 30 : Return "N2"
            Case 31 : Return "N1"
            Case 40 : Return "M"
            Case 60 : Return "S2"
            Case 62, 64 : Return "S3"
            Case 70, 72, 76, 78 : Return "U1"
            Case 73, 74 : Return "U3"
            Case Else : Return "L"
        End Select
    End Function

    '----------------------------------------------------------------------------------------------
    ' REG32: movimentação do trabalhador de xRow_CAD.  wMov = "A" + código (2) + data AAAAMMDD
    ' (afastamento: data do início, vai o dia anterior; retorno Z*: data do retorno, vai o último
    ' dia afastado) ou "D" = rescisão (código pelo motivo de demissão, data da demissão).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG32(ByVal wMov As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG32"

        Dim wPIS As String = "", wAdm As String = "", wCat As String = "", wNome As String = "", wTT As String = "", wTN As String = ""
        Dim wCodigo As String
        Dim wData As String
        Dim wIndicador As String = " "

        SEFIP_Trabalhador(wPIS, wAdm, wCat, wNome, wTT, wTN)

        ' Only the first character selects the branch; anything other than "D" is parsed as an "A"
        ' movement.
        If Mid(wMov, 1, 1) = "D" Then
            wCodigo = SEFIP_Codigo_Movimento(Val(Preenche_Campo(xRow_CAD, "motivodemissao")))
            wData = SEFIP_Data(Preenche_Campo(xRow_CAD, "datademissao"))
            ' Rescisões com FGTS rescisório: o recolhimento já foi feito pela GRRF
            If wCodigo = "I1" Or wCodigo = "I2" Or wCodigo = "I3" Or wCodigo = "I5" Or wCodigo = "L" Then wIndicador = "S"
        Else
            ' Characters 2-3 hold the code. They are trimmed so that a one-character code is
            ' padded back to two below.
            wCodigo = RTrim(Mid(wMov, 2, 2))
            ' Year, month and day come from positions 4-7, 8-9 and 10-11. AddDays(-1) crosses
            ' month and year boundaries, so day 01 yields the last day of the previous month.
            Dim d As Date = DateSerial(Val(Mid(wMov, 4, 4)), Val(Mid(wMov, 8, 2)), Val(Mid(wMov, 10, 2)))
            wData = d.AddDays(-1).ToString("ddMMyyyy")
        End If

        FGTS32.CodREG = "32"
        FGTS32.InscricaoTipo = wSEFIP_InscricaoTipo
        FGTS32.InscricaoNumero = wSEFIP_InscricaoNumero
        FGTS32.Tomador_InscricaoTipo = wTT
        FGTS32.Tomador_InscricaoNumero = wTN
        FGTS32.PIS = wPIS
        FGTS32.Data_Admissao = wAdm
        FGTS32.Categoria = wCat
        FGTS32.Nome = wNome
        ' Pads the code to two characters, so "H" becomes "H ".
        FGTS32.CodigoMOV = Left(wCodigo & "  ", 2)
        FGTS32.DataMOV = wData
        ' Stays blank for "A" movements; it is "S" only for the rescission codes tested above.
        FGTS32.IndicadorRecFGTS = wIndicador
        FGTS32.Brancos225 = Space(225)
        FGTS32.FimLinha = "*"
        FGTS32.Final = vbCrLf
        FilePut(30, FGTS32)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' REG90: totalizador do arquivo (51 noves)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_SEFIP_REG90()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_FGTS84 = Gravacao_SEFIP_REG90"

        FGTS90.CodREG = "90"
        ' Fifty-one nines followed by 306 blanks fill the record up to the end marker.
        FGTS90.Marca9 = New String("9"c, 51)
        FGTS90.Brancos306 = Space(306)
        FGTS90.FimLinha = "*"
        FGTS90.Final = vbCrLf
        FilePut(30, FGTS90)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
