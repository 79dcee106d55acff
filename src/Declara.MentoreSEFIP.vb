' Fixed-width text records are declared here as structures whose string fields carry VBFixedString
' lengths, so each structure describes one line of a flat file. Field order is the left-to-right
' column order, and the lengths add up to the line width. The lengths take effect only when a
' structure goes through the Visual Basic file functions such as FilePut and FileGet; ordinary
' assignment neither trims nor pads a field. Most layouts end in a two-character Final field that
' counts toward the width, while TypeLocaliza, TypeLocalOLD, TypeImporta and TypeNFRecife have no
' Final field.
Partial Module Declara

    ''' <summary>
    ''' A Mentore detail line of 54 characters. Detail layouts 1, 2 and 3 share the same
    ''' 31-character head (TipoREG 2, Tipo_PF_PJ 1, CPF_CNPJ 14, Matricula 14) and the same
    ''' 9-character tail (Numero_Linha 5, Retorno 2, Final 2); only the middle block differs, here
    ''' 14 characters of phone data: 31 + 14 + 9 = 54.
    ''' </summary>
    Public Structure TypeMentoreDetalhe3
        <VBFixedString(2)> Dim TipoREG As String
        <VBFixedString(1)> Dim Tipo_PF_PJ As String
        <VBFixedString(14)> Dim CPF_CNPJ As String
        <VBFixedString(14)> Dim Matricula As String
        <VBFixedString(2)> Dim Telefone_Tipo As String
        <VBFixedString(2)> Dim Telefone_DDD As String
        <VBFixedString(10)> Dim Telefone_Numero As String
        ''' <summary>
        ''' Five characters wide, so a line number above 99999 cannot be written as digits in this
        ''' column; the same width is used in every Mentore layout.
        ''' </summary>
        <VBFixedString(5)> Dim Numero_Linha As String
        <VBFixedString(2)> Dim Retorno As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' The 217-character Mentore detail line carries an address: 31 shared head + 177 address
    ''' characters (2+8+50+5+30+40+40+2) + 9 shared tail.
    ''' </summary>
    Public Structure TypeMentoreDetalhe2
        <VBFixedString(2)> Dim TipoREG As String
        <VBFixedString(1)> Dim Tipo_PF_PJ As String
        <VBFixedString(14)> Dim CPF_CNPJ As String
        <VBFixedString(14)> Dim Matricula As String
        <VBFixedString(2)> Dim Endereco_Tipo As String
        <VBFixedString(8)> Dim CEP As String
        <VBFixedString(50)> Dim Endereco_Logradouro As String
        <VBFixedString(5)> Dim Endereco_Numero As String
        <VBFixedString(30)> Dim Endereco_Complemento As String
        <VBFixedString(40)> Dim Endereco_Bairro As String
        <VBFixedString(40)> Dim Endereco_Cidade As String
        <VBFixedString(2)> Dim Endereco_UF As String
        <VBFixedString(5)> Dim Numero_Linha As String
        <VBFixedString(2)> Dim Retorno As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' The widest Mentore detail line, 341 characters: 31 shared head + 301 characters of personal
    ''' data up to CampoLivre + 9 shared tail.
    ''' </summary>
    Public Structure TypeMentoreDetalhe1
        <VBFixedString(2)> Dim TipoREG As String
        <VBFixedString(1)> Dim Tipo_PF_PJ As String
        <VBFixedString(14)> Dim CPF_CNPJ As String
        <VBFixedString(14)> Dim Matricula As String
        <VBFixedString(50)> Dim Nome As String
        <VBFixedString(15)> Dim RG As String
        ''' <summary>
        ''' Dates in the Mentore, SEFIP and GRRF layouts take 8 characters, while TypeGestorFinSegC
        ''' gives its dates 10, so a date formatted for one family does not fit the other without
        ''' reformatting.
        ''' </summary>
        <VBFixedString(8)> Dim Data_Nascimento As String
        <VBFixedString(50)> Dim Mae_Nome As String
        <VBFixedString(1)> Dim Sexo As String
        <VBFixedString(50)> Dim email As String
        <VBFixedString(50)> Dim Naturalidade_Cidade As String
        <VBFixedString(2)> Dim Naturalidade_UF As String
        <VBFixedString(20)> Dim Nacionalidade As String
        <VBFixedString(1)> Dim Estado_Civil As String
        <VBFixedString(8)> Dim RG_DataEmissao As String
        <VBFixedString(20)> Dim RG_OrgaoEmissor As String
        <VBFixedString(2)> Dim RG_UF As String
        <VBFixedString(8)> Dim Data_Admissao As String
        <VBFixedString(16)> Dim CampoLivre As String
        <VBFixedString(5)> Dim Numero_Linha As String
        <VBFixedString(2)> Dim Retorno As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 56-character Mentore trailer per branch. Its three 5-character QtdRegDet columns follow
    ''' the numbering of TypeMentoreDetalhe1, 2 and 3, and each holds at most five digits.
    ''' </summary>
    Public Structure TypeMentoreTrailerL
        <VBFixedString(2)> Dim TipoREG As String
        <VBFixedString(5)> Dim Codigo_Empresa As String
        <VBFixedString(5)> Dim Filial As String
        <VBFixedString(1)> Dim Tipo_PF_PJ As String
        <VBFixedString(14)> Dim CPF_CNPJ As String
        <VBFixedString(5)> Dim Produto As String
        <VBFixedString(5)> Dim QtdRegDet1 As String
        <VBFixedString(5)> Dim QtdRegDet2 As String
        <VBFixedString(5)> Dim QtdRegDet3 As String
        <VBFixedString(5)> Dim Numero_Linha As String
        <VBFixedString(2)> Dim Retorno As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' The shortest Mentore trailer, 21 characters: 2 + 5 + 5 + 5 + 2 + 2.
    ''' </summary>
    Public Structure TypeMentoreTrailer
        <VBFixedString(2)> Dim TipoREG As String
        <VBFixedString(5)> Dim Codigo_Empresa As String
        <VBFixedString(5)> Dim QtdRegFilial As String
        <VBFixedString(5)> Dim Numero_Linha As String
        <VBFixedString(2)> Dim Retorno As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 34-character Mentore header. Mes_Ano is 6 characters, the same width as Competencia in
    ''' TypeSEFIP84_REG00 and Local10_AnoMes in TypeLocaliza.
    ''' </summary>
    Public Structure TypeMentoreCCHeaderL
        <VBFixedString(2)> Dim TipoREG As String
        <VBFixedString(1)> Dim Operacao As String
        <VBFixedString(3)> Dim TipoComprovante As String
        <VBFixedString(6)> Dim Mes_Ano As String
        <VBFixedString(8)> Dim Data_Liberacao As String
        <VBFixedString(5)> Dim Produto As String
        <VBFixedString(5)> Dim Numero_Linha As String
        <VBFixedString(2)> Dim Retorno As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 226-character header. Unlike the other Mentore records, TipoREG here is 1 character rather
    ''' than 2, so every later column sits one position left of where a 2-character code would put
    ''' it. Descricao starts at position 2, the Brancos155 filler spans positions 69 to 223, and
    ''' Indicador_Teste is at 224.
    ''' </summary>
    Public Structure TypeMentoreCCHeader
        <VBFixedString(1)> Dim TipoREG As String
        <VBFixedString(20)> Dim Descricao As String
        <VBFixedString(9)> Dim Codigo_Empresa As String
        <VBFixedString(9)> Dim Lote As String
        <VBFixedString(15)> Dim CNPJ As String
        <VBFixedString(8)> Dim DataMov As String
        <VBFixedString(1)> Dim Referencia As String
        <VBFixedString(5)> Dim Codigo_Lanca As String
        <VBFixedString(155)> Dim Brancos155 As String
        <VBFixedString(1)> Dim Indicador_Teste As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' Holds any SEFIP line unparsed. The 360 characters of Texto plus Final give 362, the same
    ''' width as every TypeSEFIP84 and TypeGRRF layout below, so a whole line fits without cutting
    ''' it into fields.
    ''' </summary>
    Public Structure TypeSEFIP84_CLA
        <VBFixedString(360)> Dim Texto As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' The SEFIP opening record, 362 characters. Its first 53 positions (CodREG 2 + Brancos51)
    ''' cover the same span that REG10, REG12, REG13 and REG14 fill with CodREG 2 + InscricaoTipo 1
    ''' + InscricaoNumero 14 + Zeros36. In every one of these layouts, the first record-specific
    ''' column therefore starts at position 54.
    ''' </summary>
    Public Structure TypeSEFIP84_REG00
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(51)> Dim Brancos51 As String
        <VBFixedString(1)> Dim TipoRemessa As String
        <VBFixedString(1)> Dim InscricaoTipo As String
        <VBFixedString(14)> Dim InscricaoNumero As String
        <VBFixedString(30)> Dim RazaoSocialResponsavel As String
        <VBFixedString(20)> Dim NomeContato As String
        <VBFixedString(50)> Dim Endereco As String
        <VBFixedString(20)> Dim Bairro As String
        <VBFixedString(8)> Dim CEP As String
        <VBFixedString(20)> Dim Cidade As String
        <VBFixedString(2)> Dim Estado As String
        <VBFixedString(12)> Dim Telefone As String
        <VBFixedString(60)> Dim eMail As String
        <VBFixedString(6)> Dim Competencia As String
        <VBFixedString(3)> Dim CodRecolhimento As String
        <VBFixedString(1)> Dim IndicadorRecFGTS As String
        <VBFixedString(1)> Dim Modalidade As String
        <VBFixedString(8)> Dim DataRecFGTS As String
        <VBFixedString(1)> Dim IndicadorRecINSS As String
        <VBFixedString(8)> Dim DataRecINSS As String
        <VBFixedString(7)> Dim IndiceAtrasoINSS As String
        <VBFixedString(1)> Dim InscricaoTipoCOMSIST As String
        <VBFixedString(14)> Dim InscricaoNumeroCOMSIST As String
        <VBFixedString(18)> Dim Brancos18 As String
        ''' <summary>
        ''' Every SEFIP and GRRF layout puts this one-character column at position 360, after data
        ''' that ends at 359; Final then brings the total to 362.
        ''' </summary>
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' Summed field by field, the widths reach 359 after Brancos4, then FimLinha and Final make
    ''' 362, matching the other SEFIP layouts.
    ''' </summary>
    Public Structure TypeSEFIP84_REG10
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(1)> Dim InscricaoTipo As String
        <VBFixedString(14)> Dim InscricaoNumero As String
        <VBFixedString(36)> Dim Zeros36 As String
        <VBFixedString(40)> Dim RazaoSocial As String
        <VBFixedString(50)> Dim Endereco As String
        <VBFixedString(20)> Dim Bairro As String
        <VBFixedString(8)> Dim CEP As String
        <VBFixedString(20)> Dim Cidade As String
        <VBFixedString(2)> Dim Estado As String
        <VBFixedString(12)> Dim Telefone As String
        <VBFixedString(1)> Dim NovoEndereco As String
        <VBFixedString(7)> Dim CNAE As String
        <VBFixedString(1)> Dim NovaCnae As String
        <VBFixedString(2)> Dim AliquotaRAT As String
        <VBFixedString(1)> Dim Centralizador As String
        <VBFixedString(1)> Dim Simples As String
        <VBFixedString(3)> Dim FPAS As String
        <VBFixedString(4)> Dim CodigoTerceiros As String
        <VBFixedString(4)> Dim CodigoPagGPS As String
        <VBFixedString(5)> Dim PercIsencaoFilantropia As String
        <VBFixedString(15)> Dim SalFamilia_Valor As String
        <VBFixedString(15)> Dim SalMater_Valor As String
        <VBFixedString(15)> Dim Contribuicao13Sal_Valor As String
        ''' <summary>
        ''' The sign column and the 14-character INSS13_Valor together take 15 positions, the same
        ''' width as the other money columns in this record.
        ''' </summary>
        <VBFixedString(1)> Dim IndicadorNegativo As String
        <VBFixedString(14)> Dim INSS13_Valor As String
        <VBFixedString(3)> Dim BancoNumero As String
        <VBFixedString(4)> Dim BancoAgencia As String
        <VBFixedString(9)> Dim BancoConta As String
        <VBFixedString(45)> Dim Zeros45 As String
        <VBFixedString(4)> Dim Brancos4 As String
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' After the worker's address ends with Estado at position 256, Brancos103 pads positions 257
    ''' to 359 to keep the 362-character width.
    ''' </summary>
    Public Structure TypeSEFIP84_REG14
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(1)> Dim InscricaoTipo As String
        <VBFixedString(14)> Dim InscricaoNumero As String
        <VBFixedString(36)> Dim Zeros36 As String
        <VBFixedString(11)> Dim PIS As String
        <VBFixedString(8)> Dim DataAdmissao As String
        <VBFixedString(2)> Dim Categoria As String
        <VBFixedString(70)> Dim Nome As String
        <VBFixedString(7)> Dim CTPS_Numero As String
        <VBFixedString(5)> Dim CTPS_Serie As String
        <VBFixedString(50)> Dim Endereco As String
        <VBFixedString(20)> Dim Bairro As String
        <VBFixedString(8)> Dim CEP As String
        <VBFixedString(20)> Dim Cidade As String
        <VBFixedString(2)> Dim Estado As String
        <VBFixedString(103)> Dim Brancos103 As String
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' After NovoConteudo ends at position 265, Brancos94 fills positions 266 to 359, so this
    ''' record also comes to 362 characters.
    ''' </summary>
    Public Structure TypeSEFIP84_REG13
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(1)> Dim InscricaoTipo As String
        <VBFixedString(14)> Dim InscricaoNumero As String
        <VBFixedString(36)> Dim Zeros36 As String
        <VBFixedString(11)> Dim PIS As String
        <VBFixedString(8)> Dim DataAdmissao As String
        <VBFixedString(2)> Dim Categoria As String
        <VBFixedString(11)> Dim Registro As String
        <VBFixedString(7)> Dim CTPS_Numero As String
        <VBFixedString(5)> Dim CTPS_Serie As String
        <VBFixedString(70)> Dim Nome As String
        <VBFixedString(14)> Dim Codigo_Empresa_Caixa As String
        <VBFixedString(11)> Dim Codigo_Empregado_Caixa As String
        <VBFixedString(3)> Dim Codigo_Alteracao_Cadastro As String
        <VBFixedString(70)> Dim NovoConteudo As String
        <VBFixedString(94)> Dim Brancos94 As String
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' Almost every amount in this record is a 15-character column. Counting from the 53-character
    ''' shared head, the columns reach 359 after Brancos6, for a total of 362.
    ''' </summary>
    Public Structure TypeSEFIP84_REG12
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(1)> Dim InscricaoTipo As String
        <VBFixedString(14)> Dim InscricaoNumero As String
        <VBFixedString(36)> Dim Zeros36 As String
        <VBFixedString(15)> Dim SalMaterMes13_Valor As String
        <VBFixedString(15)> Dim ReceitaEventos As String
        <VBFixedString(1)> Dim IndicadorOrigem As String
        <VBFixedString(15)> Dim ProducaoRuralPF As String
        <VBFixedString(15)> Dim ProducaoRuralPJ As String
        <VBFixedString(11)> Dim ProcessoNumero As String
        <VBFixedString(4)> Dim ProcessoAno As String
        <VBFixedString(5)> Dim ProcessoVara As String
        <VBFixedString(6)> Dim PeriodoInicial As String
        <VBFixedString(6)> Dim PeriodoFinal As String
        <VBFixedString(15)> Dim Compensacao_Valor As String
        <VBFixedString(6)> Dim Compensacao_DataInicial As String
        <VBFixedString(6)> Dim Compensacao_DataFinal As String
        ''' <summary>
        ''' The five Zeros15 fillers occupy positions 174 to 248, 75 characters in all, between the
        ''' compensation dates and the FGTS parcels.
        ''' </summary>
        <VBFixedString(15)> Dim Zeros15a As String
        <VBFixedString(15)> Dim Zeros15b As String
        <VBFixedString(15)> Dim Zeros15c As String
        <VBFixedString(15)> Dim Zeros15d As String
        <VBFixedString(15)> Dim Zeros15e As String
        <VBFixedString(15)> Dim ParcelaFGTS_Cat01 As String
        <VBFixedString(15)> Dim ParcelaFGTS_Cat04 As String
        <VBFixedString(15)> Dim ParcelaFGTS_ValorRec As String
        <VBFixedString(15)> Dim Cooperativas_Valor_PG As String
        <VBFixedString(45)> Dim Zeros45 As String
        <VBFixedString(6)> Dim Brancos6 As String
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' All three GestorFin segments (C, R and T) are 95 characters wide: here 2+20+20+10+10+29+2+2.
    ''' Their 2-character TipoSeg is the only column the three layouts share.
    ''' </summary>
    Public Structure TypeGestorFinSegC
        <VBFixedString(2)> Dim TipoSeg As String
        <VBFixedString(20)> Dim TipoDoc As String
        <VBFixedString(20)> Dim Documento As String
        <VBFixedString(10)> Dim DataEmissao As String
        <VBFixedString(10)> Dim DataVencimento As String
        ''' <summary>
        ''' The 29-character amount has the same width as Valor in TypeGestorFinSegR and
        ''' TotalArquivo in TypeGestorFinSegT.
        ''' </summary>
        <VBFixedString(29)> Dim Valor As String
        <VBFixedString(2)> Dim Empresa As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' 2 + 20 + 29 + 21 + 21 + 2 = 95, the same width as the C and T segments; Brancos21 exists
    ''' only to reach that width.
    ''' </summary>
    Public Structure TypeGestorFinSegR
        <VBFixedString(2)> Dim TipoSeg As String
        <VBFixedString(20)> Dim CentroCusto As String
        <VBFixedString(29)> Dim Valor As String
        <VBFixedString(21)> Dim Percentual As String
        <VBFixedString(21)> Dim Brancos21 As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' 2 + 6 + 14 + 29 + 42 + 2 = 95. QtdLinhasArquivo allows six digits and QtdLancamentos
    ''' fourteen.
    ''' </summary>
    Public Structure TypeGestorFinSegT
        <VBFixedString(2)> Dim TipoSeg As String
        <VBFixedString(6)> Dim QtdLinhasArquivo As String
        <VBFixedString(14)> Dim QtdLancamentos As String
        <VBFixedString(29)> Dim TotalArquivo As String
        <VBFixedString(42)> Dim Brancos42 As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 362-character GRRF record. Its first 53 positions hold CodREG, both inscription pairs,
    ''' PIS, DataAdmissao and Categoria (2+1+14+1+14+11+8+2). PIS therefore sits at positions 33 to
    ''' 43, whereas TypeSEFIP84_REG13 and REG14 place PIS at position 54.
    ''' </summary>
    Public Structure TypeGRRF_Reg40
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(1)> Dim TipoINSC As String
        <VBFixedString(14)> Dim CNPJ As String
        <VBFixedString(1)> Dim TipoINSC_Tomador As String
        <VBFixedString(14)> Dim CNPJ_Tomador As String
        <VBFixedString(11)> Dim PIS As String
        <VBFixedString(8)> Dim DataAdmissao As String
        <VBFixedString(2)> Dim Categoria As String
        <VBFixedString(70)> Dim Nome As String
        <VBFixedString(7)> Dim CTPS_Numero As String
        <VBFixedString(5)> Dim CTPS_Serie As String
        <VBFixedString(1)> Dim Sexo As String
        <VBFixedString(2)> Dim GrauInstrucao As String
        <VBFixedString(8)> Dim DataNascimento As String
        <VBFixedString(2)> Dim Qtd_Horas_Semana As String
        <VBFixedString(6)> Dim CBO As String
        <VBFixedString(8)> Dim Data_Opcao As String
        <VBFixedString(2)> Dim Codigo_MOV As String
        <VBFixedString(8)> Dim Data_MOV As String
        <VBFixedString(3)> Dim Codigo_Saque As String
        <VBFixedString(1)> Dim Aviso_Previo_Indicativo As String
        <VBFixedString(8)> Dim Aviso_Previo_DataInicio As String
        <VBFixedString(1)> Dim Reposicao_Vaga As String
        <VBFixedString(8)> Dim Dissidio_Data As String
        <VBFixedString(15)> Dim Dissidio_Valor As String
        <VBFixedString(15)> Dim Remuneracao_MesAnterior As String
        <VBFixedString(15)> Dim Remuneracao_MesRescisao As String
        <VBFixedString(15)> Dim Aviso_Previo_Indenizado_Valor As String
        <VBFixedString(1)> Dim Pensao_Indicativo As String
        <VBFixedString(5)> Dim Pensao_Percentual As String
        <VBFixedString(15)> Dim Pensao_Valor As String
        <VBFixedString(11)> Dim CPF As String
        <VBFixedString(3)> Dim Conta_Banco As String
        <VBFixedString(4)> Dim Conta_Agencia As String
        ''' <summary>
        ''' The account number takes 13 characters here, against 9 for BancoConta in
        ''' TypeSEFIP84_REG10.
        ''' </summary>
        <VBFixedString(13)> Dim Conta_Numero As String
        <VBFixedString(15)> Dim SaldoRescisorio_Valor As String
        <VBFixedString(39)> Dim Brancos39 As String
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' The closing GRRF record: 2 + 51 + 306 + FimLinha 1 + Final 2 = 362, with no data columns
    ''' beyond CodREG.
    ''' </summary>
    Public Structure TypeGRRF_Reg90
        <VBFixedString(2)> Dim CodREG As String
        <VBFixedString(51)> Dim Noves51 As String
        <VBFixedString(306)> Dim Brancos306 As String
        <VBFixedString(1)> Dim FimLinha As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A whole RAIS line is held as one 551-character string plus Final (553 in all); no columns
    ''' are declared, so any field split happens elsewhere.
    ''' </summary>
    Public Structure TypeRaisImporta
        <VBFixedString(551)> Dim RegRais As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' The record has 250 data characters (18+14+12+11+11+40+24+1+7+112) and, with Final, is 252
    ''' wide. Valor is only 7 characters, so a longer amount string would not fit the column.
    ''' </summary>
    Public Structure TypePIS250
        <VBFixedString(18)> Dim Brancos18 As String
        <VBFixedString(14)> Dim CNPJ As String
        <VBFixedString(12)> Dim Brancos12 As String
        <VBFixedString(11)> Dim PIS As String
        <VBFixedString(11)> Dim Registro As String
        <VBFixedString(40)> Dim Nome As String
        <VBFixedString(24)> Dim Brancos24 As String
        <VBFixedString(1)> Dim TipoBeneficio As String
        <VBFixedString(7)> Dim Valor As String
        <VBFixedString(112)> Dim Brancos112 As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 256-character record with no Final field: a 250-character path followed by a 6-character
    ''' year-month value.
    ''' </summary>
    Public Structure TypeLocaliza
        <VBFixedString(250)> Dim Caminho_BaseDados As String
        <VBFixedString(6)> Dim Local10_AnoMes As String
    End Structure
    ''' <summary>
    ''' A 76-character record with no Final field. Its 60-character path column is far narrower than
    ''' the 250 characters of TypeLocaliza, so a path longer than 60 characters does not fit this
    ''' layout.
    ''' </summary>
    Public Structure TypeLocalOLD
        <VBFixedString(2)> Dim OLDComputador_Numero As String
        <VBFixedString(14)> Dim OLDComputador_Nome As String
        <VBFixedString(60)> Dim OLDCaminho_BaseDados As String
    End Structure

    ''' <summary>
    ''' One memo line of 512 characters plus Final, 514 in all.
    ''' </summary>
    Public Structure TypeMemoX
        <VBFixedString(512)> Dim LinhaMemoX As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' Two 32-character login columns plus Final, 66 characters in all.
    ''' </summary>
    Public Structure TypeLoginR
        <VBFixedString(32)> Dim LoginEntrada As String
        <VBFixedString(32)> Dim LoginSaida As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 130-character memo line plus Final, 132 in all.
    ''' </summary>
    Public Structure TypeMemoR
        <VBFixedString(130)> Dim LinhaMemo As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 401-character memo line plus Final, 403 in all.
    ''' </summary>
    Public Structure TypeMemo401
        <VBFixedString(401)> Dim LinhaMemo401 As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A single character with no Final field, so each record covers exactly one character of the
    ''' file.
    ''' </summary>
    Public Structure TypeImporta
        <VBFixedString(1)> Dim RegImporta As String
    End Structure

    ''' <summary>
    ''' A 26-character import line plus Final, 28 in all.
    ''' </summary>
    Public Structure TypeMovImportar
        <VBFixedString(26)> Dim RegImporta As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' Eight characters wider than TypeMovImportar: 34 characters plus Final, 36 in all.
    ''' </summary>
    Public Structure TypeMovImportar801
        <VBFixedString(34)> Dim RegImporta801 As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' Like TypeImporta, one character with no Final field.
    ''' </summary>
    Public Structure TypeNFRecife
        <VBFixedString(1)> Dim Tamanho1 As String
    End Structure

    ''' <summary>
    ''' A 280-character line plus Final, 282 in all, held as one unsplit string.
    ''' </summary>
    Public Structure TypeNIScaixa
        <VBFixedString(280)> Dim RegNIS As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 42-character import line plus Final, 44 in all.
    ''' </summary>
    Public Structure TypePontoMais
        <VBFixedString(42)> Dim RegImporta As String
        <VBFixedString(2)> Dim Final As String
    End Structure

    ''' <summary>
    ''' A 147-character movement record: 6 + 11 + 8, then four 12-character amounts (48), then 9 + 3
    ''' + 60 + 2.
    ''' </summary>
    Public Structure TypeQuality1
        <VBFixedString(6)> Dim Identificador As String
        <VBFixedString(11)> Dim CPF As String
        <VBFixedString(8)> Dim DataMOV As String
        <VBFixedString(12)> Dim ValorPrincipal As String
        <VBFixedString(12)> Dim ValorMulta As String
        <VBFixedString(12)> Dim ValorJuros As String
        <VBFixedString(12)> Dim ValorLiquido As String
        <VBFixedString(9)> Dim CC As String
        <VBFixedString(3)> Dim CodigoEmpresa As String
        <VBFixedString(60)> Dim Historico As String
        <VBFixedString(2)> Dim Final As String
    End Structure

End Module
