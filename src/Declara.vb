' Declares fixed-width record layouts for lines of positional text. Each structure is one line
' type, and its VBFixedString widths, taken in declaration order, set where every field starts.
' The layouts fall into families that share a line length. The SEFIP84 records are 362 characters,
' the SegDesmprego header and Reg01 are 302, and each nfe record has its own length. All VR
' records are 352 characters, with a nine-character NLinha just before Final. Every field is a
' public String, so callers fill a record field by field.
Partial Module Declara
    ''' <summary>
    ''' VBFixedString is honoured by the Visual Basic file functions such as FilePut and FileGet,
    ''' which pad or cut a field to its width. Ordinary assignment does not, so a longer value stays
    ''' long in memory. The trailing comments give 1-based, inclusive positions: for example,
    ''' InscricaoNumero 04/17 is 17 - 4 + 1 = 14 characters, which matches its width.
    ''' </summary>
    Public Structure TypeSEFIP84_REG20
        <VBFixedString(2)> Public CodREG As String '01/02
        <VBFixedString(1)> Public InscricaoTipo As String '03/03
        <VBFixedString(14)> Public InscricaoNumero As String '04/17
        <VBFixedString(1)> Public Tomador_InscricaoTipo As String '18/18
        <VBFixedString(14)> Public Tomador_InscricaoNumero As String '19/32
        <VBFixedString(21)> Public Zeros21 As String '33/53
        <VBFixedString(40)> Public Tomador_Nome As String '54/93
        <VBFixedString(50)> Public Tomador_Endereco As String '94/143
        <VBFixedString(20)> Public Tomador_Bairro As String '144/163
        <VBFixedString(8)> Public Tomador_CEP As String '164/171
        <VBFixedString(20)> Public Tomador_Cidade As String '172/191
        <VBFixedString(2)> Public Tomador_Estado As String '192/193
        <VBFixedString(4)> Public Tomador_CodigoPagGPS As String '194/197
        <VBFixedString(15)> Public Tomador_SalFamilia_Valor As String '198/212
        <VBFixedString(15)> Public Tomador_INSS13_Valor As String '213/227
        ''' <summary>
        ''' IndicadorNegativo and INSS13_Valor together fill positions 228/242. That is the same 15
        ''' characters the neighbouring value fields each take as one field, so the sign has its own
        ''' character and the amount gets only 14.
        ''' </summary>
        <VBFixedString(1)> Public IndicadorNegativo As String '228/228
        <VBFixedString(14)> Public INSS13_Valor As String '229/242
        <VBFixedString(15)> Public ValorRetencaoTServ As String '243/257
        <VBFixedString(15)> Public ValorFaturas As String '258/272
        <VBFixedString(45)> Public Zeros45 As String '273/317
        <VBFixedString(42)> Public Brancos42 As String '318/359
        ''' <summary>
        ''' FimLinha at 360 and the two-character Final at 361/362 bring the record to 362
        ''' characters. Widening any field without shrinking Zeros21, Zeros45 or Brancos42 by the
        ''' same amount moves these end markers.
        ''' </summary>
        <VBFixedString(1)> Public FimLinha As String '360/360
        <VBFixedString(2)> Public Final As String '361/362
    End Structure

    ''' <summary>
    ''' Positions 01/32 repeat REG20's key fields with the same widths, so the first 32 characters
    ''' of REG20, REG30 and REG32 lines line up.
    ''' </summary>
    Public Structure TypeSEFIP84_REG30
        <VBFixedString(2)> Public CodREG As String '01/02
        <VBFixedString(1)> Public InscricaoTipo As String '03
        <VBFixedString(14)> Public InscricaoNumero As String '04/17
        <VBFixedString(1)> Public Tomador_InscricaoTipo As String '18
        <VBFixedString(14)> Public Tomador_InscricaoNumero As String '19/32
        <VBFixedString(11)> Public PIS As String '33/43
        ''' <summary>
        ''' Dates in this record are eight characters wide: Data_Admissao 44/51, Data_Opcao 147/154
        ''' and Data_Nascimento 155/162.
        ''' </summary>
        <VBFixedString(8)> Public Data_Admissao As String '44/51
        <VBFixedString(2)> Public Categoria As String '52/53
        <VBFixedString(70)> Public Nome As String '54/123
        <VBFixedString(11)> Public Registro As String '124/134
        <VBFixedString(7)> Public CTPS_Numero As String '135/141
        <VBFixedString(5)> Public CTPS_Serie As String '142/146
        <VBFixedString(8)> Public Data_Opcao As String '147/154
        <VBFixedString(8)> Public Data_Nascimento As String '155/162
        <VBFixedString(5)> Public CBO As String '163/167
        <VBFixedString(15)> Public Valor_Remuneracao As String '168/182
        <VBFixedString(15)> Public Valor_Remuneracao13 As String '183/197
        ''' <summary>
        ''' The two-character Brancos2 at 198/199 separates Valor_Remuneracao13 from Ocorrencia,
        ''' which therefore starts at 200.
        ''' </summary>
        <VBFixedString(2)> Public Brancos2 As String '198/199
        <VBFixedString(2)> Public Ocorrencia As String '200/201
        <VBFixedString(15)> Public Valor_INSS_Retido_MultiplosVinculos As String '202/216
        <VBFixedString(15)> Public Valor_BaseINSSAfastados As String '217/231
        <VBFixedString(15)> Public Valor_BaseCalculo_Inss13 As String '232/246
        <VBFixedString(15)> Public Valor_BaseCalculo_Inss13_Variavel As String '247/261
        <VBFixedString(98)> Public Brancos98 As String '262/359
        <VBFixedString(1)> Public FimLinha As String '360/360
        <VBFixedString(2)> Public Final As String '361/362
    End Structure

    ''' <summary>
    ''' Matches REG30 field for field from CodREG through Nome (01/123). Only the movement fields
    ''' after position 123 differ.
    ''' </summary>
    Public Structure TypeSEFIP84_REG32
        <VBFixedString(2)> Public CodREG As String '01/02
        <VBFixedString(1)> Public InscricaoTipo As String '03
        <VBFixedString(14)> Public InscricaoNumero As String '04/17
        <VBFixedString(1)> Public Tomador_InscricaoTipo As String '18
        <VBFixedString(14)> Public Tomador_InscricaoNumero As String '19/32
        <VBFixedString(11)> Public PIS As String '33/43
        <VBFixedString(8)> Public Data_Admissao As String '44/51
        <VBFixedString(2)> Public Categoria As String '52/53
        <VBFixedString(70)> Public Nome As String '54/123
        <VBFixedString(2)> Public CodigoMOV As String '124/125
        <VBFixedString(8)> Public DataMOV As String '126/133
        <VBFixedString(1)> Public IndicadorRecFGTS As String '134/134
        ''' <summary>
        ''' Brancos225 covers 135/359. Widening CodigoMOV, DataMOV or IndicadorRecFGTS needs this
        ''' filler shrunk by the same amount to keep the 362-character length.
        ''' </summary>
        <VBFixedString(225)> Public Brancos225 As String '135/359
        <VBFixedString(1)> Public FimLinha As String '360/360
        <VBFixedString(2)> Public Final As String '361/362
    End Structure

    ''' <summary>
    ''' Only CodREG and the 51-character Marca9 carry data here, followed by a 306-character filler.
    ''' The total stays at the family's 362: 2 + 51 + 306 + 1 + 2.
    ''' </summary>
    Public Structure TypeSEFIP84_REG90
        <VBFixedString(2)> Public CodREG As String '01/02
        <VBFixedString(51)> Public Marca9 As String '03/53
        <VBFixedString(306)> Public Brancos306 As String '54/359
        <VBFixedString(1)> Public FimLinha As String '360/360
        <VBFixedString(2)> Public Final As String '361/362
    End Structure

    ''' <summary>
    ''' Header of a 302-character layout shared with TypeSegReg01: 2 + 1 + 14 + 3 + 280 + 2 = 302.
    ''' </summary>
    Public Structure TypeSegDesmpregoHeader
        <VBFixedString(2)> Public TipoReg As String '01/02
        <VBFixedString(1)> Public TipoI As String '03/03
        <VBFixedString(14)> Public CNPJ As String '04/17
        <VBFixedString(3)> Public Versao_Layout As String '18/20
        <VBFixedString(280)> Public Brancos280 As String '21/300
        <VBFixedString(2)> Public Final As String '301/302
    End Structure

    ''' <summary>
    ''' The widths add to the same 302 as the header, ending with Brancos28 at 273/300 and Final at
    ''' 301/302. The three Salario fields take 10 characters each, covering 231/260.
    ''' </summary>
    Public Structure TypeSegReg01
        <VBFixedString(2)> Public TipoReg As String '01/02
        <VBFixedString(11)> Public CPF As String '03/13
        <VBFixedString(40)> Public Nome As String '14/53
        <VBFixedString(40)> Public Logradouro As String '54/93
        <VBFixedString(16)> Public Complemento As String '94/109
        <VBFixedString(8)> Public CEP As String '110/117
        <VBFixedString(2)> Public UF As String '118/119
        <VBFixedString(2)> Public DDD As String '120/121
        <VBFixedString(8)> Public Telefone As String '122/129
        <VBFixedString(40)> Public NomeMae As String '130/169
        <VBFixedString(11)> Public PIS As String '170/180
        <VBFixedString(8)> Public CTPS_NUMERO As String '181/188
        <VBFixedString(5)> Public CTPS_SERIE As String '189/193
        <VBFixedString(2)> Public CTPS_UF As String '194/195
        ''' <summary>
        ''' CBO here is six characters, one more than the CBO field of TypeSEFIP84_REG30. A value
        ''' moved between the two needs padding or cutting.
        ''' </summary>
        <VBFixedString(6)> Public CBO As String '196/201
        <VBFixedString(8)> Public DataAdmissao As String '202/209
        <VBFixedString(8)> Public DataDemissao As String '210/217
        <VBFixedString(1)> Public Sexo As String '218/218
        <VBFixedString(2)> Public GrauInstrucao As String '219/220
        <VBFixedString(8)> Public DataNascimento As String '221/228
        <VBFixedString(2)> Public HorasTrabalhada As String '229/230
        <VBFixedString(10)> Public Salario_AntePenultimo As String '231/240
        <VBFixedString(10)> Public Salario_Penultimo As String '241/250
        <VBFixedString(10)> Public Salario_Ultimo As String '251/260
        <VBFixedString(2)> Public QtdMesesTrab As String '261/262
        <VBFixedString(1)> Public Recebeu6Ultimos As String '263/263
        <VBFixedString(1)> Public AvisoPrevIndenizado As String '264/264
        <VBFixedString(3)> Public Banco As String '265/267
        <VBFixedString(4)> Public Agencia As String '268/271
        <VBFixedString(1)> Public AgenciaDV As String '272/272
        <VBFixedString(28)> Public Brancos28 As String '273/300
        <VBFixedString(2)> Public Final As String '301/302
    End Structure

    ''' <summary>
    ''' Unlike the header and Reg01, Final here is a single character at 301, so this record is 301
    ''' characters, not 302. QtdTotalReg01 has five characters, which is room for values up to
    ''' 99999.
    ''' </summary>
    Public Structure TypeSegReg99
        <VBFixedString(2)> Public TipoReg As String '01/02
        <VBFixedString(5)> Public QtdTotalReg01 As String '03/07
        <VBFixedString(293)> Public Brancos293 As String '08/300
        <VBFixedString(1)> Public Final As String '301/301
    End Structure

    ''' <summary>
    ''' The longest layout here: its fields sum to 1918 characters, and Descricao_Servico alone
    ''' takes 955 of them at 962/1916.
    ''' </summary>
    Public Structure TypenfeD20
        <VBFixedString(2)> Public TipoRegistro As String '01/02
        <VBFixedString(2)> Public TipoDOC As String '03/04
        <VBFixedString(5)> Public SerieDOC As String '05/09
        <VBFixedString(15)> Public NumeroDOC As String '10/24
        <VBFixedString(8)> Public DataEmissao As String '25/32
        <VBFixedString(1)> Public Status As String '33/33
        <VBFixedString(1)> Public Tipo_CNPJ As String '34
        <VBFixedString(14)> Public CNPJ As String '35/48
        <VBFixedString(15)> Public InscMunicial As String '49/63
        <VBFixedString(15)> Public InscEstadual As String '64/78
        <VBFixedString(115)> Public RazaoSocial As String '79/193
        <VBFixedString(3)> Public Endereco_Tipo As String '194/196
        <VBFixedString(125)> Public Endereco_Rua As String '197/321
        <VBFixedString(10)> Public Endereco_Numero As String '322/331
        <VBFixedString(60)> Public Endereco_Complemento As String '332/391
        <VBFixedString(72)> Public Endereco_Bairro As String '392/463
        <VBFixedString(50)> Public Endereco_Cidade As String '464/513
        <VBFixedString(2)> Public Endereco_Estado As String '514/515
        <VBFixedString(8)> Public Endereco_CEP As String '516/523
        <VBFixedString(11)> Public Telefone As String '524/534
        <VBFixedString(80)> Public email As String '535/614
        <VBFixedString(2)> Public TipoTributacao As String '615/616
        <VBFixedString(50)> Public Onde_Cidade As String '617/666
        <VBFixedString(2)> Public Onde_Estado As String '667/668
        <VBFixedString(2)> Public Regime_Tributacao As String '669/670
        <VBFixedString(1)> Public Opcao_Simples As String '671/671
        <VBFixedString(1)> Public Incentivo_Cultural As String '672/672
        <VBFixedString(4)> Public Lista_Servicos As String '673/676
        <VBFixedString(20)> Public CNAE As String '677/696
        <VBFixedString(5)> Public Aliquota As String '697/701
        <VBFixedString(15)> Public Valor_Servico As String '702/716
        <VBFixedString(15)> Public Valor_Deducoes As String '717/731
        <VBFixedString(15)> Public Valor_Desconto_Condicinado As String '732/746
        <VBFixedString(15)> Public Valor_Desconto_InCondicinado As String '747/761
        <VBFixedString(15)> Public Valor_Desconto_COFINS As String '762/776
        <VBFixedString(15)> Public Valor_Desconto_CSLL As String '777/791
        <VBFixedString(15)> Public Valor_Desconto_INSS As String '792/806
        <VBFixedString(15)> Public Valor_Desconto_IRPJ As String '807/821
        <VBFixedString(15)> Public Valor_Desconto_PIS As String '822/836
        <VBFixedString(15)> Public Valor_Ret_Federais As String '837/851
        <VBFixedString(15)> Public Valor_ISS As String '852/866
        <VBFixedString(15)> Public Valor_ISS_Retido As String '867/881
        <VBFixedString(15)> Public Data_Competencia As String '882/896
        <VBFixedString(15)> Public Codigo_Obra As String '897/911
        <VBFixedString(15)> Public ART As String '912/926
        <VBFixedString(5)> Public Substituicao_Serie As String '927/931
        <VBFixedString(15)> Public Substituicao_NFe As String '932/946
        ''' <summary>
        ''' Brancos30 is declared 15 characters wide, which its 947/961 span confirms. The width,
        ''' not the name, fixes where Descricao_Servico begins.
        ''' </summary>
        <VBFixedString(15)> Public Brancos30 As String '947/961
        <VBFixedString(955)> Public Descricao_Servico As String '962/1916
        <VBFixedString(2)> Public Final As String '1917/1918
    End Structure

    ''' <summary>
    ''' Header of the nfe family, 53 characters in all: 2 + 3 + 1 + 14 + 15 + 8 + 8 + 2. DataInicial
    ''' and DataFinal are eight characters each.
    ''' </summary>
    Public Structure TypenfeH
        <VBFixedString(2)> Public TipoRegistro As String '01/02
        <VBFixedString(3)> Public VersaoArquivo As String '03/05
        <VBFixedString(1)> Public Tipo_CNPJ As String '06
        <VBFixedString(14)> Public CNPJ As String '07/20
        <VBFixedString(15)> Public InscMunicipal As String '21/35
        <VBFixedString(8)> Public DataInicial As String '36/43
        <VBFixedString(8)> Public DataFinal As String '44/51
        <VBFixedString(2)> Public Final As String '52/53
    End Structure

    ''' <summary>
    ''' Closing record of the nfe family, 72 characters long. QtdLinhas20 is eight characters wide,
    ''' and the four totals take 15 each at 11/25, 26/40, 41/55 and 56/70.
    ''' </summary>
    Public Structure TypenfeT
        <VBFixedString(2)> Public TipoRegistro As String '01/02
        <VBFixedString(8)> Public QtdLinhas20 As String '03/10
        <VBFixedString(15)> Public ValorTotalNF As String '11/25
        <VBFixedString(15)> Public ValorTotalDeducoes As String '26/40
        <VBFixedString(15)> Public ValorTotalDesc_Cond As String '41/55
        <VBFixedString(15)> Public ValorTotalDesc_InCond As String '56/70
        <VBFixedString(2)> Public Final As String '71/72
    End Structure

    ''' <summary>
    ''' Each Coluna field is followed by a one-character Virg field, so columns are separated at
    ''' fixed positions and every line is 466 characters. For example, ColunaB ends at 07, VirgB is
    ''' 08 and ColunaC starts at 09. Removing a column means removing its Virg field as well, or
    ''' every later position shifts.
    ''' </summary>
    Public Structure TypeSiope
        <VBFixedString(1)> Public ColunaA As String '01/01
        <VBFixedString(1)> Public VirgA As String '02/02
        <VBFixedString(5)> Public ColunaB As String '03/07
        <VBFixedString(1)> Public VirgB As String '08/08
        <VBFixedString(3)> Public ColunaC As String '09/11
        <VBFixedString(1)> Public VirgC As String '12/12
        <VBFixedString(11)> Public ColunaD As String '13/23
        <VBFixedString(1)> Public VirgD As String '24/24
        <VBFixedString(40)> Public ColunaE As String '25/64
        <VBFixedString(1)> Public VirgE As String '65/65
        <VBFixedString(16)> Public ColunaF As String '66/81
        <VBFixedString(1)> Public VirgF As String '82/82
        <VBFixedString(100)> Public ColunaG As String '83/182
        <VBFixedString(1)> Public VirgG As String '183/183
        <VBFixedString(4)> Public ColunaH As String '184/187
        <VBFixedString(1)> Public VirgH As String '188/188
        <VBFixedString(1)> Public ColunaI As String '189/189
        <VBFixedString(1)> Public VirgI As String '190/190
        <VBFixedString(40)> Public ColunaJ As String '191/230
        <VBFixedString(1)> Public VirgJ As String '231/231
        <VBFixedString(2)> Public ColunaK As String '232/233
        <VBFixedString(1)> Public VirgK As String '234/234
        <VBFixedString(150)> Public ColunaL As String '235/384
        <VBFixedString(1)> Public VirgL As String '385/385
        <VBFixedString(15)> Public ColunaM As String '386/400
        <VBFixedString(1)> Public VirgM As String '401/401
        <VBFixedString(15)> Public ColunaN As String '402/416
        <VBFixedString(1)> Public VirgN As String '417/417
        <VBFixedString(15)> Public ColunaO As String '418/432
        <VBFixedString(1)> Public VirgO As String '433/433
        <VBFixedString(15)> Public ColunaP As String '434/448
        <VBFixedString(1)> Public VirgP As String '449/449
        ''' <summary>
        ''' ColunaQ is the last column and has no Virg field after it; Final follows directly at
        ''' 465/466.
        ''' </summary>
        <VBFixedString(15)> Public ColunaQ As String '450/464
        <VBFixedString(2)> Public Final As String '465/466
    End Structure

    ''' <summary>
    ''' An 86-character line: 5 + 8 + 3 + 5 + 5 + 25 + 1 + 15 + 17 + 2. The 17-character Brancos at
    ''' 68/84 pads out the rest of the line after Valor.
    ''' </summary>
    Public Structure TypeMeldetraIC
        <VBFixedString(5)> Public Matricula As String '01/05
        <VBFixedString(8)> Public Data As String '06/13
        <VBFixedString(3)> Public Dia As String '14/16
        <VBFixedString(5)> Public HoraI As String '17/21
        <VBFixedString(5)> Public HoraF As String '22/26
        <VBFixedString(25)> Public Historico As String '27/51
        <VBFixedString(1)> Public tipo As String '52/52
        <VBFixedString(15)> Public Valor As String '53/67
        <VBFixedString(17)> Public Brancos As String '68/84
        <VBFixedString(2)> Public Final As String '85/86
    End Structure

    ''' <summary>
    ''' The trailing comments here number the fields 01 to 15 instead of giving positions. The
    ''' widths add to 141 characters, so TipoMOV spans 01/02, Registro 03/07 and Nome 08/37.
    ''' </summary>
    Public Structure MeldetraCAD
        <VBFixedString(2)> Public TipoMOV As String '01
        <VBFixedString(5)> Public Registro As String '02
        <VBFixedString(30)> Public Nome As String '03
        <VBFixedString(8)> Public DataAdmissao As String '04
        <VBFixedString(6)> Public CP_Num As String '05
        <VBFixedString(5)> Public CP_Serie As String '06
        <VBFixedString(2)> Public CP_Estado As String '07
        <VBFixedString(13)> Public Salario As String '08
        <VBFixedString(8)> Public DataInicial As String '09
        <VBFixedString(8)> Public DataFinal As String '10
        <VBFixedString(2)> Public MotivoAfasta As String '11
        <VBFixedString(8)> Public Lotacao As String '12
        <VBFixedString(30)> Public NomeLotacao As String '13
        <VBFixedString(12)> Public Brancos12 As String '14
        <VBFixedString(2)> Public Final As String '15
    End Structure

    ''' <summary>
    ''' In the VR structures the trailing comments are field numbers, not positions. Every VR record
    ''' totals 352 characters; here, 2 + 14 + 3 + 8 + 314 + 9 + 2.
    ''' </summary>
    Public Structure TypeVR50
        <VBFixedString(2)> Public TipoRegistro As String '01
        <VBFixedString(14)> Public CNPJ As String '02
        <VBFixedString(3)> Public CodigoProduto As String '03
        <VBFixedString(8)> Public DataAgenda As String '04
        <VBFixedString(314)> Public Brancos314 As String '05
        ''' <summary>
        ''' In every VR structure, the filler before NLinha is sized so the earlier fields end at
        ''' 341. NLinha therefore always sits at 342/350 and Final at 351/352.
        ''' </summary>
        <VBFixedString(9)> Public NLinha As String '06
        <VBFixedString(2)> Public Final As String '07
    End Structure

    ''' <summary>
    ''' The widths add to 352: 2 + 14 + 11 + 30 + 12 + 10 + 40 + 24 + 8 + 1 + 2 + 187 + 9 + 2.
    ''' </summary>
    Public Structure TypeVRFuncionario
        <VBFixedString(2)> Public TipoRegistro As String '01
        <VBFixedString(14)> Public CNPJ As String '02
        <VBFixedString(11)> Public CPF As String '03
        ''' <summary>
        ''' CodigoLE has the same 30-character width as CodigoLE in TypeVRLocalE, so a value written
        ''' to one fits the other without padding or cutting.
        ''' </summary>
        <VBFixedString(30)> Public CodigoLE As String '04
        <VBFixedString(12)> Public CodigoCC As String '05
        <VBFixedString(10)> Public Matricula As String '06
        <VBFixedString(40)> Public Nome As String '07
        <VBFixedString(24)> Public NomeCartao As String '08
        <VBFixedString(8)> Public DataNasc As String '09
        <VBFixedString(1)> Public Sexo As String '10
        <VBFixedString(2)> Public FaixaSal As String '11
        <VBFixedString(187)> Public Brancos187 As String '12
        <VBFixedString(9)> Public NLinha As String '13
        <VBFixedString(2)> Public Final As String '14
    End Structure

    ''' <summary>
    ''' RazaoSocial takes 40 characters at 20/59, and Brancos282 fills 60/341 up to the shared
    ''' NLinha position.
    ''' </summary>
    Public Structure TypeVRHeader
        <VBFixedString(2)> Public TipoRegistro As String '01
        <VBFixedString(3)> Public Versao As String '02
        <VBFixedString(14)> Public CNPJ As String '03
        <VBFixedString(40)> Public RazaoSocial As String '04
        <VBFixedString(282)> Public Brancos282 As String '05
        <VBFixedString(9)> Public NLinha As String '06
        <VBFixedString(2)> Public Final As String '07
    End Structure

    ''' <summary>
    ''' This VR layout carries the most data fields. Its last data field, NomeContato, ends at 312,
    ''' and the 29-character Brancos29 fills 313/341.
    ''' </summary>
    Public Structure TypeVRLocalE
        <VBFixedString(2)> Public TipoRegistro As String '01
        <VBFixedString(14)> Public CNPJ As String '02
        <VBFixedString(30)> Public CodigoLE As String '03
        <VBFixedString(80)> Public NomeLE As String '04
        <VBFixedString(20)> Public TipoLog As String '05
        <VBFixedString(40)> Public Logradouro As String '06
        <VBFixedString(6)> Public Numero As String '07
        <VBFixedString(20)> Public Complemento As String '08
        <VBFixedString(30)> Public Bairro As String '09
        <VBFixedString(30)> Public Cidade As String '10
        <VBFixedString(2)> Public UF As String '11
        <VBFixedString(8)> Public CEP As String '12
        <VBFixedString(30)> Public NomeContato As String '13
        <VBFixedString(29)> Public Brancos29 As String '14
        <VBFixedString(9)> Public NLinha As String '15
        <VBFixedString(2)> Public Final As String '16
    End Structure

    ''' <summary>
    ''' Only TipoRegistro and CNPJ carry data; everything from 17 to 341 is filler.
    ''' </summary>
    Public Structure TypeVRTrailler
        <VBFixedString(2)> Public TipoRegistro As String '01
        <VBFixedString(14)> Public CNPJ As String '02
        '
        ' Brancos 325
        '
        <VBFixedString(325)> Public Brancos325 As String '03
        <VBFixedString(9)> Public NLinha As String '04
        <VBFixedString(2)> Public Final As String '05
    End Structure

    ''' <summary>
    ''' Valor is 11 characters at 71/81 and sits between two fillers: Brancos40 covers 31/70 and
    ''' Brancos260 covers 82/341.
    ''' </summary>
    Public Structure TypeVRValores
        <VBFixedString(2)> Public TipoRegistro As String '01
        <VBFixedString(14)> Public CNPJ As String '02
        <VBFixedString(3)> Public CodigoProduto As String '03
        <VBFixedString(11)> Public CPF As String '04
        '
        ' Brancos 40
        '
        <VBFixedString(40)> Public Brancos40 As String '05
        <VBFixedString(11)> Public Valor As String '06
        '
        ' Brancos 260
        '
        <VBFixedString(260)> Public Brancos260 As String '07
        <VBFixedString(9)> Public NLinha As String '08
        <VBFixedString(2)> Public Final As String '09
    End Structure

End Module
