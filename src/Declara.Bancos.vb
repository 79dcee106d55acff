' Declares fixed-width record layouts for flat files exchanged with banks and with accounting or
' payroll systems, one Structure per line type. Each String field carries VBFixedString, so the
' legacy VB file functions (FilePut/FileGet) pad or truncate it to exactly that width, and fields
' sit at fixed column offsets in declaration order. Changing a width or reordering fields shifts
' every later column. Most layouts end with a two-character Final field after the data columns,
' which the layout comments mark for the line break. Related records share one total length: 152
' for the 150-column bank records, 362 for GRRF, 242 for CNAB240 and 202 for Cnab200.
Partial Module Declara

    ''' <summary>
    ''' TipoREG through SeqReg fill columns 1 to 150 (1+6+134+9), and Final adds two more for a
    ''' width of 152. TypeCaixa150TL declares the identical field list, so a change here needs the
    ''' matching change there if the two must stay alike.
    ''' </summary>
    Public Structure TypeCaixa150TA
        <VBFixedString(1)> Public TipoREG As String ' A'1' 001 001
        <VBFixedString(6)> Public QtdRegs As String ' '000000' 002 007
        <VBFixedString(134)> Public Brancos134 As String ' X'134' 008 141
        <VBFixedString(9)> Public SeqReg As String '  000000001	 142 150
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Same fields and widths as TypeCaixa150TA, 152 characters in total; the two stay
    ''' interchangeable only while both declarations match exactly.
    ''' </summary>
    Public Structure TypeCaixa150TL
        <VBFixedString(1)> Public TipoREG As String ' A'1' 001 001
        <VBFixedString(6)> Public QtdRegs As String ' '000000' 002 007
        <VBFixedString(134)> Public Brancos134 As String ' X'134' 008 141
        <VBFixedString(9)> Public SeqReg As String '  000000001	 142 150
        <VBFixedString(2)> Public Final As String
    End Structure


    ''' <summary>
    ''' Columns run Conta_Debito 1-12, Conta_Credito 13-24, Valor 25-39, Doc 40-59, Conciliacao
    ''' 60-79, Complemento 80-179, Filial 180-185 and Agente 186-191, then Final, for 193 characters
    ''' per line. TypeContabilSIENGE repeats this exact layout.
    ''' </summary>
    Public Structure TypeContabilMEGA
        <VBFixedString(12)> Public Conta_Debito As String
        <VBFixedString(12)> Public Conta_Credito As String
        <VBFixedString(15)> Public Valor As String
        <VBFixedString(20)> Public Doc As String
        <VBFixedString(20)> Public Conciliacao As String
        <VBFixedString(100)> Public Complemento As String
        <VBFixedString(6)> Public Filial As String
        <VBFixedString(6)> Public Agente As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Field-for-field copy of TypeContabilMEGA, also 193 characters. Valor is text, so a number
    ''' must already be formatted to 15 characters before it is assigned; otherwise it is
    ''' space-padded or cut on write.
    ''' </summary>
    Public Structure TypeContabilSIENGE
        <VBFixedString(12)> Public Conta_Debito As String
        <VBFixedString(12)> Public Conta_Credito As String
        <VBFixedString(15)> Public Valor As String
        <VBFixedString(20)> Public Doc As String
        <VBFixedString(20)> Public Conciliacao As String
        <VBFixedString(100)> Public Complemento As String
        <VBFixedString(6)> Public Filial As String
        <VBFixedString(6)> Public Agente As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' The data columns add up to 275 characters before Final (8+8+18+2+18+2+18+4+4+4×40+23+6+4),
    ''' so a line is 277 characters. ContaDEB starts at column 17, ContaCRE at 37 and Valor at 57,
    ''' with two blank columns after each account.
    ''' </summary>
    Public Structure TypeContabCMNET
        <VBFixedString(8)> Public DataLanca As String
        <VBFixedString(8)> Public NumDoc As String
        <VBFixedString(18)> Public ContaDEB As String
        <VBFixedString(2)> Public Brancos2a As String
        <VBFixedString(18)> Public ContaCRE As String
        <VBFixedString(2)> Public Brancos2b As String
        ''' <summary>
        ''' Valor is 18 characters of text at columns 57-74, wider than the 15 used by the MEGA and
        ''' SIENGE layouts, so the same amount needs different padding for each target.
        ''' </summary>
        <VBFixedString(18)> Public Valor As String
        <VBFixedString(4)> Public HistPadrao As String
        <VBFixedString(4)> Public Brancos4 As String
        ''' <summary>
        ''' The history text is split across five fields of 40, 40, 40, 40 and 23 characters, 183 in
        ''' all at columns 83 to 265. Longer text must be cut into these pieces before assignment,
        ''' since each field keeps only its own width.
        ''' </summary>
        <VBFixedString(40)> Public Historico_Linha1 As String
        <VBFixedString(40)> Public Historico_Linha2 As String
        <VBFixedString(40)> Public Historico_Linha3 As String
        <VBFixedString(40)> Public Historico_Linha4 As String
        <VBFixedString(23)> Public Historico_Linha5 As String
        <VBFixedString(6)> Public Brancos6 As String
        <VBFixedString(4)> Public CentroCusto As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' The fixed fields from DataMov to Valor take 143 columns, and Historico then occupies 144 to
    ''' 393. With Final, each line is 395 characters long.
    ''' </summary>
    Public Structure TypeContabilGestor
        <VBFixedString(8)> Public DataMov As String
        <VBFixedString(20)> Public Doc As String
        <VBFixedString(10)> Public Codigo_Empresa As String
        <VBFixedString(10)> Public Codigo_Filial As String
        <VBFixedString(20)> Public Conta_Credito As String
        <VBFixedString(20)> Public Conta_Debito As String
        <VBFixedString(20)> Public ContraPartida As String
        <VBFixedString(10)> Public HistoricoPadrao As String
        <VBFixedString(10)> Public CentroCusto As String
        <VBFixedString(15)> Public Valor As String
        ''' <summary>
        ''' At 250 characters, Historico is the only wide text field and holds more than half of the
        ''' line.
        ''' </summary>
        <VBFixedString(250)> Public Historico As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' In a Structure, Dim members are Public. With FilePut, an Integer is stored as 4 binary bytes
    ''' and a Long as 8, not as digits. Tipo (4) plus eight Long fields (64), NomeFantasia (20),
    ''' Brancos (164) and Final (2) come to 254 bytes. TypeFolha1 has the same total and also begins
    ''' with an Integer Tipo, so both fit one fixed record length.
    ''' </summary>
    Public Structure TypeFolha0
        Dim Tipo As Integer
        Dim NumCliente As Long
        <VBFixedString(20)> Public NomeFantasia As String
        ''' <summary>
        ''' A 14-digit CNPJ fits in a Long, whose maximum has 19 digits. As a number, though, it
        ''' loses leading zeros, so any zero-padded text form must be rebuilt when the value is read
        ''' back.
        ''' </summary>
        Dim Cnpj As Long
        Dim CnpjChave As Long
        Dim QtdRegLiberado As Long
        Dim QtdUtilLiberado As Long
        Dim empresas_qtd As Long
        Dim DataLimite As Long
        Dim Controle As Long
        <VBFixedString(164)> Public Brancos As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Tipo (4), Login (8), Senha (8), Nome (20), DataUltAcesso (8), HoraUltAcesso (8), DataLimite,
    ''' ContadorAcesso and CNPJ1 (8 each), Brancos (172) and Final (2) sum to 254 bytes, matching
    ''' TypeFolha0. To keep the totals equal, Brancos must shrink by the same amount whenever
    ''' another field grows.
    ''' </summary>
    Public Structure TypeFolha1
        Dim Tipo As Integer
        <VBFixedString(8)> Public Login As String
        Dim Senha As Long
        <VBFixedString(20)> Public Nome As String
        ''' <summary>
        ''' DataUltAcesso and HoraUltAcesso are eight-character text. DataLimite, by contrast, is a
        ''' binary Long.
        ''' </summary>
        <VBFixedString(8)> Public DataUltAcesso As String
        <VBFixedString(8)> Public HoraUltAcesso As String
        Dim DataLimite As Long
        Dim ContadorAcesso As Long
        Dim CNPJ1 As Long
        <VBFixedString(172)> Public Brancos As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' A single generic 1024-character line plus Final. Shorter text is space-padded on write, so
    ''' every line in the file is 1026 characters wide whatever its content.
    ''' </summary>
    Public Structure TypeExportaTXT
        <VBFixedString(1024)> Public LinhaExporta As String
        <VBFixedString(2)> Public Final As String
    End Structure
    ''' <summary>
    ''' Holds 27 characters of raw line text followed by Final, 29 per line. A read fetches the
    ''' whole line into RegImporta without splitting it into fields.
    ''' </summary>
    Public Structure TypeComissaoCPF
        <VBFixedString(27)> Public RegImporta As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Unlike the other layouts, this one carries no Final field, so each record is exactly one
    ''' character long.
    ''' </summary>
    Public Structure TypeCoral_CI_Lojas
        <VBFixedString(1)> Public RegImporta As String
    End Structure

    ''' <summary>
    ''' Columns are Empresa 1-3, DataGeracao 4-11, HoraGeracao 12-15, Registro 16-23, Evento 24-29,
    ''' Data_Inicial 30-37, Data_Final 38-45, Motivo 46-48, CC_Anterior 49-64, CC_Novo 65-80,
    ''' Expansao1 81-128 and Final 129-130.
    ''' </summary>
    Public Structure TypeEscalaMP
        <VBFixedString(3)> Public Empresa As String
        <VBFixedString(8)> Public DataGeracao As String
        <VBFixedString(4)> Public HoraGeracao As String
        <VBFixedString(8)> Public Registro As String
        <VBFixedString(6)> Public Evento As String
        <VBFixedString(8)> Public Data_Inicial As String
        <VBFixedString(8)> Public Data_Final As String
        <VBFixedString(3)> Public Motivo As String
        <VBFixedString(16)> Public CC_Anterior As String
        <VBFixedString(16)> Public CC_Novo As String
        ''' <summary>
        ''' Expansao1 pads the data out to column 128. New fields carved from it leave every earlier
        ''' offset and the total width unchanged.
        ''' </summary>
        <VBFixedString(48)> Public Expansao1 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Header layout of the 150-column family, with TipoREG '1' per its comment. The widths sum as
    ''' 1+1+2+6+2+4+8+6+8+4+2+2+48+30+17 = 141, which is why SeqReg starts at 142 and the line
    ''' totals 152 with Final.
    ''' </summary>
    Public Structure TypeCaixa150H
        <VBFixedString(1)> Public TipoREG As String ' '1' 001 001
        <VBFixedString(1)> Public TipoREM As String ' '1' 002 002
        <VBFixedString(2)> Public TipoDOC As String ' '02' 003 004
        <VBFixedString(6)> Public Convenio As String ' 005 010
        <VBFixedString(2)> Public TipoCompromisso As String ' '02' 011 012
        <VBFixedString(4)> Public CodCompromisso As String ' '0001' 013 016
        <VBFixedString(8)> Public DataEnvio As String ' 'AAAAMMDD' 017 024
        <VBFixedString(6)> Public NumSeq As String ' '000001' 025 030
        ''' <summary>
        ''' AnoBase and MesBase are kept as two fields of 4 and 2 characters at columns 39-44.
        ''' TypeCaixaCC_H_Header holds the same six columns as the single field AnoMesFolha.
        ''' </summary>
        <VBFixedString(8)> Public DataDisponil As String ' 'AAAAMMDD' 031 038
        <VBFixedString(4)> Public AnoBase As String ' 'AAAA' 039 042
        <VBFixedString(2)> Public MesBase As String ' 'MM' 043 044
        <VBFixedString(2)> Public Sequencial As String ' 045 046
        <VBFixedString(48)> Public Mensagem As String ' X'48' 047 094
        <VBFixedString(30)> Public Brancos30 As String ' X'30' 095 124
        ''' <summary>
        ''' SeqReg is nine characters of text, so a counter must be zero-padded before assignment;
        ''' for example, 1 becomes 000000001. An unpadded value would be left-aligned and filled
        ''' with spaces.
        ''' </summary>
        <VBFixedString(17)> Public Id As String ' X'17' 125 141
        <VBFixedString(9)> Public SeqReg As String '  000000001	 142 150
        <VBFixedString(2)> Public Final As String ' vbcrlf 151 152
    End Structure

    ''' <summary>
    ''' Lot-header layout of the same 152-character family. Its columns 1-54 match
    ''' TypeCaixaCC_HL_HeaderLote_SIDEC field for field, from the 20-character ID_Destinatario at
    ''' 4-23 to the 14-character CNPJ at 41-54.
    ''' </summary>
    Public Structure TypeCaixa150HL
        <VBFixedString(1)> Public TipoREG As String ' '2' 001 001
        <VBFixedString(1)> Public TipoMOV As String ' '1' 002 002
        <VBFixedString(1)> Public TipoLanca As String ' '1' 003 003
        <VBFixedString(20)> Public ID_Destinatario As String ' 004 023
        <VBFixedString(4)> Public Agencia As String ' 024 027
        <VBFixedString(1)> Public Agencia_DV As String ' 028 028
        <VBFixedString(3)> Public CodOperacao As String ' 001 029 031
        <VBFixedString(8)> Public Conta As String ' 032 039
        <VBFixedString(1)> Public ContaDV As String ' 040 040
        <VBFixedString(14)> Public CNPJ As String ' 041 054
        <VBFixedString(48)> Public Mensagem As String ' X'48' 055 102
        ''' <summary>
        ''' Despite the 30 in its name, this field is 39 characters wide and covers columns 103 to
        ''' 141, which keeps SeqReg at 142.
        ''' </summary>
        <VBFixedString(39)> Public Brancos30 As String ' X'39' 103 141
        <VBFixedString(9)> Public SeqReg As String '  000000002	 142 150
        <VBFixedString(2)> Public Final As String ' vbcrlf 151 152
    End Structure

    ''' <summary>
    ''' Widths 1+2+2+90+35+1+1+9 reach column 141, so SeqReg again falls at 142-150. Sinal and
    ''' Salto_Linha are one-character fields at 131 and 132, shown as 'S' and 'N' in the layout
    ''' comments.
    ''' </summary>
    Public Structure TypeCaixa150DC
        <VBFixedString(1)> Public TipoREG As String ' '3' 001 001
        <VBFixedString(2)> Public SeqDesc As String ' '01' 002 003
        <VBFixedString(2)> Public SeqTitulo As String ' '01' 004 005
        ''' <summary>
        ''' Conteudo_Campo_Comp is 90 characters at 6-95, and Conteudo_Campo_Simp follows with 35 at
        ''' 96-130. Text longer than either width is truncated on write.
        ''' </summary>
        <VBFixedString(90)> Public Conteudo_Campo_Comp As String ' Header lote'	 006 095
        <VBFixedString(35)> Public Conteudo_Campo_Simp As String ' 'RECEBIMENTO'	096 130
        <VBFixedString(1)> Public Sinal As String ' 'S'	131 131
        <VBFixedString(1)> Public Salto_Linha As String ' 'N'	132 132
        <VBFixedString(9)> Public Brancos9 As String ' '000000000	133-141
        <VBFixedString(9)> Public SeqReg As String '  000000002	 142 150
        <VBFixedString(2)> Public Final As String ' vbcrlf 151 152
    End Structure

    ''' <summary>
    ''' The widths sum as 1+1+90+2+2+35+2+2+2+1+1+2 = 141 before SeqReg. Each Tamanho field is two
    ''' characters, so sizes must be written as two digits, as in the '04' and '08' examples, and
    ''' nothing above 99 fits.
    ''' </summary>
    Public Structure TypeCaixa150DT
        <VBFixedString(1)> Public TipoREG As String ' '3' 001 001
        <VBFixedString(1)> Public TipoDET As String ' '1' 002 002
        <VBFixedString(90)> Public TituloCampo As String ' 'Data_Pagto'	003 092
        <VBFixedString(2)> Public Tamanho_TituloC As String ' '10' 093 094
        <VBFixedString(2)> Public Tamanho_CampoC As String ' '10' 095 096
        <VBFixedString(35)> Public Titulo_CampoC As String ' Data do Pagamento'	 097 131
        <VBFixedString(2)> Public Tamanho_TituloS As String ' '04' 132 133
        <VBFixedString(2)> Public Tamanho_CampoS As String ' '08' 134 135
        <VBFixedString(2)> Public Seq_Titulo As String ' '01' 136 137
        <VBFixedString(1)> Public Tipo_Campo As String '  'D	138 138
        <VBFixedString(1)> Public QtdDecimais As String '  '0'	139 139
        <VBFixedString(2)> Public Brancos2 As String '  '00'	140-141
        <VBFixedString(9)> Public SeqReg As String '  000000002	 142 150
        <VBFixedString(2)> Public Final As String ' vbcrlf 151 152
    End Structure

    ''' <summary>
    ''' In this lot-header variant, a three-digit CodOperacao sits at 29-31 and an eight-digit
    ''' NumeroConta at 32-39. TypeCaixaCC_HL_HeaderLote_NSGD keeps the same 152 total but puts two
    ''' blanks at 29-30 and a nine-digit NumeroConta at 31-39, so the two layouts place the account
    ''' number differently.
    ''' </summary>
    Public Structure TypeCaixaCC_HL_HeaderLote_SIDEC
        '001 001    9(001)
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '002 002    X(001)
        '         Tipo de Movimento
        <VBFixedString(1)> Public TipoMOV As String
        '003 003    X(001)
        '         Tipo de Lançamento
        <VBFixedString(1)> Public TipoLanca As String
        '004 023    X(020)
        '         Registro
        <VBFixedString(20)> Public Registro As String
        '024 027    9(004)
        '         Agencia
        <VBFixedString(4)> Public Agencia As String
        '028 028    9(001)
        '         Agencia DV
        <VBFixedString(1)> Public AgenciaDV As String
        '029 031    9(003)
        '         Cod Operacao
        <VBFixedString(3)> Public CodOperacao As String
        '032 039    9(008)
        '         Nº Conta
        <VBFixedString(8)> Public NumeroConta As String
        '040 040    9(001)
        '         Conta DV
        <VBFixedString(1)> Public NumeroContaDV As String
        '041 054    9(014)
        '         CNPJ/CPF
        <VBFixedString(14)> Public CNPJ_CPF As String
        '055 102    X(048)
        '         Mens.Livre
        <VBFixedString(48)> Public Mensagem_Livre As String
        '103 141    X(039)
        '         Brancos
        <VBFixedString(39)> Public Brancos39 As String
        '142 150    9(009)
        '         Seq Registro
        <VBFixedString(9)> Public Seq_Registro As String
        '151 152    X(002)
        '         VBF
        <VBFixedString(2)> Public Final As String
    End Structure


    ''' <summary>
    ''' Differs from the SIDEC variant only in columns 29 to 39, which hold Brancos2 and a
    ''' nine-character NumeroConta. Here the agency fields are named Agenda and AgendaDV, but they
    ''' occupy the same columns 24-28 as Agencia and AgenciaDV there.
    ''' </summary>
    Public Structure TypeCaixaCC_HL_HeaderLote_NSGD
        '001 001    9(001)
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '002 002    X(001)
        '         Tipo de Movimento
        <VBFixedString(1)> Public TipoMOV As String
        '003 003    X(001)
        '         Tipo de Lançamento
        <VBFixedString(1)> Public TipoLanca As String
        '004 023    X(020)
        '         Registro
        <VBFixedString(20)> Public Registro As String
        '024 027    9(004)
        '         Agencia
        <VBFixedString(4)> Public Agenda As String
        '028 028    9(001)
        '         Agencia DV
        <VBFixedString(1)> Public AgendaDV As String
        '029 030    X(002)
        '         Brancos
        <VBFixedString(2)> Public Brancos2 As String
        '031 039    X(009)
        '         Nº Conta/Dest
        <VBFixedString(9)> Public NumeroConta As String
        '040 040    9(001)
        '         Conta/Dest DV
        <VBFixedString(1)> Public NumeroContaDV As String
        '041 054    9(014)
        '         CNPJ/CPF
        <VBFixedString(14)> Public CNPJ_CPF As String
        '055 102    X(048)
        '         Mens.Livre
        <VBFixedString(48)> Public Mensagem_Livre As String
        '103 141    X(039)
        '         Brancos
        <VBFixedString(39)> Public Brancos39 As String
        '142 150    9(009)
        '         Seq Registro
        <VBFixedString(9)> Public Seq_Registro As String
        '151 152    X(002)
        '         VBF
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Up to column 38 this header lines up with TypeCaixa150H. AnoMesFolha then takes columns
    ''' 39-44 as one six-character field where TypeCaixa150H has AnoBase and MesBase. The widths
    ''' total 141 before the nine-character Seq_Registro, and 152 with Final.
    ''' </summary>
    Public Structure TypeCaixaCC_H_Header
        '001 001    X(001)        '1      '            '          01          X
        '         Tipo Registro
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '002 002    X(001)
        '         Tipo Remessa
        <VBFixedString(1)> Public TipoREM As String
        '003 004    X(002)        '02  '            '          02          X
        '         Tipo de Doc
        <VBFixedString(2)> Public TipoDOC As String
        '005 010    X(006)
        '         Convênio
        <VBFixedString(6)> Public Convenio As String
        '011 012    x(002)        '01  '            '          02          x
        '         Tipo de Compromisso
        <VBFixedString(2)> Public TipoCOM As String
        '013 016    x(004)        '0001'            '          04          x
        '         Codigo de Compromisso
        <VBFixedString(4)> Public TipoCOMPROMISSO As String
        '017 024    x(008)        '     '            '          08          x
        '         Data de Envio
        <VBFixedString(8)> Public Data_Envio As String
        '025 030    9(006)        '000001'            '          06          9
        '         Num Sequencial do Arquivo
        <VBFixedString(6)> Public NumSEQ As String
        '031 038    9(008)        'AAAAMMDD'            '          08          9
        '         Data de Disponibilidade
        <VBFixedString(8)> Public Data_Disponibilidade As String

        '039 044    9(006)
        '         Ano/Mês da Folha
        <VBFixedString(6)> Public AnoMesFolha As String

        '045 046    X(002)              0                   2          x
        '         Sequencial da remessa
        <VBFixedString(2)> Public Seq_Remessa As String

        '047 094    X(048)
        '         Mens.Livre
        <VBFixedString(48)> Public Mensagem_Livre As String

        '095 124    X(030)        ' '          '            '          30          X
        '         Brancos
        <VBFixedString(30)> Public Brancos30 As String

        '125 141    X(017)
        '         Identif.Sistema
        <VBFixedString(17)> Public ID_Sistema As String
        '142 150    9(009)        '0-9     '            'S         09          X
        '         Seq Registro
        <VBFixedString(9)> Public Seq_Registro As String
        '151 152    X(002)        '         '            '          02          X
        '         VBF
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' The file trailer holds TipoREG, a six-digit QtdLotes at 2-7, a six-digit QtdRegLote at 8-13
    ''' and 128 blanks up to column 141. Both counts are text, so they must be zero-padded to six
    ''' digits, which caps each at 999999.
    ''' </summary>
    Public Structure TypeCaixaCC_Traller
        '001 001    X(001)        '9       '            '          01          X
        '         Tipo Registro
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '002 007    9(006)
        '         Qtd  Lotes
        <VBFixedString(6)> Public QtdLotes As String
        '008 013    9(006)
        '    Qtd Reg do Lote
        <VBFixedString(6)> Public QtdRegLote As String
        '014 141    X(128)
        '         Brancos
        <VBFixedString(128)> Public Brancos128 As String
        '142 150    9(009)
        '    Seq Registro
        <VBFixedString(9)> Public Seq_Registro As String
        '151 152    X(002)        '         '            '          02          X
        '         VBF
        <VBFixedString(2)> Public Final As String

    End Structure

    ''' <summary>
    ''' This lot trailer carries only the six-digit QtdRegLote at 2-7. Its 134 blanks stand in for
    ''' the file trailer's QtdRegLote plus 128 blanks (6+128 = 134), keeping Seq_Registro at 142-150
    ''' in both.
    ''' </summary>
    Public Structure TypeCaixaCC_Traller_Lote
        '001 001    X(001)
        '    Tipo Registro
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '002 007    9(006)
        '    Qtd Reg do Lote
        <VBFixedString(6)> Public QtdRegLote As String
        '008 141    X(134)
        '         Brancos
        <VBFixedString(134)> Public Brancos134 As String
        '142 150    9(009)
        '    Seq Registro
        <VBFixedString(9)> Public Seq_Registro As String
        '151 152    X(002)
        '         VBF
        <VBFixedString(2)> Public Final As String


    End Structure

    ''' <summary>
    ''' ConteudoCompleto takes 3-92 and ConteudoSimples 93-140, and the single SaltoLinha character
    ''' at 141 sits right before Seq_Registro. Unlike TypeCaixa150DT, this detail layout has no
    ''' size, type or decimal columns.
    ''' </summary>
    Public Structure TypeCaixaCC_Detalhe
        '001 001    9(001)
        '         ID Registro
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '002 002    9(001)
        '         Tipo de Detalhe
        <VBFixedString(1)> Public TipoDETALHE As String
        '003 092    X(090)
        '         Conteudo Completo
        <VBFixedString(90)> Public ConteudoCompleto As String
        '093 140    X(048)
        '         Conteudo Simples
        <VBFixedString(48)> Public ConteudoSimples As String
        '141 141    X(001)
        '         Salto de Linha
        <VBFixedString(1)> Public SaltoLinha As String
        '142 150    9(009)
        '    Seq Registro
        <VBFixedString(9)> Public Seq_Registro As String
        '151 152    X(002)
        '         VBF
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' After CodREG and TipoINSC, CNPJ takes 4-17 and Zeros36 fills 18-53, so RazaoSocial starts at
    ''' 54. Write padding uses spaces, so the 36 zeros must be assigned explicitly. The widths reach
    ''' column 359; FimLinha takes 360 and Final 361-362, matching the 362-character TypeGRRF_Reg00.
    ''' </summary>
    Public Structure TypeGRRF_Reg10
        '001 002    X(002)
        '         Codigo do registro
        <VBFixedString(2)> Public CodREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO
        '003 003   9(01)   Tipo de inscrição
        <VBFixedString(1)> Public TipoINSC As String
        '004 017   9(14)  "CNPJ" A
        <VBFixedString(14)> Public CNPJ As String
        '018 053    X(036)
        '         ZERO
        <VBFixedString(36)> Public Zeros36 As String
        '054 093   x(40)  "Razao social "A
        <VBFixedString(40)> Public RazaoSocial As String
        '094 143   x(50)  "Endereço" A
        <VBFixedString(50)> Public Endereco As String
        '144 163   x(20)  "Bairro" A
        <VBFixedString(20)> Public Bairro As String
        '164 171   x(08)  "Cep" A
        <VBFixedString(8)> Public CEP As String
        '172 191   x(20)  "Cidade" A
        <VBFixedString(20)> Public Cidade As String
        '192 193   x(02)  "UF" A
        <VBFixedString(2)> Public Estado As String
        '194 205   x(12)  "Telefone" A
        <VBFixedString(12)> Public Telefone As String
        '206 212   x(07)  "CNAE" A
        <VBFixedString(7)> Public CNAE As String
        '213 213   x(01)  "Simples" A
        <VBFixedString(1)> Public Simples As String
        '214 216   x(03)  "FPAS"  A
        <VBFixedString(3)> Public FPAS As String

        '217 359    X(143)
        '         Brancos
        <VBFixedString(143)> Public Brancos143 As String
        '360 360    X(001)
        '         Fim de linha
        <VBFixedString(1)> Public FimLinha As String
        '361 362    X(002)
        '         VBF
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' CodREG is followed by 51 blanks, so TipoRemessa lands at 54, and the identification,
    ''' contact, address and email fields run to 291. DataRecolhimentoGRRF is eight characters at
    ''' 292-299, and 60 blanks, FimLinha at 360 and Final bring the line to 362. RazaoSocial is 30
    ''' characters here but 40 in TypeGRRF_Reg10.
    ''' </summary>
    Public Structure TypeGRRF_Reg00
        '001 002    X(002)
        '         Codigo do registro
        <VBFixedString(2)> Public CodREG As String
        '003 053    X(051)
        '         Brancos
        <VBFixedString(51)> Public Brancos51 As String
        '054 054    X(001)
        '         Tipo de remessa
        <VBFixedString(1)> Public TipoRemessa As String
        '055 055    9(001)
        '         Tipo de Inscrição
        <VBFixedString(1)> Public TipoINSC As String
        '056 069    9(014)
        '         Inscrição
        <VBFixedString(14)> Public CNPJ As String
        '070 099    X(030)
        '         Razão Social
        <VBFixedString(30)> Public RazaoSocial As String
        '100 119    X(020)
        '         Contato
        <VBFixedString(20)> Public Contato As String
        '120 169    X(050)
        '         Endereço
        <VBFixedString(50)> Public Endereco As String
        '170 189    X(020)
        '         Bairro
        <VBFixedString(20)> Public Bairro As String
        '190 197    X(008)
        '         CEP
        <VBFixedString(8)> Public CEP As String
        '198 217    X(020)
        '         Cidade
        <VBFixedString(20)> Public Cidade As String
        '218 219    X(002)
        '         Estado
        <VBFixedString(2)> Public Estado As String
        '220 231    X(012)
        '         Telefone
        <VBFixedString(12)> Public Telefone As String
        '232 291    X(060)
        '         Email
        <VBFixedString(60)> Public email As String

        '292 299    X(008)
        '         Data do recolhimento (mês em que o GRRF está sendo gerado)
        <VBFixedString(8)> Public DataRecolhimentoGRRF As String

        '300 359    X(060)
        '         Brancos
        <VBFixedString(60)> Public Brancos60 As String

        '360 360   x(01)
        <VBFixedString(1)> Public FimLinha As String
        '361 362   x(02)
        '         VBF
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' The field widths follow the ranges in the comments, from Banco at 1-3 to Brancos8 at
    ''' 233-240, with Final at 241-242. NumSEQ is five characters, so the sequence must be
    ''' zero-padded to five digits. Every field, numeric or not, is a String, so numbers must be
    ''' formatted to width before assignment.
    ''' </summary>
    Public Structure TypeCNAB240_SegmentoQ

        '9(3)        BCO          1-3
        <VBFixedString(3)> Public Banco As String

        '9(4)        LOTE         4-7
        <VBFixedString(4)> Public Lote As String

        '9(1)        FIXO=3         8
        <VBFixedString(1)> Public TipoRegistro As String

        '9(5)        FOLHACNAB12.N_REG            9-13
        <VBFixedString(5)> Public NumSEQ As String

        '9(1)  Q   FIXO=Q           14
        <VBFixedString(1)> Public CodSegmento As String

        'X(1)        BRANCO           15
        <VBFixedString(1)> Public Brancos1 As String

        '9(2)        COD INSTRUCAO MOVTO         16-17
        <VBFixedString(2)> Public CodInstrucaoMOV As String

        '9(1)                  18
        <VBFixedString(1)> Public Pagador_Incricao_Tipo As String

        '9(15)                  19-33        CPF DO BENEFICIARIO
        <VBFixedString(15)> Public Pagador_Incricao_Numero As String

        '9(40) FOLHA.NOME_COMPLETO        34-73        NOME COMPLETO
        <VBFixedString(40)> Public Pagador_Nome As String

        '9(40) Q   ENTEND.ENDERECO        74-113        ENDERECO
        <VBFixedString(40)> Public Pagador_Endereco As String

        '9(15) Q   ENTEND.BAIRRO          114-128        BAIRRO
        <VBFixedString(15)> Public Pagador_Bairro As String

        '9(8) Q   ENTEND.CEP            129-136        CEP
        <VBFixedString(8)> Public Pagador_CEP As String

        '9(15) Q   ENTEND.MUNICIPIO      137-151        MUNICIPIO
        <VBFixedString(15)> Public Pagador_Cidade As String

        '9(2) Q   ENTEND.UF            152-153        UF
        <VBFixedString(2)> Public Pagador_Estado As String

        '9(1)                  154
        <VBFixedString(1)> Public Avalista_Incricao_Tipo As String

        '9(15)                  155-169        INCRICAO AVALISTA
        <VBFixedString(15)> Public Avalista_Incricao_Numero As String

        '9(40)                  170-209
        <VBFixedString(40)> Public Avalista_Nome As String

        '9(03)        BCO          210-212
        <VBFixedString(3)> Public Banco_Correspondente As String

        '9(20)    NUMERO BANCO CORRESPONDENTE        213-232        BANCO CORRESPONDENTE
        <VBFixedString(20)> Public Nosso_Banco_Correspondente As String

        '9(8)                  233-240        BRANCOS
        <VBFixedString(8)> Public Brancos8 As String

        '9(02)                241-242
        <VBFixedString(2)> Public Final As String

    End Structure


    ''' <summary>
    ''' File trailer of the same 242-character layout. QtdLote at 18-23 and QtdRegTotal at 24-29 are
    ''' six-character counts, and Brancos211 fills 30-240.
    ''' </summary>
    Public Structure TypeCNAB240_Trailler
        '9(3)        BCO          1-3
        <VBFixedString(3)> Public Banco As String

        '9(4)        LOTE         4-7
        <VBFixedString(4)> Public Lote As String

        '9(1)        FIXO=9         8
        <VBFixedString(1)> Public TipoRegistro As String

        '             BRANCO         9-17
        <VBFixedString(9)> Public Brancos9 As String

        '9(6) WEB SEC.NUMREGS_REF            18-23        QTDE DE LOTES NO ARQ.
        <VBFixedString(6)> Public QtdLote As String

        '9(6)                24-29        QTDE DE REGISTROS NO ARQ.
        <VBFixedString(6)> Public QtdRegTotal As String

        '             BRANCO         30-240
        <VBFixedString(211)> Public Brancos211 As String

        '        9(02)                241-242
        <VBFixedString(2)> Public Final As String
    End Structure
    ''' <summary>
    ''' QtdRegLote sits at 18-23, an 18-character TotalValorLote at 24-41, Brancos189 at 42-230 and
    ''' Ocorrencias at 231-240. Since 3+4+1+9+6+18+189+10 = 240, Final lands at 241-242.
    ''' TotalValorLote is text, so the sum must be formatted to exactly 18 characters.
    ''' </summary>
    Public Structure TypeCNAB240_TraillerLote
        '9(3)        BCO          1-3
        <VBFixedString(3)> Public Banco As String

        '9(4)        LOTE         4-7
        <VBFixedString(4)> Public Lote As String

        '9(1)        FIXO=9         8
        <VBFixedString(1)> Public TipoRegistro As String

        '             BRANCO         9-17
        <VBFixedString(9)> Public Brancos9 As String

        '9(6)                18-23        QTDE DE REGISTROS NO LOTE
        <VBFixedString(6)> Public QtdRegLote As String

        '           24-41 Valor Total
        <VBFixedString(18)>
        Public TotalValorLote As String

        '             BRANCO         42-230
        <VBFixedString(189)>
        Public Brancos189 As String


        '                231-240        OCORRENCIAS
        <VBFixedString(10)>
        Public Ocorrencias As String

        '        9(02)                241-242
        <VBFixedString(2)>
        Public Final As String
    End Structure

    ''' <summary>
    ''' The first 145 columns (1+40+3+5+5+8+4+7+1+8+12+20+6+4+15+6) come before Conta_Funcionario at
    ''' 146-157. Codigo_Erros therefore falls at 158-169, the same columns as in TypeCnab200_T.
    ''' Convenio at 170-189 and Seq_Lote at 195-200 sit at the same offsets as in TypeCnab200_H.
    ''' </summary>
    Public Structure TypeCnab200_D
        <VBFixedString(1)> Public TipoREG As String
        <VBFixedString(40)> Public TextoDemo As String
        <VBFixedString(3)> Public TipoCC As String
        <VBFixedString(5)> Public Brancos5 As String
        <VBFixedString(5)> Public SeqInterna As String
        <VBFixedString(8)> Public Brancos8 As String
        <VBFixedString(4)> Public Agencia As String
        <VBFixedString(7)> Public Brancos7 As String
        <VBFixedString(1)> Public DAC As String
        <VBFixedString(8)> Public Brancos8a As String
        <VBFixedString(12)> Public Brancos12 As String
        <VBFixedString(20)> Public RazaoSocial As String
        <VBFixedString(6)> Public DataCredito As String
        <VBFixedString(4)> Public MesAno As String
        <VBFixedString(15)> Public Matricula As String
        <VBFixedString(6)> Public Brancos6 As String
        <VBFixedString(12)> Public Conta_Funcionario As String
        <VBFixedString(12)> Public Codigo_Erros As String
        <VBFixedString(20)> Public Convenio As String
        <VBFixedString(5)> Public Brancos5a As String
        <VBFixedString(6)> Public Seq_Lote As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' The widths up to Data_Disponivel sum to 116, and Brancos21 takes 117-137. Codigo_Erros
    ''' therefore lands at 138-149, not at the 158-169 it occupies in TypeCnab200_D and
    ''' TypeCnab200_T.
    ''' </summary>
    Public Structure TypeCnab200_H
        <VBFixedString(1)> Public TipoREG As String
        <VBFixedString(8)> Public Brancos8 As String
        'X(002) Tipo de servico.
        <VBFixedString(2)> Public TipoServ As String
        'X(015) Nome Servico.
        <VBFixedString(15)> Public DescServ As String
        'X(20) Razao social da empresa
        <VBFixedString(20)> Public RazaoSocial As String
        'X(12) Identificador do arquivo de retorno.
        <VBFixedString(12)> Public ID_Arquivo As String
        ''' <summary>
        ''' This eight-character field at 59-66 is separate from the 20-character RazaoSocial at
        ''' 27-46, so both must be filled independently.
        ''' </summary>
        <VBFixedString(8)> Public RazaoSocial_Reduzido As String
        <VBFixedString(10)> Public Brancos10 As String
        <VBFixedString(3)> Public Banco As String
        'X(015) Nome do Banco.
        <VBFixedString(15)> Public NomeBanco As String
        'X(06) Data da geracao do arquivo no formato DDMMAA.
        <VBFixedString(6)> Public DataGeracao As String
        'X(05) Densidade da fita (16000 BPI)
        <VBFixedString(5)> Public Densidade As String
        'X(03) Unidade da densidade (BPI)
        <VBFixedString(3)> Public Unidade_Densidade As String
        'X(08) Data disponivel do arquivo.
        <VBFixedString(8)> Public Data_Disponivel As String
        <VBFixedString(21)> Public Brancos21 As String
        <VBFixedString(12)> Public Codigo_Erros As String
        <VBFixedString(20)> Public Brancos20 As String
        <VBFixedString(20)> Public Convenio As String
        ''' <summary>
        ''' Numero_Remessa at 190-194 uses the five columns that TypeCnab200_D leaves blank as
        ''' Brancos5a.
        ''' </summary>
        <VBFixedString(5)> Public Numero_Remessa As String
        'X(006) Num sequencial do lote
        <VBFixedString(6)> Public Seq_Lote As String
        <VBFixedString(2)> Public Final As String
    End Structure
    ''' <summary>
    ''' The trailer holds a single TipoREG, 156 blanks, Codigo_Erros at 158-169, 25 blanks and
    ''' Seq_Lote at 195-200, for 202 characters with Final.
    ''' </summary>
    Public Structure TypeCnab200_T
        '001 001    x(01)
        '         Identificação do registro
        <VBFixedString(1)> Public TipoREG As String  'IDENTIFICAÇÃO DO TIPO DE REGISTRO

        '002 157    x(156)
        '         Brancos
        <VBFixedString(156)> Public Brancos156 As String

        '158 169    x(012)
        '         Codigo de erro
        <VBFixedString(12)> Public Codigo_Erros As String

        '170 194    x(025)
        '         Brancos
        <VBFixedString(25)> Public Brancos25 As String

        '195 200    x(006)
        '         Sequencial
        <VBFixedString(6)> Public Seq_Lote As String

        '201 202    x(002)
        '         VBF
        <VBFixedString(2)> Public Final As String

    End Structure

End Module
