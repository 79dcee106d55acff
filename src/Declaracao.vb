' Declares the program's shared working state and contains no executable code. It holds counters
' and flags, text and numeric values, dates kept as strings, running totals, DataTables with the
' DataRows in use, form references, one stream reader, one stream writer, XML objects, and one
' variable for each fixed-layout record type. Each module field has a single copy, so routines
' pass data by writing a field for the next routine to read, and call order decides what a reader
' sees. Nothing resets these fields between operations, so a routine that depends on a starting
' value has to assign it first. Short, Integer, Long and Double fields sit side by side, and
' copying between them is where overflow and rounding occur.
Partial Module Declara

    ''' <summary>
    ''' Every member of this module is implicitly Shared and can be used without qualification
    ''' anywhere in the namespace. An assignment made by one form or routine is seen by all of them.
    ''' Numeric fields start at 0, strings and object references at Nothing, once per process.
    ''' </summary>
    Public Passando1 As Short
    ''' <summary>
    ''' Integer holds up to 2,147,483,647. These access fields are Integer while Passando1 is Short,
    ''' so copying one of them into Passando1 throws OverflowException above 32767, for example at
    ''' 40000.
    ''' </summary>
    Public Acesso_Bairro1 As Integer
    Public Acesso_Cidade1 As Integer
    Public Acesso_VT1 As Integer


    '#### TABELAS # 00001 a 00099
    Public Acesso_TabCAL As Integer '1
    Public Acesso_TabCC As Integer '2
    Public Acesso_tabCI As Integer '3
    ''' <summary>
    ''' Acesso_tabCI and Acesso_tabCIM are separate Integer fields. VB identifiers ignore case, so
    ''' Acesso_TabCI written anywhere in the namespace binds to Acesso_tabCI.
    ''' </summary>
    Public Acesso_tabCIM As Integer '3
    Public Acesso_TabCLI As Integer '4

    Public Acesso_TabDEP As Integer '6
    ''' <summary>
    ''' Acesso_TabCAD is Integer and Acesso_TabCADs below it is String. Moving a value between them
    ''' implicitly is allowed only with Option Strict Off. That conversion goes through CInt, which
    ''' throws InvalidCastException for text that is not a number and rounds "2.5" to 2.
    ''' </summary>
    Public Acesso_TabCAD As Integer '5
    ''' <summary>
    ''' String fields start as Nothing. VB's Len, Trim and the = operator treat Nothing as an empty
    ''' string. String members such as .Length or .Trim() throw NullReferenceException until a value
    ''' has been assigned.
    ''' </summary>
    Public Acesso_TabCADs As String
    Public Acesso_TabCAD_Calculo1 As Integer

    ' ' #### 10.0
    Public Acesso_TabeSocial As Integer '7

    Public Acesso_TabFix As Integer '8
    Public Acesso_TabFolha As Integer '9

    ' #### 18
    Public Acesso_TabFilial As Integer

    Public Acesso_TabFUN As Integer '10
    Public Acesso_TabGrupoUSU As Integer '11
    Public Acesso_TabHORA As Integer '12
    Public Acesso_TabLT As Integer '13
    ''' <summary>
    ''' Acesso_TabMOV, Acesso_TabMOV_Ultimo, Acesso_TabREG and Acesso_TabRESP are Long, while most
    ''' Acesso_ fields are Integer. Assigning one of these Long values to an Integer throws
    ''' OverflowException above 2,147,483,647.
    ''' </summary>
    Public Acesso_TabMOV As Long '14
    Public Acesso_TabMOV_Ultimo As Long '15
    Public Acesso_TabPensao As Integer '16
    Public Acesso_TabREG As Long '17
    Public Acesso_TabRESP As Long '18
    Public Acesso_TabSIND As Integer '19
    Public Acesso_TabVerba As Integer '20

    ' #### 21.0
    Public Acesso_TABTAB As Integer
    ''' <summary>
    ''' Acesso_TABTAB and Acesso_TABTABx are distinct fields. Neither is the Short TabTab or the
    ''' DataTable xTabTab, even though the names differ only by prefix or suffix.
    ''' </summary>
    Public Acesso_TABTABx As Integer

    ' #### 22
    Public Acesso_TABTAB_Cidade As Integer

    ' #### 00100 a 00199
    Public Acesso_TabUSU As Integer '100

    ' #### 00101 a 00150
    Public AcessoFixo_TabGrupoUsu As String '101
    Public InfoFIX_GrupoUSU_Menu_Codigo As String '160
    ''' <summary>
    ''' AcessoFixo_TabUSU is Integer while AcessoFixo_TabGrupoUsu above it is String. Under Option
    ''' Strict On the two AcessoFixo_ values cannot be compared or copied into each other without an
    ''' explicit conversion.
    ''' </summary>
    Public AcessoFixo_TabUSU As Integer '102

    ' #### AFASTAMENTO
    Public AfastaAtivo As Integer

    Public okAmazon As Short

    ''' <summary>
    ''' Ano is Short, and Short times Short stays Short. Ano * Dia with 2024 and 31 gives 62744 and
    ''' throws OverflowException. Ano * 100 does not throw, because the literal 100 is Integer and
    ''' the product is computed as Integer.
    ''' </summary>
    Public Ano As Short
    Public AnoBissexto As Short
    ''' <summary>
    ''' These year fields are String while Ano is Short. With Option Strict Off, Ano = AnoBase
    ''' converts the string to Double and compares the numbers, and that conversion throws
    ''' InvalidCastException when the text is not a number.
    ''' </summary>
    Public AnoBase As String
    Public AnoDirf As String
    Public AnoRais As String
    Public Arquivo As String

    Public Autentica_OK As Short


    Public Base_Padrao As String
    Public Base_Local As String

    Public Base_lannelorx As String
    Public Base_Fxxxxxx_yyyy As String
    ''' <summary>
    ''' Base_FolhaNNN2 is Short while the other Base_ fields are String. Joining it with &amp; gives
    ''' its plain decimal text, so 7 becomes "7" with no padding.
    ''' </summary>
    Public Base_FolhaNNN2 As Short

    Public Base_FolhaFix_yyyy As String

    Public BotaoVOLTAR As String

    Public Bradesco_MultiPag As Short

    Public CampoTexto As String
    Public CampoNumero As String
    Public CampoZero As String

    'Cabecalho
    Public Cabec0 As Integer
    Public Cabec1 As String

    Public Cabec_Filial As Short
    Public Cabec_Tipo As Short


    Public Computador_Rensator As Short
    Public Computador_Gartenor As Short
    Public Computador_Calnedex As Short

    ''' <summary>
    ''' Short holds -32768 to 32767. With VB's default overflow checking, incrementing one of these
    ''' counters past 32767 throws OverflowException. Short times Short also gives a Short, so 200 *
    ''' 200 = 40000 throws unless one operand is widened to Integer or Long first.
    ''' </summary>
    Public Contador_1000 As Short
    Public Contador_1005 As Short
    Public Contador_1010 As Short
    Public Contador_1020 As Short
    Public Contador_1030 As Short
    Public Contador_1040 As Short
    Public Contador_1050 As Short
    Public Contador_1060 As Short
    Public Contador_1070 As Short
    Public Contador_1200 As Short
    Public Contador_1210 As Short
    Public Contador_1280 As Short
    Public Contador_1295 As Short
    Public Contador_1298 As Short
    Public Contador_1299 As Short

    Public Contador_2190 As Short
    Public Contador_2200 As Short
    Public Contador_2205 As Short
    Public Contador_2206 As Short
    Public Contador_2210 As Short
    Public Contador_2220 As Short
    Public Contador_2230 As Short
    Public Contador_2240 As Short
    Public Contador_2260 As Short
    Public Contador_2250 As Short
    Public Contador_2298 As Short
    Public Contador_2299 As Short
    Public Contador_2300 As Short
    Public Contador_2306 As Short
    Public Contador_2399 As Short

    Public Contador_2500 As Short
    Public Contador_2501 As Short


    Public Contador_3000 As Short

    Public Contador_9991 As Short
    Public Contador_9992 As Short

    Public db_Flag As Short
    Public db_2022 As Short

    Public ContaREG As Integer
    Public ContaREG_Manad As Integer
    ''' <summary>
    ''' Contador and the ContadorPB and ContadorMAX fields are Long, unlike the Short Contador_
    ''' fields above. With 3 and 8, ContadorPB / ContadorMAX * 100 is computed in Double and gives
    ''' 37.5. ContadorPB \ ContadorMAX * 100 truncates first and gives 0.
    ''' </summary>
    Public Contador As Long
    Public ContadorPB As Long
    Public ContadorPB2 As Long
    Public ContadorMAX As Long
    Public ContadorMAX2 As Long


    Public Dia As Short
    Public DiaSemana As Short
    Public Data_Validade_Versao_Lannelor As String
    ''' <summary>
    ''' These dates are held as String. The &lt;, &gt; and = operators compare them as text,
    ''' character by character, so "10/01" sorts before "9/01". Comparing them as dates needs a
    ''' conversion such as CDate, which reads the text according to the current culture.
    ''' </summary>
    Public DataEs As String
    Public DataPaqF As String
    Public DataPaqProxI As String
    Public DataPaqProxF As String

    Public EL As Integer
    Public ELL As Integer
    ''' <summary>
    ''' Most EL fields are Short, but EL, ELL, ELLocal, ELmemo, ELTotal, ELww, ELselCIM, ElselMOV
    ''' and some others are Integer. Assigning an Integer one such as ELTotal to a Short one throws
    ''' OverflowException once it passes 32767.
    ''' </summary>
    Public ELAgenteNocivo As Short
    Public ELCalc As Short
    Public ELCI As Short
    Public ELCLI As Short
    Public ELLocal As Integer
    Public ELafasta As Short
    Public ELBairros As Short
    Public ELBanco As Short
    Public ELCampos As Short
    Public ELCidades As Short
    Public ELcc As Short
    Public ELepiDUP As Short
    Public ELFerias As Short
    Public ELFolhas As Short
    Public ELFuncao As Short
    Public ELferiado As Short
    Public ELFilial As Short
    Public ELLT As Short


    Public ELmemo As Integer

    Public ELCopiaNAO As Short
    Public ELCAD As Short
    Public ElDeficiencia As Short
    Public ELPlanos As Short
    Public ELHora As Short
    Public ELreg1 As Short
    Public ELSind As Short
    Public ELTotal As Integer
    Public ELToma As Short

    Public ELusu As Short


    Public ELselBairro As Short
    Public ELselCidade As Short
    Public ELselCI As Short
    Public ELselCIM As Integer
    Public ELop As Short
    Public ELselCC As Short
    Public ELselDEFICIENTE As Short
    Public ELselDEP As Short
    ''' <summary>
    ''' Spelled ElselEMP, but VB ignores case, so ELselEMP or elselemp in code binds to this same
    ''' field. The same holds for ElselMENU, ElselMOV and the other El-prefixed names.
    ''' </summary>
    Public ElselEMP As Short
    Public ELselLT As Short
    Public ELselFAIXASAL As Short
    Public ELselFilial As Short
    Public ELselFix As Short
    Public ELselFOLHAS As Short
    Public ELselFolhaTipo As Short
    Public ELselFuncao As Short
    Public ELselGrupoUSU As Short
    Public ELselHora As Short
    Public ElselMENU As Short
    Public ElselMOV As Integer
    Public ElselOutrasFontes As Short
    Public ElParentesco As Short
    Public ElselPENSAO As Short
    Public ELselREG As Short
    Public ELselREG_AFASTA As Short
    Public ELselREG_FERIAS As Short
    Public ELselSIND As Short
    Public ELselSUSPENSAO As Short
    Public ELselTABTABx_514_Menu As Short
    Public ELTiposLog As Short
    Public ELselTOMA As Short
    Public ELselVerbas As Short
    Public ELselVerbasAtivas As Short
    Public ELselVerbas_eSocial As Short
    Public ELselVerbasComplemento As Short
    Public ELselVINC As Short
    Public ELVinc As Short

    Public ELselUSU As Short

    Public ELww As Integer
    Public EL2ww As Short
    Public ELww2 As Short
    Public ELww3 As Short
    Public ELww4 As Short
    Public ELLinhasCAB As Integer
    Public ELmLinhas As Integer
    Public ELfgts_CodRec As Short
    Public ELTabReg As Integer
    Public ELtabtab As Integer
    Public ELtabtabx As Integer
    Public ELtabtabx_514_Menu As Short
    Public ELTipoLogradouro As Short
    Public ELvt As Short
    Public ELvtVAL As Short
    Public Empresa_Codigo As String
    Public Empresa_Atual As String
    ''' <summary>
    ''' ERRO keeps whatever text was last written to it until another assignment. A caller that
    ''' inspects it after a call should reset it before that call, or it may read a message left by
    ''' an earlier routine.
    ''' </summary>
    Public ERRO As String
    Public Erro_S1010 As Short
    Public Erro_S1020 As Short
    Public Erro_s1210 As Short
    Public Erro_s2200 As Short
    Public Erro_s2205 As Short
    Public Erros_Contador As Integer
    Public Especial_TALVANEX_Resumo As Short
    Public eSocial_Ambiente As String
    Public eSocial_Construtora As Short
    Public eSocial_Continuar As String
    Public eSocial_Flag1 As String
    Public eSocial_ID As String
    Public eSocial_Layout1 As Short
    Public eSocial_Layout_CAD As Short
    Public eSocial_Layout_Precisa_Folha As Short
    Public eSocial_Lote As Integer
    Public eSocial_CPF As String
    Public eSocial_Matricula As String
    Public eSocial_Recibo As String

    Public eSocial_Simples As String
    Public eSocial_SST_DataI As String

    Public eSocial_Etapas_Reg1 As Integer
    Public eSocial_Etapas_Reg9 As Integer
    Public eSocial_Etapas_1010 As Integer
    Public eSocial_Etapas_1200 As Integer
    Public eSocial_Etapas_1210 As Integer

    Public ExtensoFinal As String
    Public Extenso As String

    ''' <summary>
    ''' StreamWriter buffers what is written. Text that is not followed by Flush, Close or Dispose
    ''' can be missing from the file. There is one shared writer, so assigning a new StreamWriter
    ''' here drops the only reference to the previous one without closing it.
    ''' </summary>
    Public file As System.IO.StreamWriter
    Public F10_Web As Short
    Public F10Cliente As String
    Public F10CliN As Integer
    Public Final As Integer
    Public Fixo_ClassTributaria As String
    Public FGTS_Competencia As String
    Public Flag_Compras As String
    Public Flag_Ferias1 As Short
    Public Flag_Ferias2 As Short
    Public Flag_SQL As Short
    Public Flag_Frm001_NAO As Short
    Public FrmRegSel_Altera As Integer
    Public FolhaCALC As Long

    ' ' #### 12.0
    Public Folha12Ui As Long
    Public Folha12Uf As Long

    Public FolhaCALC_SEQ As Short
    Public FolhaCALC_Tipo As String
    Public FolhaCALC_DataI As String
    Public FolhaCALC_DataF As String
    Public FolhaAnoI As String
    Public FolhaAnoF As String
    Public FolhaPAqI As Long
    Public FolhaPAqF As Long
    Public FolhaPAqProxI As Long
    Public FolhaPAqProxF As Long
    Public FolhaUSU As Long
    Public FolhaUSU_Acesso As Long
    Public FolhaUSU_SEQ As Short
    ''' <summary>
    ''' FolhaUSU_DataF and its _Barras and _Traco variants are three separate strings, as are the
    ''' DataI ones. Nothing here keeps them in step, so each holds only what was last assigned to
    ''' it.
    ''' </summary>
    Public FolhaUSU_DataF As String
    Public FolhaUSU_DataF_Barras As String
    Public FolhaUSU_DataF_Traco As String
    Public FolhaUSU_DataI As String
    Public FolhaUSU_DataI_Barras As String
    Public FolhaUSU_DataI_Traco As String
    Public FolhaUSU_Situacao As String
    Public FolhaUSU_Tipo As String
    Public FolhaUSU_DataFalta1 As String
    Public FolhaUSU_DataFalta2 As String

    ''' <summary>
    ''' FormW, FormW1 and the Frm fields are typed as the base Form class. Members that a derived
    ''' form class adds can be reached only after a cast such as DirectCast, or through late binding
    ''' when Option Strict is Off.
    ''' </summary>
    Public FormW As System.Windows.Forms.Form
    Public FormW1 As System.Windows.Forms.Form
    Public Formulario As String
    Public Frm200_Unload As Short
    Public Frm400CLA As String
    ''' <summary>
    ''' Integer matches the type of the Form Top, Left, Height and Width properties, so saved bounds
    ''' can be assigned back without conversion.
    ''' </summary>
    Public FrmHelpCampo_Top As Integer
    Public FrmHelpCampo_Left As Integer
    Public FrmHelpCampo_Height As Integer
    Public FrmHelpCampo_Width As Integer
    Public Gravou As Short
    Public HelpFlag As Integer
    ''' <summary>
    ''' HOJE and the Hoje and HojeBase variants are independent strings. Assigning one does not
    ''' change the others, so a routine that moves to a new day has to set each form it later reads.
    ''' </summary>
    Public HOJE As String
    Public Hoje_com_Barras As String
    Public Hoje_com_Tracos As String
    Public HojeInvertido As String
    Public HojeBase As String
    Public HojeBaseI As String
    Public HojeBase_com_Barras As String
    Public Implantando As Integer
    ''' <summary>
    ''' Long times this Double gives a Double. The product therefore needs an explicit rounding step
    ''' before it is stored in one of the Long value fields below.
    ''' </summary>
    Public IndiceSAL As Double
    ''' <summary>
    ''' INSS_Outras_Fontes is Double while Total_Outras_Fontes is Integer. Storing this value in
    ''' that field with Option Strict Off drops the fraction by rounding, and throws
    ''' OverflowException above 2,147,483,647.
    ''' </summary>
    Public INSS_Outras_Fontes As Double

    Public Leitura_Unica_TABMOV As Short
    Public Leitura_Unica_TABREG As Short
    Public Leitura_Unica_TABREG6 As Short

    Public L405 As String
    Public Linha1Reg As Integer
    Public Linha2Reg As Integer
    Public Linha_Conta As Integer
    Public Linha_Atual_Pagina As Integer
    Public Linhas_Branco_Final_Pagina As Short
    Public Linha_Cor As String
    Public LinhaEstaPaginaI As Integer
    Public LinhaEstaPaginaF As Integer
    Public LinhasHextra As Short
    Public Linha_SemAcao As String
    Public Linha_NovaPagina As String
    Public Linha_Memo10 As Integer
    Public Linhas_Total_Pagina As Short
    Public Linha_TipoCAB As Short
    ''' <summary>
    ''' Each of these line strings is Nothing until it is built. Concatenation with &amp; treats
    ''' Nothing as an empty string, so writing one out before it is assigned silently outputs
    ''' nothing instead of failing.
    ''' </summary>
    Public Linha_Tracos As String
    Public Linha_Tracos_II As String
    Public Linha_Tracos_II_126_BrancosEntre_126 As String

    Public Linha_Tracos_II_Especial As String
    Public Linha_Tracos_II_126 As String
    Public Linha_Tracos_Duplos_II_126 As String
    Public Linha_Tracos_Duplos_II_132 As String
    Public Linha_Tracos_Duplos As String
    Public Linha_Tracos_Antes18Brancos As String
    Public Linha_Tracos_Antes36Brancos As String

    Public ListPrintFonteTAM As Short

    Public LocalDB As String
    Public LocalDBOLD As String
    Public eTry As Integer
    Public LocalHelp As String
    Public LocalPRO1 As String

    Public Mes As Short
    Public nMov As Integer
    Public NF_RPS As Integer

    Public NumControleSenha As Long
    Public NomeBaseFIX As String
    Public NomeBaseFOLHA As String
    Public NomeBaseFOLHA2 As String
    Public NomeBaseMEMO As String
    Public NomeBaseVERSAO As String
    Public NumSeq As Integer
    Public NumSeq_eSocial As Integer

    Public nTabCAD As Short
    Public nTabDEP As Short
    Public nTabEMP As Short
    Public nTabFolhas As Short
    Public nTabFIX As Short
    Public nTabMOV As Short
    Public nTabPensao As Short
    Public nTABeSocial As Short
    Public nTabREG As Short
    Public nTabTOTAL As Short
    Public nTABVERBA As Short
    Public nTABTAB As Short
    Public nTABTABx As Short
    Public MaiorVerba As Short
    Public MaiorComplemento As Short
    Public Memo As Integer


    Public MemoID As Long

    Public MqttMSG As String

    Public NrandomN As Long
    Public NrandomT As String

    Public NrandomMqtt As Long

    Public nLacre As String
    Public nOS As Long
    Public Novo As Integer
    Public OK As Integer
    Public okFA As Short
    Public Ole_Nome As String
    Public Opcao As String
    Public Origem As String
    Public Origem_Texto As String
    ''' <summary>
    ''' Short, like the other counters. Arithmetic that uses only Short operands overflows past
    ''' 32767.
    ''' </summary>
    Public p As Short
    Public pTAB As Short
    Public Pagina As Integer
    Public Pagina_PDF As Integer
    Public PrtComando As String
    Public PrtColor As String
    Public PrtFonte As String
    Public PrtFonteTAM As Short
    Public PrtNegrito As String
    Public PrtTexto As String
    Public Printer_Padrao As String
    Public Printer_PadraoW As String

    Public PrintMaisPaginas As Short

    Public Qtd_Linhas_Papel As Short
    Public QtdDepSF As Short
    Public QtdDepSF_Pensao As Short
    Public QtdDepIRRF As Short
    Public QtdDias As Short
    ''' <summary>
    ''' QtdDiasAfastaTotal is Integer while the per-cause counts below are Short, and a sum is
    ''' evaluated left to right. QtdDiasAfastaTotal + a + b is computed as Integer at each step. a +
    ''' b + QtdDiasAfastaTotal first adds a and b as Short, and that addition can overflow past
    ''' 32767.
    ''' </summary>
    Public QtdDiasAfastaTotal As Integer
    Public QtdDiasAfastaAcidente As Short
    Public QtdDiasAfastaAtestado As Short
    Public QtdDiasAfastaLicenca As Short
    Public QtdDiasAfastaMater As Short
    Public QtdDiasAfastaMilitar As Short
    Public QtdDiasAvisoPrevioAdicional As Short
    ''' <summary>
    ''' Dividing two of these Short counts with / returns a Double, while \ truncates. With 10 and
    ''' 30, 10 / 30 gives 0.333..., but 10 \ 30 gives 0, and multiplying afterwards cannot recover
    ''' the lost part.
    ''' </summary>
    Public QtdDiasBaseMes As Short
    Public QtdDiasAdmissao As Short
    Public QtdDiasDomingo As Short
    Public QtdDiasSegunda As Short
    Public QtdDiasTerca As Short
    Public QtdDiasQuarta As Short
    Public QtdDiasQuinta As Short
    Public QtdDiasSexta As Short
    Public QtdDiasSabado As Short
    Public QtdDiasAtraso As Short
    Public QtdDiasFerias As Short
    Public QtdDiasFerias_Extra31 As Short
    Public QtdDiasFerias_Fev_Mar As Short
    Public QtdDiasFeriados As Short
    Public QtdDiasFaltas As Short
    Public QtdDiasFaltasFora As Short
    Public QtdDiasFaltasJust As Short
    Public QtdDiasFaltasJustFora As Short
    Public QtdDiasFolgas As Short
    Public QtdDiasInsalubridade As Short
    Public QtdDiasPericulosidade As Short
    Public QtdDiasRiscoVida As Short
    Public QtdDiasSuspensao As Short
    Public QtdDiasTrab As Short
    Public QtdDiasTrabMes As Short
    Public QtdDiasTrabMes1Horario As Short
    Public QtdDiasUteisTrabMes As Short
    Public QtdEmpresas_Ativas As Short
    Public QtdFolhas As Short
    Public QtdFolhas12u As Short
    Public QtdFolhasAno As Short
    Public QtdFolhasAno13a As Short
    Public QtdFolhasAno13f As Short
    Public QtdFolhasSEQ As Short

    Public Qtd_Linhas_Esta_Pagina As Short
    Public Qtd_Qtd As Integer

    Public QtdReg1_Bairro As Short
    Public QtdReg1_CAD As Short
    Public QtdReg1_CAD_Texto As String
    Public QtdReg1_Cidade As Short
    Public QtdReg1_CC As Short
    Public QtdReg1_Empresas As Short
    Public QtdReg1_Filial As Short
    Public QtdReg1_Horario As Short
    Public QtdReg1_HorasMes As Short
    Public QtdReg1_HorasSem As Short
    Public QtdReg1_LT As Short
    Public QtdReg1_RESP As Short

    Public QtdReg1_SIND As Short
    Public QtdReg1_VT As Short

    Public RegIncial_TabTotal As Integer
    Public Resposta As Long
    Public RespostaTHTQ As Short
    Public Resultado As String
    Public Resc13Calc As Short
    Public Resc13QtdMeses As Short
    Public Resc13QtdInd As Short
    Public RescFeriasQtdInd As Short
    Public RescData As String
    Public RescDataAP As String
    Public RescDataFinalAP As String
    Public RescDiasTrab As Integer
    Public RescFeriasAvos As Integer
    Public RescFeriasDataUltPAQ As String


    Public RescFeriasInteiras As Integer
    Public RescFlagGravada As Short

    Public RescFlagGravada1 As Short
    Public RescMaiorREM As Long
    Public RescMaiorREMFlag As Short
    Public RescMaiorREM13 As Long
    Public RescMaiorREMFlag13 As Short
    Public RescQtdCalculado As Integer
    Public RescTotalDESC As Long
    Public RescTotalPROV As Long
    Public RescValorFGTS As Long
    Public RescValorFGTS13 As Long
    ''' <summary>
    ''' The Resc totals are Long. Long \ Long truncates toward zero, so 7 \ 2 = 3 and -7 \ 2 = -3.
    ''' Mod keeps the sign of the left operand, so -7 Mod 2 = -1.
    ''' </summary>
    Public RescLIQUIDO As Long

    Public Retangulo_Reducao_Horizontal As Short

    Public Resposta_Covid_Ferias42 As Short

    Public Simulacao As Short

    Public rINSSv As Long
    ''' <summary>
    ''' Each f field is Integer while its v partner is Long. Copying a v value into the f field
    ''' throws OverflowException once it passes 2,147,483,647.
    ''' </summary>
    Public rINSSf As Integer
    Public rIRRFv As Long
    Public rIRRFf As Integer

    'SQL###########
    Public sConnStr As String
    ''' <summary>
    ''' SQLTEXTO, SqlTexto1, SqlTexto2, sqlINSERT and sSQL are shared strings. A routine that builds
    ''' a statement in one of them and then calls another routine before running it may find the
    ''' text replaced.
    ''' </summary>
    Public SQLTEXTO As String
    Public sqlINSERT As String
    Public SqlTexto1 As String
    Public SqlTexto2 As String

    'xml###########

    Public sConnectionString As String

    Public sSQL As String
    ''' <summary>
    ''' An open StreamReader keeps its file handle until Close or Dispose. While it is open, other
    ''' attempts to replace or delete the file can fail.
    ''' </summary>
    Public StreamPdf As System.IO.StreamReader 'lê pdf


    Public Tamanho As Long
    Public TabEsocial As Short
    ''' <summary>
    ''' TabTab is a Short value, not the DataTable xTabTab and not Acesso_TABTAB. Because case is
    ''' ignored, TABTAB or tabtab in code also binds to this field.
    ''' </summary>
    Public TabTab As Short
    Public TabTabG As Short
    Public Total As Long
    Public TotalQtd As Long
    Public Total_Terceiros As Long
    Public Total_Terceiros_SEFIP As Long
    Public Tela_TipoY As Integer
    Public Tela_TipoX As Integer
    Public TipoBase As String


    ''' <summary>
    ''' These Timer fields are plain Short values, not System.Windows.Forms.Timer objects. They
    ''' change only when a routine assigns them; the wwTimer fields further down are Strings.
    ''' </summary>
    Public Timer1x As Short
    Public Timer2x As Short
    Public Timer3x As Short
    Public Timer4x As Short
    Public Timer5x As Short
    Public Timer6x As Short
    Public TimerCopia As Short
    '### eSocial
    Public Tabela_Inss1 As Long
    ''' <summary>
    ''' The Perc fields are Long and hold whole numbers only, so any fractional part is lost when a
    ''' value is stored here. Long times Long stays Long and is checked for overflow, but its range
    ''' reaches about 9.2 × 10^18.
    ''' </summary>
    Public Tabela_Inss1Perc As Long
    Public Tabela_Inss2 As Long
    Public Tabela_Inss2Perc As Long
    Public Tabela_Inss3 As Long
    Public Tabela_Inss3Perc As Long
    Public Tabela_Inss4 As Long
    Public Tabela_Inss4Perc As Long
    Public Tabela_Inss5 As Long
    Public Tabela_Inss5Perc As Long
    Public Tabela_Inss6 As Long
    Public Tabela_Inss6Perc As Long

    Public Tabela_IRRF1 As Long
    Public Tabela_IRRF1Perc As Long
    Public Tabela_IRRF2 As Long
    Public Tabela_IRRF2Perc As Long
    Public Tabela_IRRF3 As Long
    Public Tabela_IRRF3Perc As Long
    Public Tabela_IRRF4 As Long
    Public Tabela_IRRF4Perc As Long
    Public Tabela_IRRF5 As Long
    Public Tabela_IRRF5Perc As Long

    Public Tabela_IRRF_Ded1 As Long
    Public Tabela_IRRF_Ded2 As Long
    Public Tabela_IRRF_Ded3 As Long
    Public Tabela_IRRF_Ded4 As Long
    Public Tabela_IRRF_Ded5 As Long
    Public Tabela_IRRF_Dependente As Long
    ''' <summary>
    ''' These two are Integer while the table values around them are Long. Integer times Integer
    ''' stays Integer and is checked, so 50000 * 50000 = 2,500,000,000 throws OverflowException. If
    ''' either operand is Long, the product is computed as Long.
    ''' </summary>
    Public Tabela_IRRF_Opcional_Percentual As Integer
    Public Tabela_IRRF_Opcional_Deducao As Integer


    Public Tabela_SM As Long
    Public Tabela_SF1 As Long
    Public Tabela_SF2 As Long
    Public Tabela_SF1_Limite As Long
    Public Tabela_SF2_Limite As Long


    Public TemPlanoSaude As Short
    Public Total_Outras_Fontes As Integer
    Public TotalQtdRegsLote As Short
    ''' <summary>
    ''' Double cannot hold most decimal fractions exactly; for example, 0.1 + 0.2 gives
    ''' 0.30000000000000004. An equality test on a running total can fail unless both sides are
    ''' rounded to the same number of places first.
    ''' </summary>
    Public TotalValorLote As Double
    Public TotalValorTotal As Double
    Public UFsiglas As String

    Public uLT As Long
    Public Valor_Arredondamento As Long
    Public Valor_Base_INSS_Limite As Long
    Public Valor_Base_INSS_semLimite As Long
    Public Valor_Base_INSS_Limite_13R As Long
    Public Valor_Base_INSS_semLimite_13R As Long

    Public Valor_Base_FGTS As Long
    Public Valor_Base_FGTS_13R As Long
    Public Valor_Base_FGTS_Acidente As Long
    Public Valor_Base_FGTS_Militar As Long

    Public Valor_Base_IRRF As Long
    Public Valor_Base_IRRF_sem_Deducao As Long
    Public Valor_Base_IRRF_13R As Long
    ''' <summary>
    ''' This is an Integer among Long base values. Adding it to a Long widens the sum to Long, but
    ''' Integer-only arithmetic with it overflows above 2,147,483,647.
    ''' </summary>
    Public Valor_OutrasVerbas_na_Base As Integer
    Public Valor_Base_Pensao As Long
    Public Valor_Base_VT As Long
    Public Valor_EmprestimoFolha As Long
    Public Valor_IRRF_Red_DEP As Long
    Public Valor_FGTS As Long
    Public Valor_FGTS_Rescisao As Long
    Public Valor_Pensao As Long
    Public ValorTetoInss As Long
    Public Valor_TotalDescontos As Long
    Public Valor_TotalProventos As Long
    Public Valor_Liquido As Long
    Public Valor_Salario_Mes As Long
    ''' <summary>
    ''' Converting these Double values to a Long with CLng, or by implicit conversion, rounds half
    ''' to even. For example, 2.5 becomes 2, 3.5 becomes 4 and 4.5 becomes 4. This does not match
    ''' rounding half away from zero.
    ''' </summary>
    Public Valor_Salario_Dia As Double
    Public Valor_Salario_Hora As Double
    Public Versao_DB As Integer

    Public Versao_DBsmv As Integer
    Public Versao_Prog As String


    Public Video_Numero As Integer

    Public wCCw As String
    Public wIdade As Short
    Public wTempoServico As Short

    Public wLNome As String

    ''' <summary>
    ''' w1 to w4 are Double and w1s to w4s are String. CStr and CDbl follow the current culture.
    ''' Where the decimal separator is a comma, CStr(1.5) gives "1,5", and CDbl("1.5") reads the
    ''' period as a group separator and gives 15.
    ''' </summary>
    Public w1 As Double
    Public w2 As Double
    Public w3 As Double
    Public w4 As Double
    Public w101 As Short
    Public w1s As String
    Public w2s As String
    Public w3s As String
    Public w4s As String

    Public wd As String
    Public wFilial As String


    Public wwTimer1x As String
    Public wwTimer2x As String
    Public wwTimer3x As String
    Public wwTimer3xZ As String
    Public wTomador As String

    Public wwDataDemissao As String
    Public wwDataAvisoPrevio As String
    Public wwMotivoDemissao As Short


    ''' <summary>
    ''' These single-letter fields are module-wide, not local to a routine. A routine that uses one
    ''' as a counter will see it changed if it calls another routine that writes the same field.
    ''' </summary>
    Public x As Long


    '##########################################
    '##### ROWS ###############################

    Public xRow As System.Data.DataRow
    ''' <summary>
    ''' A DataRow belongs to one DataTable. Adding yRow or any of these rows to another table's Rows
    ''' throws ArgumentException; ImportRow copies the row instead.
    ''' </summary>
    Public yRow As System.Data.DataRow
    Public zRow As System.Data.DataRow


    ''' <summary>
    ''' After Delete, these fields still refer to the row. Reading a column from it then throws
    ''' DeletedRowInaccessibleException until RejectChanges restores it.
    ''' </summary>
    Public xRow_Banco As System.Data.DataRow
    Public xRow_CAD As System.Data.DataRow
    Public xRow_CAD2 As System.Data.DataRow
    Public xRow_CAL As System.Data.DataRow
    Public xRow_CC As System.Data.DataRow
    Public xRow_CI As System.Data.DataRow
    Public xRow_CIm As System.Data.DataRow
    Public xRow_CLI As System.Data.DataRow

    Public xRow_Cli_NF As System.Data.DataRow
    Public xRow_Copia10 As System.Data.DataRow
    Public xRow_DEP As System.Data.DataRow


    ' ' #### 10.0
    Public xRow_DEP2 As System.Data.DataRow
    Public xRow_EMP As System.Data.DataRow
    Public xRow_EMP2 As System.Data.DataRow
    Public xRow_eSocial As System.Data.DataRow
    Public xRow_eSocial2 As System.Data.DataRow
    Public xRow_eSocial9 As System.Data.DataRow

    Public xRow_Filial As System.Data.DataRow
    Public xRow_FIX As System.Data.DataRow
    Public xRow_FIX2 As System.Data.DataRow
    Public xRow_Folha As System.Data.DataRow
    Public xRow_Folha2 As System.Data.DataRow
    Public xRow_Funcao As System.Data.DataRow
    Public xRow_HelpCampo As System.Data.DataRow
    Public xRow_HelpMenu As System.Data.DataRow

    Public xRow_gUSU As System.Data.DataRow


    Public xRow_Hora As System.Data.DataRow
    Public xRow_LT As System.Data.DataRow
    Public xRow_LOG As System.Data.DataRow
    Public xRow_Memo As System.Data.DataRow
    Public xRow_Meses As System.Data.DataRow
    Public xRow_MOV As System.Data.DataRow
    Public xRow_MOV2 As System.Data.DataRow
    Public xRow_MOV12 As System.Data.DataRow
    Public xRow_MOV13 As System.Data.DataRow
    Public xRow_PARA As System.Data.DataRow
    Public xRow_Pensao As System.Data.DataRow
    Public xRow_REG As System.Data.DataRow
    Public xRow_REG2 As System.Data.DataRow
    Public xRow_REG3 As System.Data.DataRow
    Public xRow_REG4 As System.Data.DataRow
    Public xRow_REG5 As System.Data.DataRow
    Public xRow_REG6 As System.Data.DataRow
    Public xRow_REG7 As System.Data.DataRow
    Public xRow_REG8 As System.Data.DataRow
    Public xRow_REG101 As System.Data.DataRow
    Public xRow_REG102 As System.Data.DataRow
    Public xRow_RESP As System.Data.DataRow
    Public xRow_SIND As System.Data.DataRow
    Public xRow_TABTAB As System.Data.DataRow
    Public xRow_TABTAB2 As System.Data.DataRow
    Public xRow_TABTABx As System.Data.DataRow

    Public xRow_USU As System.Data.DataRow
    Public xRow_TOMA As System.Data.DataRow

    Public xRow_TOTAL As System.Data.DataRow
    Public xRow_TOTAL2 As System.Data.DataRow
    Public xRow_TOTAL4 As System.Data.DataRow

    Public xRow_Verba As System.Data.DataRow
    Public xRow_Verba2 As System.Data.DataRow

    Public xRow_Versao As System.Data.DataRow

    Public xRow_Santander As System.Data.DataRow

    Public xRow_TabDepZalvenia As System.Data.DataRow

    Public x1Row As System.Data.DataRow
    Public x2Row As System.Data.DataRow
    Public xhRow As System.Data.DataRow


    'Col's

    Public xCol As System.Data.DataColumn

    '   TAB_ARQUIVOS

    Public xTabVersao As System.Data.DataTable
    ''' <summary>
    ''' A DataTable field is Nothing until a table is assigned. Once a table is assigned, Rows(0) on
    ''' a table with no rows throws IndexOutOfRangeException, so a lookup has to check Rows.Count
    ''' first.
    ''' </summary>
    Public xTabBanco As System.Data.DataTable
    Public xTabCC As System.Data.DataTable
    Public xtabci As System.Data.DataTable
    Public xtabcim As System.Data.DataTable
    Public xTabCLI As System.Data.DataTable
    Public xTabCli_Vendas As System.Data.DataTable
    Public xTabCli_NF As System.Data.DataTable
    Public xTabCopia10 As System.Data.DataTable
    Public xTabNF As System.Data.DataTable
    Public xTabEmpresas As System.Data.DataTable
    Public xTabEmpresas2 As System.Data.DataTable
    Public xTabHelpCampo As System.Data.DataTable
    ''' <summary>
    ''' xTempo, xTempo2, xTempo5, xTempo5_Frequencia and xTempo7 are Short values declared among the
    ''' DataTable fields; they are not tables.
    ''' </summary>
    Public xTempo As Short
    Public xTempo2 As Short
    Public xTempo5 As Short
    Public xTempo5_Frequencia As Short
    Public xTempo7 As Short
    Public xTabHelpCampoNEW As System.Data.DataTable
    Public xTabHelpMenu As System.Data.DataTable

    Public xTabHora As System.Data.DataTable
    Public xTabLT As System.Data.DataTable

    Public xTabFilial As System.Data.DataTable
    Public xTabCAD As System.Data.DataTable
    Public xTabCAD2 As System.Data.DataTable

    Public xTabDEP As System.Data.DataTable
    Public xTabDEP2 As System.Data.DataTable

    ' ' #### 10.0
    Public xTabeSocial As System.Data.DataTable
    Public xTabeSocial2 As System.Data.DataTable
    Public xTabeSocial6 As System.Data.DataTable
    Public xTabeSocial9 As System.Data.DataTable

    Public xtabFuncao As System.Data.DataTable
    Public xTabFIX As System.Data.DataTable
    Public xTabFIX2 As System.Data.DataTable
    Public xTabGusu As System.Data.DataTable
    Public xTabMemo As System.Data.DataTable
    Public xTabLOG As System.Data.DataTable

    ''' <summary>
    ''' DataTable is a reference type. After xTabMOV2 = xTabMOV, both fields name one table, and
    ''' rows added through either appear in both. xTabMOV.Copy() returns an independent table with
    ''' the same schema and rows.
    ''' </summary>
    Public xTabMOV As System.Data.DataTable
    Public xTabMOV2 As System.Data.DataTable
    Public xTabMOV12 As System.Data.DataTable
    Public xTabMOV13 As System.Data.DataTable
    Public xTabParaT As System.Data.DataTable
    Public xTabPensao As System.Data.DataTable
    Public xTabPensao2 As System.Data.DataTable

    Public xTabFolhas As System.Data.DataTable
    Public xTabFolhas2 As System.Data.DataTable

    Public xTabREG As System.Data.DataTable
    Public xTabREG2 As System.Data.DataTable
    Public xTabREG3 As System.Data.DataTable
    Public xTabREG4 As System.Data.DataTable
    Public xTabREG5 As System.Data.DataTable
    Public xTabREG6 As System.Data.DataTable
    Public xTabREG7 As System.Data.DataTable
    Public xTabREG8 As System.Data.DataTable
    Public xTabREG9 As System.Data.DataTable
    Public xTabRESP As System.Data.DataTable
    Public xTabSIND As System.Data.DataTable
    Public xTabTab As System.Data.DataTable
    Public xTabTab2 As System.Data.DataTable

    Public xTabTabx As System.Data.DataTable
    Public xTabTabx2 As System.Data.DataTable
    Public xTabTOMA As System.Data.DataTable
    Public xTabTOTAL As System.Data.DataTable
    Public xTabTOTAL2 As System.Data.DataTable

    Public xTabTOTAL4 As System.Data.DataTable
    Public xTabUSU As System.Data.DataTable
    Public xTabVerba As System.Data.DataTable
    Public xTabVerba2 As System.Data.DataTable

    '   Ger_Comricial
    Public xTabClientes As System.Data.DataTable
    Public xTabVENDAS As System.Data.DataTable

    '#################
    Public xTABSantander As System.Data.DataTable
    Public xTABdepZalvenia As System.Data.DataTable
    '   Movimento
    Public yTabBANCO As System.Data.DataTable
    ''' <summary>
    ''' yTabCC and xTabCC are distinct fields, and ytabci differs from xtabci only in its first
    ''' letter. Case is ignored, so yTabCI in code binds to ytabci.
    ''' </summary>
    Public yTabCC As System.Data.DataTable
    Public ytabci As System.Data.DataTable
    Public ytabcim As System.Data.DataTable

    Public yTabEventos As System.Data.DataTable
    Public yTabFARQ As System.Data.DataTable
    Public yTabFILHOS As System.Data.DataTable
    Public yTabFOL1 As System.Data.DataTable
    Public yTabFOL2 As System.Data.DataTable
    Public yTabFUN As System.Data.DataTable
    Public yTabHORARIO As System.Data.DataTable
    Public yTabMOV As System.Data.DataTable

    Public yTabPensao As System.Data.DataTable
    Public yTabPER As System.Data.DataTable
    Public y2TabPER As System.Data.DataTable
    Public yTabReg As System.Data.DataTable

    Public yTabSIND As System.Data.DataTable
    Public yTabTAB As System.Data.DataTable
    Public yTabTOMA As System.Data.DataTable
    Public yTabVERBA As System.Data.DataTable

    Public xmlDOC As System.Xml.XmlDocument
    ''' <summary>
    ''' An XmlNode or XmlElement belongs to the XmlDocument that created it. Appending it to a
    ''' different document throws ArgumentException unless it is imported into that document first.
    ''' </summary>
    Public xmlNODE As System.Xml.XmlNode
    ''' <summary>
    ''' XmlElement derives from XmlNode, so xmlNODE can hold the same object as xmlELE. Going the
    ''' other way needs a cast, which throws InvalidCastException at run time when the node is an
    ''' attribute, text or other non-element node.
    ''' </summary>
    Public xmlELE As System.Xml.XmlElement
    ''' <summary>
    ''' An XmlWriter buffers its output. Close writes end tags for any elements still open and
    ''' flushes, so the output is complete only after Close or Dispose. XmlTextWriter derives from
    ''' XmlWriter, so both fields can refer to the same writer. Closing it through one field closes
    ''' it for the other as well.
    ''' </summary>
    Public xmlWriter As System.Xml.XmlWriter
    Public xmlTextWriter As System.Xml.XmlTextWriter

    '### Arqui Declarações#############
    Public wTabReg_Empresa As Integer
    Public wTabReg_Hora As String
    ''' <summary>
    ''' The wTabReg_ fields mix types. Registro and Ref1 to Ref3 are Long, OP1 is Short, Empresa,
    ''' OP2, Folha, Motivo and OS are Integer, and the rest are String. Assigning a Long Ref to the
    ''' Integer OS throws OverflowException above 2,147,483,647.
    ''' </summary>
    Public wTabReg_Registro As Long
    Public wTabReg_OP1 As Short
    Public wTabReg_OP2 As Integer
    Public wTabReg_data1i As String
    Public wTabReg_data2i As String
    Public wTabReg_data1f As String
    Public wTabReg_data2f As String
    Public wTabReg_Folha As Integer
    Public wTabReg_Ref1 As Long
    Public wTabReg_Ref2 As Long
    Public wTabReg_Ref3 As Long
    Public wTabReg_campotxt16 As String
    Public wTabReg_campotxt24 As String
    Public wTabReg_Motivo As Integer
    Public wTabReg_OS As Integer
    Public wTabReg_Comentario As String
    Public wTabReg_esocial_lote As String
    Public wTabReg_esocial_recibo As String

    ''' <summary>
    ''' Shared like x, so nested routines that both use y or z as a counter interfere with each
    ''' other.
    ''' </summary>
    Public y As Long
    Public z As Long
    ''' <summary>
    ''' z1 to z4 are Integer while z is Long. A For loop that uses one of these shared fields as its
    ''' counter leaves it one step past the end, so For z1 = 1 To 10 leaves 11 for whatever reads z1
    ''' next.
    ''' </summary>
    Public z1 As Integer
    Public z2 As Integer
    Public z3 As Integer
    Public z4 As Integer


    Public Zoolz_Instalado As Short
    Public Zoolz_Comprado As Short


    Public ww1s As String
    Public ww2s As String
    Public ww3s As String

    ''' <summary>
    ''' Shared like x, y and z. A value left here by one routine is what the next routine reads
    ''' unless it assigns k first.
    ''' </summary>
    Public k As Long


    'FORMULARIOS
    Public Frm000 As System.Windows.Forms.Form
    ''' <summary>
    ''' Closing a form opened with Show disposes it, but the field keeps the reference, and calling
    ''' Show on it again throws ObjectDisposedException. Code that reopens a form must check
    ''' IsDisposed or assign a new instance. A form shown with ShowDialog is not disposed on close.
    ''' </summary>
    Public Frm000u As System.Windows.Forms.Form
    Public Frm001 As System.Windows.Forms.Form
    Public Frm002 As System.Windows.Forms.Form
    Public Frm200 As System.Windows.Forms.Form
    Public Frm300 As System.Windows.Forms.Form
    Public Frm400 As System.Windows.Forms.Form

    Public FrmASO As System.Windows.Forms.Form
    Public FrmCalc As System.Windows.Forms.Form
    Public FrmCalcV As System.Windows.Forms.Form

    Public FrmCC As System.Windows.Forms.Form

    Public FrmCI As System.Windows.Forms.Form
    Public FrmCIm As System.Windows.Forms.Form

    Public FrmCiO As System.Windows.Forms.Form
    Public FrmCondTrab As System.Windows.Forms.Form
    Public FrmContabil As System.Windows.Forms.Form
    Public FrmContabil2 As System.Windows.Forms.Form

    Public FrmComprar As System.Windows.Forms.Form
    Public FrmConverte As System.Windows.Forms.Form
    Public FrmData2 As System.Windows.Forms.Form
    Public FrmDEP As System.Windows.Forms.Form
    Public FrmEmp As System.Windows.Forms.Form
    Public FrmEPICad As System.Windows.Forms.Form
    Public FrmEmpDadosIniciais As System.Windows.Forms.Form
    Public FrmEmpESocial As System.Windows.Forms.Form
    Public FrmEmpESocial2 As System.Windows.Forms.Form
    Public FrmEmpINFO As System.Windows.Forms.Form
    Public FrmEmpINSS2 As System.Windows.Forms.Form
    Public FrmEmpResp As System.Windows.Forms.Form
    Public FrmEndereco As System.Windows.Forms.Form
    Public FrmEnderecoCEP As System.Windows.Forms.Form
    Public FrmEstagio As System.Windows.Forms.Form
    Public FrmES2500 As System.Windows.Forms.Form
    Public FrmES2500v As System.Windows.Forms.Form
    Public FrmEstrang As System.Windows.Forms.Form

    Public FrmFaixaSal As System.Windows.Forms.Form
    Public FrmFeriado As System.Windows.Forms.Form
    Public FrmFeriasAjuste As System.Windows.Forms.Form
    Public FrmFerias1 As System.Windows.Forms.Form
    Public FrmFilial As System.Windows.Forms.Form
    Public FrmFolha As System.Windows.Forms.Form
    Public FrmFormula1 As System.Windows.Forms.Form
    Public FrmFun1 As System.Windows.Forms.Form
    Public FrmFunDadosFixos As System.Windows.Forms.Form
    Public FrmFunDOC As System.Windows.Forms.Form

    Public FrmFun2 As System.Windows.Forms.Form
    Public Frm2CamposN As System.Windows.Forms.Form
    Public FrmFun5 As System.Windows.Forms.Form
    Public FrmFun6 As System.Windows.Forms.Form
    Public FrmFunVT As System.Windows.Forms.Form

    Public FrmAfasta As System.Windows.Forms.Form
    Public FrmAfastaAcidente As System.Windows.Forms.Form
    Public FrmAfastaDoenca As System.Windows.Forms.Form


    Public FrmBanco As System.Windows.Forms.Form
    Public FrmContaVerbaFilial As System.Windows.Forms.Form
    Public FrmFuncao As System.Windows.Forms.Form

    Public FrmES2240 As System.Windows.Forms.Form
    Public FrmGeraR As System.Windows.Forms.Form
    Public FrmGrupoUSU As System.Windows.Forms.Form
    Public FrmHelp As System.Windows.Forms.Form
    Public FrmHora As System.Windows.Forms.Form
    Public FrmList As System.Windows.Forms.Form
    Public FrmFile As System.Windows.Forms.Form

    Public FrmMFixo As System.Windows.Forms.Form
    Public FrmMovA As System.Windows.Forms.Form
    Public FrmMovI As System.Windows.Forms.Form
    Public FrmMovT As System.Windows.Forms.Form

    Public FrmNF1 As System.Windows.Forms.Form
    Public FrmOutrasFontes As System.Windows.Forms.Form

    Public FrmPara As System.Windows.Forms.Form
    Public FrmPRINT As System.Windows.Forms.Form
    Public FrmPRINT3 As System.Windows.Forms.Form
    Public FrmPensao As System.Windows.Forms.Form
    Public FrmPensaoDEP As System.Windows.Forms.Form

    Public FrmPPPCAD As System.Windows.Forms.Form
    Public FrmPPPResp As System.Windows.Forms.Form
    Public FrmProcessos As System.Windows.Forms.Form

    Public FrmRegSel As System.Windows.Forms.Form
    Public FrmRescisao As System.Windows.Forms.Form
    Public FrmResp As System.Windows.Forms.Form

    Public FrmSind As System.Windows.Forms.Form

    Public FrmTABTAB As System.Windows.Forms.Form
    Public FrmTexto As System.Windows.Forms.Form
    Public FrmTexto1 As System.Windows.Forms.Form
    Public FrmTextoG As System.Windows.Forms.Form
    Public FrmCursos As System.Windows.Forms.Form

    Public FrmToma As System.Windows.Forms.Form
    Public FrmUSU As System.Windows.Forms.Form
    Public FrmVerba As System.Windows.Forms.Form
    Public FrmVideo As System.Windows.Forms.Form

    Public FrmVendas As System.Windows.Forms.Form
    Public FrmVerba0 As System.Windows.Forms.Form

    Public FrmVT As System.Windows.Forms.Form

    'TYPE 
    Public F100 As TypeFolha0
    Public F101 As TypeFolha1
    Public YM_Folha As TypeAnoMes
    Public LocalOLD As TypeLocalOLD
    Public Local10 As TypeLocaliza

    'FGTS2009 ### ini
    Public FGTS00 As TypeSEFIP84_REG00
    Public FGTS10 As TypeSEFIP84_REG10
    Public FGTS12 As TypeSEFIP84_REG12
    Public FGTS13 As TypeSEFIP84_REG13
    Public FGTS14 As TypeSEFIP84_REG14

    Public FGTS20 As TypeSEFIP84_REG20
    Public FGTS30 As TypeSEFIP84_REG30

    Public FGTS32 As TypeSEFIP84_REG32
    Public FGTS90 As TypeSEFIP84_REG90
    Public FGTSCLA As TypeSEFIP84_CLA
    'FGTS2009 ### end

    'CAGEd
    Public Caged_RegA As TypeCAGED_RegA
    Public Caged_RegB As TypeCAGED_RegB
    Public Caged_RegC As TypeCAGED_RegC

    'CNAB 240 Ini
    Public CNAB240H As TypeCNAB240_Header
    ''' <summary>
    ''' There is one variable per CNAB240 record kind. When one of these records is reused for
    ''' successive lines, any member that is not reassigned keeps the value it had for the previous
    ''' line.
    ''' </summary>
    Public CNAB240HL As TypeCNAB240_HeaderLote

    Public CNAB240SegA As TypeCNAB240_SegmentoA
    Public CNAB240SegB As TypeCNAB240_SegmentoB
    Public CNAB240SegP As TypeCNAB240_SegmentoP
    Public CNAB240SegQ As TypeCNAB240_SegmentoQ
    Public CNAB240TL As TypeCNAB240_TraillerLote
    Public CNAB240T As TypeCNAB240_Trailler
    'CNAB 240 Fim

    'GRRF  ### INI
    Public GRRF00 As TypeGRRF_Reg00
    Public GRRF10 As TypeGRRF_Reg10
    Public GRRF40 As TypeGRRF_Reg40
    Public GRRF90 As TypeGRRF_Reg90

    'GRRF ### end

    'IMPORTAÇÃO
    Public MemoR As TypeMemoR
    Public ExportaTXT As TypeExportaTXT
    ''' <summary>
    ''' MemoTXT has the same TypeMemoR layout as MemoR, so a record read into one can be copied
    ''' field by field into the other. MemoTXTx and MemoTXT401 have their own layouts.
    ''' </summary>
    Public MemoTXT As TypeMemoR
    Public MemoTXTx As TypeMemoX
    Public MemoTXT401 As TypeMemo401
    Public rImporta As TypeImporta
    Public LoginR As TypeLoginR
    Public RaisImport As TypeRaisImporta
    Public MovImp As TypeMovImportar
    Public MovImp801 As TypeMovImportar801

    'Contabilidade GESTOR
    Public ContabilGestor As TypeContabilGestor

    'Contabilidade MEGA
    Public ContabilMEGA As TypeContabilMEGA
    'Contabilidade SIENGE
    Public ContabilSIENGE As TypeContabilSIENGE
    ' Leiaute do PIS01SO
    Public PIS250 As TypePIS250

    '   NIS Caixa
    Public NIScaixa As TypeNIScaixa
    Public ComissaoCPF As TypeComissaoCPF
    ' Ponto Mais
    Public PontoMais As TypePontoMais
    ' Leiaute do TXT de Teste TAM
    Public Tam1 As TypeNFRecife
    Public SegDH As TypeSegDesmpregoHeader
    Public SegD01 As TypeSegReg01

    Public Seg99 As TypeSegReg99

    'CONTABIL CMNET
    Public Contab_CMNET As TypeContabCMNET
    Public EscalaMP As TypeEscalaMP

    Public ArgosFSegC As TypeGestorFinSegC
    Public ArgosFSegR As TypeGestorFinSegR
    Public ArgosFSegT As TypeGestorFinSegT

    'SIOPE
    Public Siope As TypeSiope

    Public nfeH10 As TypenfeH
    Public nfeD20 As TypenfeD20
    Public nfeT90 As TypenfeT

    'SODEXO

    Public SODEXO0 As SODEXOHeader
    Public SODEXO3 As SODEXOEntrega
    Public SODEXO4 As SODEXOColaborador
    Public SODEXO9 As SODEXOTrailer

    ' Layout MeldetraIC
    Public MeldetraC As MeldetraCAD
    Public MeldetraIC As TypeMeldetraIC
    ' Layout Quality 1
    Public Qua1 As TypeQuality1

    'VR
    Public VRH As TypeVRHeader
    Public VRLE As TypeVRLocalE
    Public VRFUN As TypeVRFuncionario
    Public VR50 As TypeVR50
    Public VRVAL As TypeVRValores
    Public VRTR As TypeVRTrailler

    'caixa - extensão correta
    Public CCPE_H As TypeCC_PE_Header
    Public CCPE_D As TypeCC_PE_Detalhe

    ' Caixa Econômica Federal
    Public CaixaCC As TypeVRTrailler
    ''' <summary>
    ''' CaixaCC above is declared with the same TypeVRTrailler type as VRTR, while CaixaCC_H and the
    ''' CaixaCC_ records that follow each have their own type.
    ''' </summary>
    Public CaixaCC_H As TypeCaixaCC_H_Header
    Public CaixaCC_HL_SIDEC As TypeCaixaCC_HL_HeaderLote_SIDEC
    Public CaixaCC_HL_NSGD As TypeCaixaCC_HL_HeaderLote_NSGD
    Public CaixaCC_Detalhe As TypeCaixaCC_Detalhe

    Public CaixaCC_TL As TypeCaixaCC_Traller_Lote
    Public CaixaCC_T As TypeCaixaCC_Traller

    'Caixa Econômica Federal Fim

    Public Cnab200H As TypeCnab200_H
    Public Cnab200D As TypeCnab200_D
    Public Cnab200T As TypeCnab200_T

    Public Coral_CI_Imp As TypeCoral_CI_Lojas

    ' caixa_Padrão_CNAB_150
    Public Caixa150H As TypeCaixa150H
    Public Caixa150HL As TypeCaixa150HL

    Public Caixa150DT As TypeCaixa150DT
    Public Caixa150DC As TypeCaixa150DC

    Public Caixa150TL As TypeCaixa150TL
    Public Caixa150TA As TypeCaixa150TA
    'caixa

    ' Mentore
    ' Mentore_Padrão_CNAB_150

    Public MentoreCCH As TypeMentoreCCHeader
    Public MentoreCCHL As TypeMentoreCCHeaderL
    Public MentoreDet1 As TypeMentoreDetalhe1
    Public MentoreDet2 As TypeMentoreDetalhe2
    Public MentoreDet3 As TypeMentoreDetalhe3
    Public MentoreTL As TypeMentoreTrailerL
    Public MentoreT As TypeMentoreTrailer


End Module
