' Builds and writes a CNAB 240 credit file to file number 30, one fixed-length record per FilePut.
' Gravacao_BANCO_Credito drives the run: it picks the paying bank and writes the file header and
' lot header. It then writes a segment A and a segment B for each paid employee, followed by the
' lot trailer and the file trailer. The segment routines share NumSeq, which numbers the records,
' and three module totals, which the trailers report. Segments P and Q build billing-title records
' (due date, interest, payer) on the same sequence. Each routine pushes its name into LocalPro at
' ELLocal on entry and pops it on exit, never letting ELLocal go below zero.
Option Strict Off
Option Explicit On

Partial Module SR_Gravacao

    ''' <summary>
    ''' Records counted into the lot: each segment A and B adds one, and the lot trailer adds
    ''' itself. The file trailer reports this count plus two. As a Short it can hold at most 32767.
    ''' </summary>
    Dim TotalQtdRegsLote As Short
    ''' <summary>
    ''' Sum of the values written in segments A and P, reported zero-padded to 18 digits in the lot
    ''' trailer.
    ''' </summary>
    Dim TotalValorLote As Double
    ''' <summary>
    ''' Same sums as the lot total. Gravacao_BANCO_Credito resets it before the header, and the file
    ''' trailer formats it with PONTUA for the closing message.
    ''' </summary>
    Dim TotalValorTotal As Double

    ''' <summary>
    ''' Writes the address segment B for the employee in xRow_CAD, right after that employee's
    ''' segment A. It adds one record to the lot count but no value.
    ''' </summary>
    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoB()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoB"

        ' ZeroAntes leaves its padded result in CampoZero, which the next assignment reads; bank
        ' 33 becomes "033".
        ZeroAntes(nBanco, 3)

        CNAB240SegB.Banco = CampoZero
        CNAB240SegB.Lote = "0001"
        CNAB240SegB.TipoRegistro = "3"

        ' NumSeq is shared by segments B, P and Q, so the record sequence runs across them.
        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        CNAB240SegB.NumSEQ = CampoZero

        CNAB240SegB.CodSegmento = "B"
        CNAB240SegB.Branco3 = "   "

        CNAB240SegB.TipoIncricao = "1"
        ' An 11-digit CPF becomes 14 characters with the three leading zeros.
        CNAB240SegB.CPF = "000" + RTrim(xRow_CAD("cpf"))

        If Opcao <> "NF" Then
            ' Linha_Endereco_Tabreg fills wwsNew with the address while nTabREG is 6; nTabREG is
            ' put back to 0 at once.
            nTabREG = 6 : Leitura_Unica_TABREG6 = 2 : Call Linha_Endereco_Tabreg(1) : nTabREG = 0

            CNAB240SegB.Rua = wwsNew(91)
            ' For bank 104 the house number is zero-padded to 5 digits; other banks take it as read.
            If nBanco = 104 Then ZeroAntes(Val(wwsNew(2)), 5) Else CampoZero = wwsNew(2)
            CNAB240SegB.Numero = CampoZero
            CNAB240SegB.Complemento = wwsNew(3)
            CNAB240SegB.Bairro = wwsNew(4)
            CNAB240SegB.Cidade = wwsNew(5)
            ' Drops the sixth character, the separator: "50000-123" gives "50000123".
            CNAB240SegB.CEP = Mid(wwsNew(6), 1, 5) & Mid(wwsNew(6), 7, 3)
            CNAB240SegB.Estado = wwsNew(7)
        Else
            nTabREG = 6 : Leitura_Unica_TABREG6 = 2 : Call Linha_Endereco_Tabreg(1) : nTabREG = 0

            CNAB240SegB.Rua = wwsNew(91)
            If nBanco = 104 Then ZeroAntes(Val(wwsNew(2)), 5) Else CampoZero = wwsNew(2)
            CNAB240SegB.Numero = CampoZero
            CNAB240SegB.Complemento = wwsNew(3)
            CNAB240SegB.Bairro = wwsNew(4)
            CNAB240SegB.Cidade = wwsNew(5)
            CNAB240SegB.CEP = Mid(wwsNew(6), 1, 5) & Mid(wwsNew(6), 7, 3)
            CNAB240SegB.Estado = wwsNew(7)
        End If

        ' Default filler: 8 spaces, five 15-character blocks and 30 spaces, 8 + 75 + 30 = 113. For
        ' banks 33 and 104 the blocks are zeros instead of spaces.
        CampoNumero = Space(8)
        CampoZero = Space(15)
        If nBanco = 33 Or nBanco = 104 Then CampoZero = "000000000000000"

        If nBanco = 33 Or nBanco = 104 Then
            Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
            wd = CampoNumero
        End If

        CNAB240SegB.Brancos113 = CampoNumero & CampoZero & CampoZero & CampoZero & CampoZero & CampoZero & Space(30)

        If nBanco = 33 Then
            wwsNew(16) = CampoNumero
            ' Bank 33 layout: date, five zero blocks, "0000", 11 spaces, "00000", 10 spaces; with
            ' an 8-digit date that is 8 + 75 + 4 + 11 + 5 + 10 = 113.
            CNAB240SegB.Brancos113 = wd & CampoZero & CampoZero & CampoZero & CampoZero & CampoZero & "0000" & Space(11) & "00000" & Space(10)
        End If

        k = 0
        ' k marks particular client and company pairs that get a special layout below.
        If F10Cliente = 1535 And Val(Empresa_Atual) = 2 Then k = 1
        If F10Cliente = 316 And Val(Empresa_Atual) = 1 Then k = 1
        If F10CliN = 1490 Then k = 1

        If k = 1 Then
            ' For those clients, bank 237 gets the same zero-filled layout as bank 33; the
            ' assignment at the end replaces the one just before it.
            If nBanco = 237 Then
                CampoNumero = Space(8)
                CampoZero = Space(15)
                CampoZero = "000000000000000"

                Call Texto_NumeroTotal(Frm400x.lbl406b.Text)
                wd = CampoNumero

                CNAB240SegB.Brancos113 = CampoNumero & CampoZero & CampoZero & CampoZero & CampoZero & CampoZero & Space(30)

                wwsNew(16) = CampoNumero
                CNAB240SegB.Brancos113 = wd & CampoZero & CampoZero & CampoZero & CampoZero & CampoZero & "0000" & Space(11) & "00000" & Space(10)
            End If
        End If

        CNAB240SegB.Final = vbCrLf
        TotalQtdRegsLote = TotalQtdRegsLote + 1

        ' FilePut writes the whole fixed-length structure to file number 30, which must already be
        ' open.
        FilePut(30, CNAB240SegB)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Segment A, the credit of one employee (xRow_CAD) in his account (tabcad banco_*w) of the
    ''' paying bank: the value (cents) in ww1(101), the date of the credit of line 6.
    ''' </summary>
    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoA()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoA"

        ZeroAntes(nBanco, 3)
        CNAB240SegA.Banco = CampoZero
        CNAB240SegA.Lote = "0001"
        CNAB240SegA.TipoRegistro = "3"

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        CNAB240SegA.NumSEQ = CampoZero
        CNAB240SegA.CodSegmento = "A"
        CNAB240SegA.TipoMov = "0"
        CNAB240SegA.CodInstrucaoMOV = "00"
        ' Credit in an account of the paying bank itself.
        CNAB240SegA.CamaraCompensacao = "000"
        ' Concatenating "" makes a null field read as empty, so Val gives 0 instead of failing.
        ZeroAntes(Val(xRow_CAD("banco_numerow") & ""), 3)
        CNAB240SegA.Banco1 = CampoZero
        Texto_NumeroTotal(xRow_CAD("banco_agenciaw"))
        ZeroAntes(Val(CampoNumero), 5)
        ' Agency padded to 5 digits plus its first check character, or a space: agency "123" with
        ' an empty check digit gives "00123 ".
        wwsNew(1) = CampoZero & Left(Trim(xRow_CAD("banco_agenciadvw") & "") & " ", 1)
        Texto_NumeroTotal(xRow_CAD("banco_contaw"))
        ZeroAntes(Val(CampoNumero), 12)
        ' 6 agency characters + 12 account digits + 1 check character + 1 space = 20; account
        ' "4567" with check "8" gives "000000004567" then "8 ".
        CNAB240SegA.Agencia_Conta = wwsNew(1) & CampoZero & Left(Trim(xRow_CAD("banco_contadacw") & "") & " ", 1) & " "
        ' The converted name comes back in wwsNew(1), overwriting the agency text. That is why
        ' Agencia_Conta must be built before this call.
        Troca_Cedilha_Acento(UCase(Trim(xRow_CAD("nome") & "")))
        ' Pads with spaces, then cuts to exactly 30 characters, so long names are truncated.
        CNAB240SegA.Nome = Left(wwsNew(1) & Space(30), 30)
        ZeroAntes(xRow_CAD("registro"), 6)
        ' Registration padded to 6 digits, then filled with spaces to 20.
        CNAB240SegA.NumDOC = Left(CampoZero & Space(20), 20)
        Texto_NumeroTotal(Frm400x.lbl406b.Text)
        ' Digits of the credit date, zero-filled on the right if fewer than 8.
        CNAB240SegA.DataPAG = Left(CampoNumero & "00000000", 8)
        CNAB240SegA.MoedaTipo = "BRL"
        CNAB240SegA.MoedaQTD = New String("0"c, 15)
        ZeroAntes(ww1(101), 15)
        CNAB240SegA.ValorPG = CampoZero
        ' Our number, real date and value (the bank's), information and purposes.
        CNAB240SegA.Brancos95 = Space(20) & "00000000" & New String("0"c, 15) & Space(52)
        CNAB240SegA.Avisa = "0"
        CNAB240SegA.Brancos10 = Space(10)
        CNAB240SegA.Final = vbCrLf

        ' These running totals are what the lot trailer and the file trailer write, so each
        ' segment A must pass through here exactly once.
        TotalQtdRegsLote = TotalQtdRegsLote + 1
        TotalValorLote = TotalValorLote + ww1(101)
        TotalValorTotal = TotalValorTotal + ww1(101)

        FilePut(30, CNAB240SegA)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Crédito na Conta (7-1-1): the CNAB 240 file of the paying bank of line 5 (the company's
    ''' account of tabreg 25) in the folder of line 7 (the name of line 11), with a segment A and
    ''' the address segment B for each employee (lines 2 and 3, or all) whose account is in that
    ''' bank and who has the net pay of line 9 (1 payroll, 2 vacations, 4 and 5 the advances of
    ''' verbas 161 and 162, 6 termination). An account without number cancels the file.
    ''' </summary>
    Public Sub Gravacao_BANCO_Credito()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Credito"

        Dim wTabCAD As DataTable
        Dim wTipo As Integer = Val(Mid(Frm400x.lbl409b.Text, 1, 1))
        Dim wQtd As Integer = 0

        nBanco = Val(Mid(Frm400x.lbl405b.Text, 1, 3))
        nTabREG = 0
        Call Leitura_TabREG("0", "25", CStr(nBanco), "", "", "", "", "", "", "", "", "", "acesso DESC")
        ' With no bank or no company account, it returns before any file is written.
        If nBanco = 0 Or xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha na Linha 5 o Banco Pagador com a Conta da Empresa cadastrada (Menu 1-7-P)")
            GoTo Gravacao_BANCO_Credito_FIM
        End If
        xRow_REG = xTabREG.Rows(0)

        ' Erros_Contador counts employees without an account number; any error cancels the file at
        ' the lot trailer.
        Erros_Contador = 0
        TotalValorTotal = 0
        Call Gravacao_BANCO_Arquivo_Credito_CNAB240_Header()
        ' If the header reports ERRO "E", the routine stops before the lot header.
        If ERRO = "E" Then GoTo Gravacao_BANCO_Credito_FIM
        Call Gravacao_BANCO_Arquivo_Credito_CNAB240_Header_Lote()

        ' Only employees whose account bank equals the paying bank are read, in registration
        ' order.
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE banco_numerow = ? ORDER BY registro", "tabcad", "FOLHAnnn", nBanco)
        wTabCAD = xTabCAD
        For wLinha As Integer = 0 To wTabCAD.Rows.Count - 1
            xRow_CAD = wTabCAD.Rows(wLinha)
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For

            ww1(101) = 0
            ' Mid picks the totals kind: type 1 gives "N", 2 gives "F", 6 gives "R".
            If wTipo = 1 Or wTipo = 2 Or wTipo = 6 Then
                Call Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, Mid("NF   R", wTipo, 1), "")
                If xTabTOTAL.Rows.Count > 0 Then ww1(101) = xTabTOTAL.Rows(0)("valor_liquido")
            ElseIf wTipo = 4 Or wTipo = 5 Then
                ' The movement code is 157 + type: 4 reads 161, 5 reads 162.
                Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 157 + wTipo, "", 0, "", -1, "")
                If xTabMOV.Rows.Count > 0 Then ww1(101) = xTabMOV.Rows(0)("valor")
            End If
            ' Zero or negative pay writes nothing for this employee.
            If ww1(101) <= 0 Then Continue For

            ' A missing or zero account is counted and reported, but the loop goes on, so every
            ' such employee gets a message.
            If Val(xRow_CAD("banco_contaw") & "") = 0 Then
                Erros_Contador = Erros_Contador + 1
                Call ZeroAntes(xRow_CAD("registro"), 6)
                MsgBox("Funcionário " & CampoZero & " - " & RTrim(xRow_CAD("nome")) & " SEM Número da Conta", MsgBoxStyle.Information, "Mensagem 10574: GRAVAÇAO ARQUIVO PARA BANCO")
                Continue For
            End If
            ' A is written before B for each employee, so each paid employee adds two records.
            Call Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoA()
            Call Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoB()
            wQtd = wQtd + 1
        Next

        ' The lot trailer is always written; with errors it also closes and deletes the file.
        Call Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler_Lote()
        If Erros_Contador = 0 Then
            ' w1 carries the employee count into the file trailer's message.
            w1 = wQtd
            Call Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler()
            Call Gravacao_LOG(wwTimer3x, 0, "Arquivo de Crédito gravado: " & Arquivo)
        End If
        FileClose(30)

Gravacao_BANCO_Credito_FIM:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes a billing-title segment P. Its value is added to both totals, but the segment is not
    ''' counted in TotalQtdRegsLote.
    ''' </summary>
    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoP()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoP"

        ZeroAntes(nBanco, 3)

        CNAB240SegP.Banco = CampoZero
        CNAB240SegP.Lote = "0001"
        CNAB240SegP.TipoRegistro = "3"

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        CNAB240SegP.NumSEQ = CampoZero

        CNAB240SegP.CodSegmento = "P"

        CNAB240SegP.TipoMov = " "
        ' Agency and account here are fixed literals, not read from xRow_REG.
        CNAB240SegP.Agencia = "01509"
        CNAB240SegP.AgenciaDV = "1"
        CNAB240SegP.ContaCorrente = "000000014528"
        CNAB240SegP.ContaCorrenteDV = "9"
        CNAB240SegP.ContaCorrenteDAC = "9"
        ww1(188) = ww1(188)
        ' The title number comes from ww1(188), zero-padded to 20 digits.
        ZeroAntes(ww1(188), 20)
        CNAB240SegP.Numero_Titulo = CampoZero

        CNAB240SegP.CodigoCarteira = "1"
        CNAB240SegP.FormaCadastro = "1"
        CNAB240SegP.TipoDoc = "1"
        CNAB240SegP.IdEmissao = "1"
        CNAB240SegP.IdDistribuicao = "2"

        ZeroAntes(ww1(54), 15)
        CNAB240SegP.NumDocCobranca = CampoZero

        ' Due date is the client's due day in the month after HOJE. Month 12 becomes 13, which
        ' rolls to month 1 of the next year.
        Dia = xRow_Cli_NF("Dia_Vencimento")
        Mes = Val(Mid(HOJE, 3, 2)) + 1
        Ano = Val(Mid(HOJE, 5, 4))

        If Mes > 12 Then
            Mes = 1
            Ano = Ano + 1
        End If

        ' The due date is built as day, month and year: 2 + 2 + 4 digits.
        ZeroAntes(Dia, 2) : wwsNew(10) = CampoZero
        ZeroAntes(Mes, 2) : wwsNew(10) = wwsNew(10) & CampoZero
        ZeroAntes(Ano, 4) : wwsNew(10) = wwsNew(10) & CampoZero

        CNAB240SegP.DataVencimento = wwsNew(10)

        ' The value comes from characters 11 to 20 of the selected ListNF line, digits only.
        wwsNew(11) = Mid(FrmNF1x.ListNF.Text, 11, 10)
        Call Texto_NumeroTotal(wwsNew(11))

        TotalValorLote = TotalValorLote + Val(CampoNumero)
        TotalValorTotal = TotalValorTotal + Val(CampoNumero)

        ZeroAntes(Val(CampoNumero), 15)
        CNAB240SegP.Valor = CampoZero

        CNAB240SegP.AgenciaCobranca = "01509"
        CNAB240SegP.AgenciaDVCobranca = "1"

        CNAB240SegP.EspecieTitulo = "04"

        CNAB240SegP.Aceite = "A"
        CNAB240SegP.DataEmissao = HOJE
        CNAB240SegP.Juros_Codigo = "2"

        ' Data_Xdias_Data leaves wd as year, month, day; the next line reorders it to day, month,
        ' year.
        Call Data_Xdias_Data(wwsNew(10), 1, "N")
        wwsNew(12) = Mid(wd, 7, 2) & Mid(wd, 5, 2) & Mid(wd, 1, 4)

        CNAB240SegP.Juros_Data = wwsNew(12)
        CNAB240SegP.Juros_Dia = "02"
        CNAB240SegP.Desconto1_Codigo = "0"
        CNAB240SegP.Desconto1_Data = Space(8)
        CNAB240SegP.Desconto1_Percentual = "00"
        CNAB240SegP.Valor_IOF = "00"
        CNAB240SegP.Valor_Desconto = "00"
        CNAB240SegP.Uso_Empresa = Space(25)
        CNAB240SegP.Protesto_Codigo = "0"
        CNAB240SegP.Protesto_Dia = "00"
        CNAB240SegP.Baixa_Codigo = "0"
        CNAB240SegP.Baixa_Dias = "00"
        CNAB240SegP.Moeda = "09"
        CNAB240SegP.Contrato_Numero = "0000000000"

        CNAB240SegP.Brancos1 = " "

        CNAB240SegP.Final = vbCrLf

        FilePut(30, CNAB240SegP)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoQ()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_SegmentoP"

        ' The bank code is fixed to "001" here, while the other segments use nBanco.
        CNAB240SegQ.Banco = "001"
        CNAB240SegQ.Lote = "0001"
        CNAB240SegQ.TipoRegistro = "3"

        NumSeq = NumSeq + 1
        ZeroAntes(NumSeq, 5)
        CNAB240SegQ.NumSEQ = CampoZero
        CNAB240SegQ.CodSegmento = "Q"

        CNAB240SegQ.Brancos1 = " "
        CNAB240SegQ.CodInstrucaoMOV = "01"

        ' Payer identity and address are fixed literals.
        CNAB240SegQ.Pagador_Incricao_Tipo = "2"
        CNAB240SegQ.Pagador_Incricao_Numero = "00000000000000"
        CNAB240SegQ.Pagador_Nome = "EMPRESA EXEMPLO SISTEMAS LTDA ME"
        CNAB240SegQ.Pagador_Endereco = "RUA EXEMPLO 100 SALA 101"
        CNAB240SegQ.Pagador_Bairro = "CENTRO"
        CNAB240SegQ.Pagador_CEP = "00000000"
        CNAB240SegQ.Pagador_Cidade = "CIDADE EXEMPLO"
        CNAB240SegQ.Pagador_Estado = "PE"

        CNAB240SegQ.Avalista_Incricao_Tipo = " "
        CNAB240SegQ.Avalista_Incricao_Numero = Space(15)
        CNAB240SegQ.Avalista_Nome = Space(40)

        CNAB240SegQ.Banco_Correspondente = Space(3)
        CNAB240SegQ.Nosso_Banco_Correspondente = Space(20)
        CNAB240SegQ.Brancos8 = Space(8)

        CNAB240SegQ.Final = vbCrLf

        ' Segment Q is written but not counted in TotalQtdRegsLote.
        FilePut(30, CNAB240SegQ)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler_Lote()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler_Lote"

        ZeroAntes(nBanco, 3)
        CNAB240TL.Banco = CampoZero
        CNAB240TL.Lote = "0001"
        CNAB240TL.TipoRegistro = "5"
        CNAB240TL.Brancos9 = Space(9)

        ' Adds this trailer record to the records already counted for the lot.
        TotalQtdRegsLote = TotalQtdRegsLote + 1
        If ELBanco = 77 Then TotalQtdRegsLote = TotalQtdRegsLote - 2 ' Fica sem o header de Lote

        ZeroAntes(TotalQtdRegsLote, 6)
        CNAB240TL.QtdRegLote = CampoZero

        ' The lot value is zero-padded to 18 digits.
        ZeroAntes(TotalValorLote, 18)
        CNAB240TL.TotalValorLote = CampoZero

        ' 24-character field: zeros for banks 104 and 33, spaces otherwise. Bradesco_MultiPag and
        ' the listed clients override it, and the last matching line wins.
        If nBanco = 104 Or nBanco = 33 Then
            wwsNew(1) = "123456789012345678901234"
            wwsNew(1) = "000000000000000000000000"
        Else
            wwsNew(1) = Space(24)
        End If

        If Bradesco_MultiPag = 1 Then wwsNew(1) = "000000000000000000" + Space(6)

        If Bradesco_MultiPag = 1 And F10CliN = 316 And Empresa_Numero = 1 Then wwsNew(1) = "000000000000000000000000"
        If Bradesco_MultiPag = 1 And F10CliN = 1490 Then wwsNew(1) = "000000000000000000000000"

        CNAB240TL.Brancos189 = wwsNew(1) & Space(142)
        CNAB240TL.Ocorrencias = Space(10)
        CNAB240TL.Final = vbCrLf

        FilePut(30, CNAB240TL)
        ' With errors, the trailer is still written, then the file is closed and deleted with
        ' Kill. Gravacao_BANCO_Credito then skips the file trailer.
        If Erros_Contador > 0 Then
            FileClose(30)
            Kill(Arquivo)
            MsgBox("Encontramos " & Str(Erros_Contador) & " Erros de Contas.  Gravação Cancelada", MsgBoxStyle.Information, "Mensagem 10575: GRAVAÇAO ARQUIVO PARA BANCO = CANCELADO")
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Arquivo_Credito_CNAB240_Trailler"

        ZeroAntes(nBanco, 3)
        CNAB240T.Banco = CampoZero
        ' Lot 9999 with record type 9 marks the file trailer; QtdLote declares a single lot.
        CNAB240T.Lote = "9999"
        CNAB240T.TipoRegistro = "9"

        CNAB240T.QtdLote = "000001"
        CNAB240T.Brancos9 = Space(9)

        ' The lot count plus 2, adding the file header and this trailer.
        ZeroAntes((TotalQtdRegsLote + 2), 6)
        CNAB240T.QtdRegTotal = CampoZero

        If nBanco = 104 Then wwsNew(1) = "000000" Else wwsNew(1) = Space(6)
        If Bradesco_MultiPag = 1 Then wwsNew(1) = "000000"

        wwsNew(2) = Space(6)
        If F10Cliente = 1535 And Val(Empresa_Atual) = 2 Then wwsNew(2) = "000000"

        ' 6 + 25 + 6 + 174 = 211 characters; wwsNew(2) is zeros only for one client and company
        ' pair.
        CNAB240T.Brancos211 = wwsNew(1) & Space(25) & wwsNew(2) & Space(174)
        CNAB240T.Final = vbCrLf
        FilePut(30, CNAB240T)

        ' PONTUA formats the total with 2 decimals into wwsNew(1), replacing the filler text
        ' already written to the file.
        Call PONTUA(TotalValorTotal, 2)
        wwsNew(11) = "Arquivo para Crédito no Banco" & vbLf & vbLf & Str(w1) & " Registros gravados no valor de R$ " & wwsNew(1)

        Call MSGBOX_ROTINA("0090", wwsNew(11))

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
