' Declares fixed-width record layouts for several exported text files. There are four
' 1002-character records for an order file, three 242-character CAGED registers, a two-record
' CC_PE layout whose records differ in length, and five 242-character CNAB 240 banking records.
' Each structure is a flat run of String fields, and each field's VBFixedString width fixes its
' columns, so declaration order is column order. The attribute only takes effect through Visual
' Basic file I/O such as FilePut and FileGet; assigning a value to a field neither pads nor cuts
' it. Every structure except TypeAnoMes ends with a two-character Final field after its data
' columns.
Option Explicit On

Partial Module Declara

    ''' <summary>
    ''' Employee detail record of the order layout. Its widths sum to 1000 data positions plus
    ''' Final, 1002 in all, the same total as the header, delivery and trailer records, which
    ''' matters if all four are written with one record length. Columns count from 1 in declaration
    ''' order: TipoRegistro is 1, Brancos36 is 2–37 and Matricula is 38–47. Changing any width moves
    ''' every later field.
    ''' </summary>
    Public Structure SODEXOColaborador
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(36)> Public Brancos36 As String
        <VBFixedString(10)> Public Matricula As String
        <VBFixedString(40)> Public NomeFuncionario As String
        <VBFixedString(1)> Public Brancos1 As String
        <VBFixedString(8)> Public DataNascimento As String
        ''' <summary>
        ''' The 96 positions before it put CPF at 97–107.
        ''' </summary>
        <VBFixedString(11)> Public CPF As String
        <VBFixedString(1)> Public Sexo As String
        <VBFixedString(3)> Public CodigoProduto As String
        <VBFixedString(3)> Public CodigoForma As String
        <VBFixedString(5)> Public QtdTaloes As String
        <VBFixedString(2)> Public QtdCheques_Talao As String
        <VBFixedString(12)> Public ValorFacial As String
        <VBFixedString(14)> Public Branco14a As String
        <VBFixedString(24)> Public Branco24 As String
        <VBFixedString(2)> Public FaixaSal As String
        <VBFixedString(68)> Public Branco68 As String
        <VBFixedString(10)> Public RG_Numero As String
        <VBFixedString(2)> Public RG_Digito As String
        <VBFixedString(2)> Public RG_Estado As String
        <VBFixedString(8)> Public RG_DataEmissao As String
        <VBFixedString(6)> Public RG_OrgaoEmissor As String
        <VBFixedString(14)> Public Branco14 As String
        <VBFixedString(6)> Public TipoLogradouro As String
        <VBFixedString(40)> Public Logradouro As String
        <VBFixedString(7)> Public NumeroLogradouro As String
        <VBFixedString(20)> Public Complemento As String
        <VBFixedString(15)> Public Bairro As String
        <VBFixedString(5)> Public Brancos5a As String
        <VBFixedString(20)> Public Cidade As String
        <VBFixedString(10)> Public Brancos10 As String
        <VBFixedString(2)> Public Estado As String
        <VBFixedString(8)> Public CEP As String
        <VBFixedString(40)> Public NomeMAE As String
        <VBFixedString(1)> Public EstadoCivil As String
        <VBFixedString(50)> Public eMail As String
        <VBFixedString(4)> Public DDD As String
        <VBFixedString(8)> Public Telefone As String
        <VBFixedString(40)> Public Cargo As String
        <VBFixedString(16)> Public SIC_Curitiba As String
        ''' <summary>
        ''' Brancos128 fills 576–703, so QtdDiasUteis lands at 704–706.
        ''' </summary>
        <VBFixedString(128)> Public Brancos128 As String
        <VBFixedString(3)> Public QtdDiasUteis As String
        ''' <summary>
        ''' This starts five identical groups, each 40 positions wide (4+5+4+11+16). Group 1 spans
        ''' 707–746, group 2 spans 747–786, and so on to group 5 at 867–906.
        ''' </summary>
        <VBFixedString(4)> Public CodOperadora1 As String
        <VBFixedString(5)> Public CodLinha1 As String
        <VBFixedString(4)> Public QtdPassesDia1 As String
        <VBFixedString(11)> Public ValorBilhete1 As String
        <VBFixedString(16)> Public NumeroCartao1 As String
        <VBFixedString(4)> Public CodOperadora2 As String
        <VBFixedString(5)> Public CodLinha2 As String
        <VBFixedString(4)> Public QtdPassesDia2 As String
        <VBFixedString(11)> Public ValorBilhete2 As String
        <VBFixedString(16)> Public NumeroCartao2 As String
        <VBFixedString(4)> Public CodOperadora3 As String
        <VBFixedString(5)> Public CodLinha3 As String
        <VBFixedString(4)> Public QtdPassesDia3 As String
        <VBFixedString(11)> Public ValorBilhete3 As String
        <VBFixedString(16)> Public NumeroCartao3 As String
        <VBFixedString(4)> Public CodOperadora4 As String
        <VBFixedString(5)> Public CodLinha4 As String
        <VBFixedString(4)> Public QtdPassesDia4 As String
        <VBFixedString(11)> Public ValorBilhete4 As String
        <VBFixedString(16)> Public NumeroCartao4 As String
        <VBFixedString(4)> Public CodOperadora5 As String
        <VBFixedString(5)> Public CodLinha5 As String
        <VBFixedString(4)> Public QtdPassesDia5 As String
        <VBFixedString(11)> Public ValorBilhete5 As String
        <VBFixedString(16)> Public NumeroCartao5 As String
        ''' <summary>
        ''' Brancos94 covers 907–1000 and closes the data area.
        ''' </summary>
        <VBFixedString(94)> Public Brancos94 As String
        ''' <summary>
        ''' Final occupies 1001–1002, outside the 1000 data positions.
        ''' </summary>
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Delivery record. NumeroLogradouro is 8 wide here but 7 in the employee record, so the two
    ''' address blocks differ in width.
    ''' </summary>
    Public Structure SODEXOEntrega
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(6)> Public Brancos6 As String
        <VBFixedString(18)> Public CodigoCC As String
        <VBFixedString(12)> Public Brancos12 As String
        <VBFixedString(35)> Public NomeCC As String
        <VBFixedString(5)> Public Brancos5 As String
        <VBFixedString(20)> Public NomeResponsavelCC As String
        <VBFixedString(14)> Public Brancos14 As String
        <VBFixedString(6)> Public TipoLogradouro As String
        <VBFixedString(40)> Public Logradouro As String
        <VBFixedString(8)> Public NumeroLogradouro As String
        <VBFixedString(20)> Public Complemento As String
        <VBFixedString(15)> Public Bairro As String
        <VBFixedString(5)> Public Brancos5a As String
        <VBFixedString(20)> Public Cidade As String
        <VBFixedString(10)> Public Brancos10 As String
        <VBFixedString(2)> Public Estado As String
        <VBFixedString(8)> Public CEP As String
        ''' <summary>
        ''' Brancos384 covers 246–629, so the named data ends at the same 629 boundary as in the
        ''' header and trailer.
        ''' </summary>
        <VBFixedString(384)> Public Brancos384 As String

        ''' <summary>
        ''' The 629 + 371 split recurs in the header and trailer. Each of the three reaches 629
        ''' positions, then adds this 371-wide filler to reach 1000 before Final.
        ''' </summary>
        <VBFixedString(371)> Public Brancos371 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Header record of the order layout. The three 8-wide dates sit at 69–76, 77–84 and 85–92,
    ''' NumSeq at 93–98 and VersaoArquivo at 99–100. Brancos529 then fills 101–629, and the shared
    ''' 371 filler plus Final bring the record to 1002.
    ''' </summary>
    Public Structure SODEXOHeader
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(8)> Public CodigoCliente As String
        <VBFixedString(40)> Public RazaoSocial As String
        <VBFixedString(6)> Public NumeroPedido As String
        <VBFixedString(6)> Public MesAno4 As String
        <VBFixedString(3)> Public ValorFixo5 As String
        <VBFixedString(3)> Public Tipo_Pedido As String
        <VBFixedString(1)> Public Brancos1 As String
        <VBFixedString(8)> Public DataGeracaoArquivo As String
        <VBFixedString(8)> Public DataEntrega As String
        <VBFixedString(8)> Public DataCredito As String
        <VBFixedString(6)> Public NumSeq As String
        <VBFixedString(2)> Public VersaoArquivo As String
        <VBFixedString(529)> Public Brancos529 As String

        <VBFixedString(371)> Public Brancos371 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Trailer record. Only TipoRegistro holds data, and the 628 and 371 blank fields plus Final
    ''' give it the same 1002 length as the other order records.
    ''' </summary>
    Public Structure SODEXOTrailer
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(628)> Public Brancos628 As String

        <VBFixedString(371)> Public Brancos371 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' A single seven-character field. It is the only structure here without Final, so its written
    ''' length is exactly 7.
    ''' </summary>
    Public Structure TypeAnoMes
        <VBFixedString(7)> Public AnoMes_Folha As String
    End Structure

    ''' <summary>
    ''' CAGED per-person register. Its widths sum to 240 plus Final, 242, matching RegA and RegB.
    ''' The prefix of TipoReg, InscricaoTipo, InscricaoNumero and Sequencia spans 1–21, in the same
    ''' columns as in RegB.
    ''' </summary>
    Public Structure TypeCAGED_RegC
        <VBFixedString(1)> Public TipoReg As String
        <VBFixedString(1)> Public InscricaoTipo As String
        <VBFixedString(14)> Public InscricaoNumero As String
        <VBFixedString(5)> Public Sequencia As String
        <VBFixedString(11)> Public PIS As String
        <VBFixedString(1)> Public Sexo As String
        <VBFixedString(8)> Public Data_Nascimento As String
        <VBFixedString(2)> Public Grau_Instrucao As String
        <VBFixedString(4)> Public Brancos4 As String
        <VBFixedString(8)> Public Remuneracao As String
        <VBFixedString(2)> Public HorasTrab As String
        <VBFixedString(8)> Public DataAdmissao As String
        <VBFixedString(2)> Public TipoMov As String
        <VBFixedString(2)> Public DiaDesligamento As String
        <VBFixedString(40)> Public Nome As String
        <VBFixedString(12)> Public CTPS As String
        <VBFixedString(1)> Public Atualizacao As String
        <VBFixedString(6)> Public Competencia As String
        <VBFixedString(1)> Public Raca As String
        <VBFixedString(1)> Public Deficiente As String
        <VBFixedString(6)> Public CBO As String
        <VBFixedString(1)> Public MenorAprendiz As String
        <VBFixedString(2)> Public CTPS_UF As String
        <VBFixedString(1)> Public TipoDeficiencia As String

        ''' <summary>
        ''' CPF starts at 141. Together with CEP and the ExameMedico fields, this block runs to 210.
        ''' </summary>
        <VBFixedString(11)> Public CPF As String
        <VBFixedString(8)> Public CEP As String
        <VBFixedString(17)> Public ExameMedico_Codigo As String
        <VBFixedString(8)> Public ExameMedico_Data As String
        <VBFixedString(14)> Public ExameMedico_CNPJ_Lab As String
        <VBFixedString(2)> Public ExameMedico_UF_Lab As String
        <VBFixedString(10)> Public ExameMedico_CRM As String

        ''' <summary>
        ''' These are three one-character flags at 211, 212 and 213. Brancos27 then fills 214–240
        ''' before Final.
        ''' </summary>
        <VBFixedString(1)> Public TrabalhoParcial As String
        <VBFixedString(1)> Public TeleTrabalho As String
        <VBFixedString(1)> Public TrabalhoIntermitente As String

        <VBFixedString(27)> Public Brancos27 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Register A orders its fields differently from B and C. Layout is 2–6, MeioMag 9, Competencia
    ''' 10–15 and Sequencia 17–21, and the inscription pair only follows at 22–36. Total_Empresas
    ''' sits at 139–143, Total_QTD at 144–148, and Brancos92 pads 149–240.
    ''' </summary>
    Public Structure TypeCAGED_RegA
        <VBFixedString(1)> Public TipoReg As String
        <VBFixedString(5)> Public Layout As String
        <VBFixedString(2)> Public Brancos2 As String
        <VBFixedString(1)> Public MeioMag As String
        <VBFixedString(6)> Public Competencia As String
        <VBFixedString(1)> Public Alteracao As String
        <VBFixedString(5)> Public Sequencia As String
        <VBFixedString(1)> Public InscricaoTipo As String
        <VBFixedString(14)> Public InscricaoNumero As String
        <VBFixedString(35)> Public Nome As String
        <VBFixedString(40)> Public Endereco As String
        <VBFixedString(8)> Public CEP As String
        <VBFixedString(2)> Public UF As String
        <VBFixedString(4)> Public DDD As String
        <VBFixedString(8)> Public Telefone As String
        <VBFixedString(5)> Public RAMAL As String

        <VBFixedString(5)> Public Total_Empresas As String
        <VBFixedString(5)> Public Total_QTD As String
        <VBFixedString(92)> Public Brancos92 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Register B has the same 21-position prefix as register C. Declara1 and Alteracao follow at
    ''' 22 and 23. TotalDIA1 is at 139–143, Empresa_Porte at 144, CNAE at 145–151, and email at
    ''' 164–213. Brancos27 fills 214–240.
    ''' </summary>
    Public Structure TypeCAGED_RegB
        <VBFixedString(1)> Public TipoReg As String
        <VBFixedString(1)> Public InscricaoTipo As String
        <VBFixedString(14)> Public InscricaoNumero As String
        <VBFixedString(5)> Public Sequencia As String
        <VBFixedString(1)> Public Declara1 As String
        <VBFixedString(1)> Public Alteracao As String

        <VBFixedString(8)> Public CEP As String
        <VBFixedString(5)> Public Brancos5 As String
        <VBFixedString(40)> Public Nome As String
        <VBFixedString(40)> Public Endereco As String
        <VBFixedString(20)> Public Bairro As String
        <VBFixedString(2)> Public UF As String

        <VBFixedString(5)> Public TotalDIA1 As String

        <VBFixedString(1)> Public Empresa_Porte As String

        <VBFixedString(7)> Public CNAE As String

        <VBFixedString(4)> Public DDD As String
        <VBFixedString(8)> Public Telefone As String
        <VBFixedString(50)> Public email As String

        <VBFixedString(27)> Public Brancos27 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Header of the CC_PE layout: 34 data positions plus Final, 36 in all. Mes is at 17–18 and Ano
    ''' at 19–22. TypeCC_PE_Detalhe is 362 long, so the two cannot share one fixed record length.
    ''' </summary>
    Public Structure TypeCC_PE_Header
        <VBFixedString(14)> Public CNPJ As String
        <VBFixedString(2)> Public TipoFolha As String
        <VBFixedString(2)> Public Mes As String
        <VBFixedString(4)> Public Ano As String
        <VBFixedString(8)> Public DataGeracao As String
        <VBFixedString(4)> Public HoraGeracao As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Detail line with no record-type column of its own: 360 data positions plus Final. Orgao
    ''' takes 1–60 and CNPJ 61–74, then come the address fields up to CEP at 162–169. DataI is at
    ''' 170–177 and DataF at 178–185. The person fields end with DataAdmissao at 353–360.
    ''' </summary>
    Public Structure TypeCC_PE_Detalhe
        <VBFixedString(60)> Public Orgao As String
        <VBFixedString(14)> Public CNPJ As String
        <VBFixedString(40)> Public Endereco As String
        <VBFixedString(5)> Public Numero As String
        <VBFixedString(20)> Public Bairro As String
        <VBFixedString(20)> Public Cidade As String
        <VBFixedString(2)> Public Estado As String
        <VBFixedString(8)> Public CEP As String
        <VBFixedString(8)> Public DataI As String
        <VBFixedString(8)> Public DataF As String
        <VBFixedString(10)> Public CC As String
        <VBFixedString(40)> Public NomeCC As String
        <VBFixedString(6)> Public Matricula As String
        <VBFixedString(60)> Public Nome As String
        <VBFixedString(11)> Public CPF As String
        <VBFixedString(40)> Public Funcao As String
        <VBFixedString(8)> Public DataAdmissao As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' CNAB 240 file header. This record and the four below are each 240 positions plus Final, and
    ''' all open with Banco at 1–3, Lote at 4–7 and TipoRegistro at 8. In this record, InscricaoTipo
    ''' through ContaDAC span 18–72, and RemessaNumero sits at 158–163.
    ''' </summary>
    Public Structure TypeCNAB240_Header
        <VBFixedString(3)> Public Banco As String
        <VBFixedString(4)> Public Lote As String
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(9)> Public Brancos9 As String
        <VBFixedString(1)> Public InscricaoTipo As String
        <VBFixedString(14)> Public InscricaoNumero As String
        <VBFixedString(20)> Public Convenio As String
        <VBFixedString(5)> Public Agencia As String
        <VBFixedString(1)> Public AgenciaDV As String
        <VBFixedString(12)> Public Conta As String
        <VBFixedString(1)> Public ContaDV As String
        <VBFixedString(1)> Public ContaDAC As String
        <VBFixedString(30)> Public RazaoSocial As String
        <VBFixedString(30)> Public NomeBanco As String
        <VBFixedString(10)> Public Brancos10 As String
        <VBFixedString(1)> Public CodigoRemessa As String
        <VBFixedString(8)> Public DataGeracao As String
        <VBFixedString(6)> Public HoraGeracao As String
        <VBFixedString(6)> Public RemessaNumero As String
        <VBFixedString(3)> Public VersaoLayout As String
        <VBFixedString(5)> Public DensidadeGravacao As String
        <VBFixedString(20)> Public Brancos20a As String
        <VBFixedString(20)> Public Brancos20b As String
        <VBFixedString(29)> Public Brancos29 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Batch header. TipoOperacao, TipoServico and FormaLanca sit at 9–13 and VersaoLayout at
    ''' 14–16. From InscricaoTipo at 18 to ContaDAC at 72, the columns repeat the file header's. The
    ''' Endereco_ block runs 143–222, and Brancos18 fills 223–240.
    ''' </summary>
    Public Structure TypeCNAB240_HeaderLote
        <VBFixedString(3)> Public Banco As String
        <VBFixedString(4)> Public Lote As String
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(1)> Public TipoOperacao As String
        <VBFixedString(2)> Public TipoServico As String
        <VBFixedString(2)> Public FormaLanca As String
        <VBFixedString(3)> Public VersaoLayout As String
        <VBFixedString(1)> Public Brancos1 As String
        <VBFixedString(1)> Public InscricaoTipo As String
        <VBFixedString(14)> Public InscricaoNumero As String

        <VBFixedString(20)> Public Convenio As String
        <VBFixedString(5)> Public Agencia As String
        <VBFixedString(1)> Public AgenciaDV As String
        <VBFixedString(12)> Public Conta As String
        <VBFixedString(1)> Public ContaDV As String
        <VBFixedString(1)> Public ContaDAC As String
        <VBFixedString(30)> Public RazaoSocial As String
        <VBFixedString(40)> Public Mensagem As String
        <VBFixedString(30)> Public Endereco_Rua As String
        <VBFixedString(5)> Public Endereco_Numero As String
        <VBFixedString(15)> Public Endereco_Complemento As String
        <VBFixedString(20)> Public Endereco_Cidade As String
        <VBFixedString(8)> Public Endereco_CEP As String
        <VBFixedString(2)> Public Endereco_Estado As String
        <VBFixedString(18)> Public Brancos18 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Segment A record. NumSEQ at 9–13 and CodSegmento at 14 follow the common prefix, and TipoMov
    ''' and CodInstrucaoMOV take 15–17. Agencia_Conta is one 20-wide field at 24–43, unlike the
    ''' split agency and account columns of the headers. DataPAG is at 94–101 and ValorPG at
    ''' 120–134.
    ''' </summary>
    Public Structure TypeCNAB240_SegmentoA
        <VBFixedString(3)> Public Banco As String
        <VBFixedString(4)> Public Lote As String
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(5)> Public NumSEQ As String
        <VBFixedString(1)> Public CodSegmento As String
        <VBFixedString(1)> Public TipoMov As String
        <VBFixedString(2)> Public CodInstrucaoMOV As String
        <VBFixedString(3)> Public CamaraCompensacao As String
        <VBFixedString(3)> Public Banco1 As String
        <VBFixedString(20)> Public Agencia_Conta As String
        <VBFixedString(30)> Public Nome As String
        <VBFixedString(20)> Public NumDOC As String
        <VBFixedString(8)> Public DataPAG As String
        <VBFixedString(3)> Public MoedaTipo As String
        <VBFixedString(15)> Public MoedaQTD As String
        <VBFixedString(15)> Public ValorPG As String
        <VBFixedString(95)> Public Brancos95 As String
        <VBFixedString(1)> Public Avisa As String
        <VBFixedString(10)> Public Brancos10 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Segment B record. It shares segment A's first 14 positions, then Branco3 fills 15–17.
    ''' TipoIncricao is at 18 and the 14-wide CPF field at 19–32. The address fields end with Estado
    ''' at 126–127, and Brancos113 fills 128–240.
    ''' </summary>
    Public Structure TypeCNAB240_SegmentoB
        <VBFixedString(3)> Public Banco As String
        <VBFixedString(4)> Public Lote As String
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(5)> Public NumSEQ As String
        <VBFixedString(1)> Public CodSegmento As String
        <VBFixedString(3)> Public Branco3 As String
        <VBFixedString(1)> Public TipoIncricao As String
        <VBFixedString(14)> Public CPF As String
        <VBFixedString(30)> Public Rua As String
        <VBFixedString(5)> Public Numero As String
        <VBFixedString(15)> Public Complemento As String
        <VBFixedString(15)> Public Bairro As String
        <VBFixedString(20)> Public Cidade As String
        <VBFixedString(8)> Public CEP As String
        <VBFixedString(2)> Public Estado As String
        <VBFixedString(113)> Public Brancos113 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Segment P record. After the 14-position prefix and the movement codes at 15–17, the agency
    ''' and account columns take 18–37 and Numero_Titulo 38–57. DataVencimento sits at 78–85 and
    ''' Valor at 86–100. The record ends with Moeda at 228–229, Contrato_Numero at 230–239 and
    ''' Brancos1 at 240.
    ''' </summary>
    Public Structure TypeCNAB240_SegmentoP
        <VBFixedString(3)> Public Banco As String
        <VBFixedString(4)> Public Lote As String
        <VBFixedString(1)> Public TipoRegistro As String
        <VBFixedString(5)> Public NumSEQ As String
        <VBFixedString(1)> Public CodSegmento As String
        <VBFixedString(1)> Public TipoMov As String
        <VBFixedString(2)> Public CodInstrucaoMOV As String
        <VBFixedString(5)> Public Agencia As String
        <VBFixedString(1)> Public AgenciaDV As String
        <VBFixedString(12)> Public ContaCorrente As String
        <VBFixedString(1)> Public ContaCorrenteDV As String
        <VBFixedString(1)> Public ContaCorrenteDAC As String
        <VBFixedString(20)> Public Numero_Titulo As String
        <VBFixedString(1)> Public CodigoCarteira As String
        <VBFixedString(1)> Public FormaCadastro As String
        <VBFixedString(1)> Public TipoDoc As String
        <VBFixedString(1)> Public IdEmissao As String
        <VBFixedString(1)> Public IdDistribuicao As String
        <VBFixedString(15)> Public NumDocCobranca As String
        <VBFixedString(8)> Public DataVencimento As String
        <VBFixedString(15)> Public Valor As String
        <VBFixedString(5)> Public AgenciaCobranca As String
        <VBFixedString(1)> Public AgenciaDVCobranca As String
        <VBFixedString(2)> Public EspecieTitulo As String
        <VBFixedString(1)> Public Aceite As String
        <VBFixedString(8)> Public DataEmissao As String
        <VBFixedString(1)> Public Juros_Codigo As String
        <VBFixedString(8)> Public Juros_Data As String
        <VBFixedString(15)> Public Juros_Dia As String
        <VBFixedString(1)> Public Desconto1_Codigo As String
        <VBFixedString(8)> Public Desconto1_Data As String
        <VBFixedString(15)> Public Desconto1_Percentual As String
        <VBFixedString(15)> Public Valor_IOF As String
        <VBFixedString(15)> Public Valor_Desconto As String
        <VBFixedString(25)> Public Uso_Empresa As String
        <VBFixedString(1)> Public Protesto_Codigo As String
        <VBFixedString(2)> Public Protesto_Dia As String
        <VBFixedString(1)> Public Baixa_Codigo As String
        <VBFixedString(3)> Public Baixa_Dias As String
        <VBFixedString(2)> Public Moeda As String
        <VBFixedString(10)> Public Contrato_Numero As String
        <VBFixedString(1)> Public Brancos1 As String
        <VBFixedString(2)> Public Final As String
    End Structure

End Module
