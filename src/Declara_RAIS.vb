''' <summary>
''' Each layout has one shared instance, and a field keeps its last value until reassigned, so every
''' field must be set again before each record. Widths apply only through VB runtime file I/O;
''' assigning a longer or shorter string is not cut or padded.
''' </summary>
Module Declara_RAIS

    'RAIS VER 2018

    Public RaisReg0 As TypeRaisReg0
    Public RaisReg1 As TypeRaisReg1
    Public RaisReg2 As TypeRaisReg2
    Public RaisReg9 As TypeRaisReg9

    ''' <summary>
    ''' All four layouts total 586 characters including Final. All share the first 23: NumSeq 1-6,
    ''' CNPJ 7-20, Prefixo 21-22, TipoReg 23. A width change must be offset in a filler field to
    ''' keep that total.
    ''' </summary>
    Structure TypeRaisReg0
        ''' <summary>
        ''' NumSeq is 6 characters in every layout, so a sequence above 999999 does not fit.
        ''' </summary>
        <VBFixedString(6)> Public NumSeq As String 'OK
        <VBFixedString(14)> Public CNPJ As String 'OK
        <VBFixedString(2)> Public Prefixo As String 'OK
        <VBFixedString(1)> Public TipoReg As String 'OK
        <VBFixedString(1)> Public Correspondencia As String 'correspondência debug: 1=True, 2=False OK
        <VBFixedString(14)> Public CNPJ_Responsavel As String 'OK
        <VBFixedString(1)> Public TipoIResponsavel As String 'tipo inscrição Resp debug: 1=True, 2=False
        <VBFixedString(40)> Public Nome_RESP As String 'OK
        <VBFixedString(40)> Public Endereco_Resp As String
        <VBFixedString(6)> Public Numero_Resp As String
        <VBFixedString(21)> Public Complemento_Resp As String
        <VBFixedString(19)> Public Bairro_Resp As String
        <VBFixedString(8)> Public CEP_Resp As String
        <VBFixedString(7)> Public Codigo_Municipio_Resp As String 'cod municipio debug: 1=True, 2=False
        <VBFixedString(30)> Public Nome_Municipio_Resp As String
        <VBFixedString(2)> Public Estado_Resp As String
        <VBFixedString(2)> Public DDD_Resp As String
        <VBFixedString(9)> Public Telefone_Resp As String
        <VBFixedString(1)> Public Retificacao As String 'Retificação True ou False
        <VBFixedString(8)> Public Data_Retificacao As String 'Retificação True ou False
        <VBFixedString(8)> Public Data_Geracao As String 'HOJE()
        <VBFixedString(45)> Public eMAIL_Resp As String
        <VBFixedString(52)> Public Nome2 As String
        <VBFixedString(24)> Public Brancos24 As String
        <VBFixedString(11)> Public CPF As String
        <VBFixedString(12)> Public CREA As String
        <VBFixedString(8)> Public DataNasc_Resp As String
        ''' <summary>
        ''' Brancos192 fills positions 393-584, which leaves Final at 585-586.
        ''' </summary>
        <VBFixedString(192)> Public Brancos192 As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' Brancos85 at 455-539 and VersaoLannelor at 540-584 bring this layout to the shared 586.
    ''' </summary>
    Structure TypeRaisReg1
        <VBFixedString(6)> Public NumSeq As String 'Validação OK
        <VBFixedString(14)> Public CNPJ As String 'Validação OK
        <VBFixedString(2)> Public Prefixo As String 'Validação OK
        <VBFixedString(1)> Public TipoReg As String 'Validação OK
        <VBFixedString(52)> Public RazaoSocial As String 'Validação OK
        <VBFixedString(40)> Public Endereco As String 'Validação OK
        <VBFixedString(6)> Public Numero As String 'Validação OK
        <VBFixedString(21)> Public Complemento As String 'Validação OK
        <VBFixedString(19)> Public Bairro As String 'Validação OK
        <VBFixedString(8)> Public CEP As String 'Validação OK
        <VBFixedString(7)> Public Codigo_Municipio As String 'Cidade CAD empresas 'Validação OK
        <VBFixedString(30)> Public Cidade As String 'Validação OK
        <VBFixedString(2)> Public Estado As String 'Validação OK
        <VBFixedString(2)> Public DDD As String 'Validação OK
        <VBFixedString(9)> Public Telefone As String 'Validação OK
        <VBFixedString(45)> Public eMAIL As String 'Validação OK
        <VBFixedString(7)> Public CNAE As String 'Validação OK
        <VBFixedString(4)> Public Nat_Juridica As String
        <VBFixedString(4)> Public Proprietarios As String 'número OK
        <VBFixedString(2)> Public DataBase As String
        <VBFixedString(1)> Public TipoInscricao As String 'Tipo Inscrição para a Caixa
        <VBFixedString(1)> Public RaisNegativa As String 'Folha ZERADA N or S
        <VBFixedString(2)> Public Zero2 As String
        <VBFixedString(12)> Public CEI As String
        <VBFixedString(4)> Public AnoBase As String
        <VBFixedString(1)> Public PorteEmpresa As String 'Tamanho da Empresa Nenhuma=0;MICRO=4,PEQUENA=3,DEMAIS=2,MEDIA=1,GRANDE=5,NQUALIFICADA=0
        <VBFixedString(1)> Public Simples As String 'Optante do Simples S or N
        <VBFixedString(1)> Public Participa_PAT As String 'Sempre N
        <VBFixedString(6)> Public PAT_Ate5SM As String 'Sempre N
        <VBFixedString(6)> Public PAT_Acima5SM As String 'Sempre N
        <VBFixedString(3)> Public perPAT_ServicoProprio As String 'Sempre N
        <VBFixedString(3)> Public perPAT_AdmCozinha As String 'Sempre N
        <VBFixedString(3)> Public perPAT_RefeicaoConvenio As String 'Sempre N
        <VBFixedString(3)> Public perPAT_RefeicaoTransp As String 'Sempre N
        <VBFixedString(3)> Public perPAT_CestaAlimento As String 'Sempre N
        <VBFixedString(3)> Public perPAT_AlimentacaoConvenio As String 'Sempre N
        <VBFixedString(1)> Public IndEncerramento As String 'Sempre N
        <VBFixedString(8)> Public DataEncerramento As String 'Sempre N
        ''' <summary>
        ''' Four sindicato slots, each a 14-character CNPJ plus a 9-character total, make 23
        ''' characters per slot at positions 344-435.
        ''' </summary>
        <VBFixedString(14)> Public CNPJSindicato1 As String
        <VBFixedString(9)> Public Total_Anual_Sindicato1 As String
        <VBFixedString(14)> Public CNPJSindicato2 As String
        <VBFixedString(9)> Public Total_Anual_Sindicato2 As String
        <VBFixedString(14)> Public CNPJSindicato3 As String
        <VBFixedString(9)> Public Total_Anual_Sindicato3 As String
        <VBFixedString(14)> Public CNPJSindicato4 As String
        <VBFixedString(9)> Public Total_Anual_Sindicato4 As String
        <VBFixedString(1)> Public Indicador_Atividade As String 'Brancos SEMPRE
        <VBFixedString(1)> Public Indicador_Centraliza_PG_Sindicato As String 'Brancos SEMPRE
        <VBFixedString(14)> Public CNPJ_Central As String 'Brancos SEMPRE
        <VBFixedString(1)> Public Indicador_Sindicalizada As String 'Brancos SEMPRE
        <VBFixedString(2)> Public TipoSistemaPonto As String 'Brancos SEMPRE
        <VBFixedString(85)> Public Brancos85 As String
        <VBFixedString(45)> Public VersaoLannelor As String
        <VBFixedString(2)> Public Final As String
    End Structure

    ''' <summary>
    ''' One record per worker. Key positions are PIS 24-34, Nome 35-86, CPF 103-113 and DataAdm
    ''' 127-134.
    ''' </summary>
    Structure TypeRaisReg2
        <VBFixedString(6)> Public NumSeq As String 'Validação OK //regra1
        <VBFixedString(14)> Public CNPJ As String 'Validação OK //regra2
        <VBFixedString(2)> Public Prefixo As String 'Validação OK //regra3
        <VBFixedString(1)> Public TipoReg As String 'Validação OK //regra4
        <VBFixedString(11)> Public PIS As String 'Validação OK //regra5
        <VBFixedString(52)> Public Nome As String 'Validação OK //regra 6
        <VBFixedString(8)> Public DataNasc As String 'Validação OK //regra7
        <VBFixedString(2)> Public Nacionalidade As String 'Validação OK //regra8
        <VBFixedString(4)> Public AnoChegada As String 'Validação OK //regra9
        <VBFixedString(2)> Public Instrucao As String 'Validação OK //regra10
        <VBFixedString(11)> Public CPF As String 'Validação OK //regra11
        <VBFixedString(13)> Public CartTrabalho As String 'Documento (Carteira de Trabalho ou NIT) OK //regra12
        <VBFixedString(8)> Public DataAdm As String 'Data ADMISSÃO DDMMAAAA OK //regra13
        <VBFixedString(2)> Public TipoAdm As String 'Tipo Admissão OK //regra14
        <VBFixedString(9)> Public SALARIO As String 'Salario OK //regra15
        <VBFixedString(1)> Public TipoSalario As String 'Tipo de Salário F(fixo),V(Variavel), M(misto), I(indeterminado) OK //regra16
        <VBFixedString(2)> Public HorasSemanais As String 'Horas semanais OK ...regra17
        <VBFixedString(6)> Public CBO As String 'C.B.O OK //regra18
        <VBFixedString(2)> Public Vinculo As String 'Vinculo de Trabalho OK //regra19 
        <VBFixedString(2)> Public CodDesligamento As String 'Código Desligamento OK //regra20
        <VBFixedString(4)> Public DataDesligamento As String 'Data DESLIGAMENTO MMAA OK //regra 21
        ''' <summary>
        ''' Twelve 9-character amounts run from Rem_JAN at 163-171 to Rem_DEZ at 262-270. Position
        ''' gives the month, so keep calendar order.
        ''' </summary>
        <VBFixedString(9)> Public Rem_JAN As String 'Remuneração OK
        <VBFixedString(9)> Public Rem_FEV As String 'acima ok
        <VBFixedString(9)> Public Rem_MAR As String 'acima ok
        <VBFixedString(9)> Public Rem_ABR As String 'acima ok
        <VBFixedString(9)> Public Rem_MAI As String 'acima ok
        <VBFixedString(9)> Public Rem_JUN As String 'acima ok
        <VBFixedString(9)> Public Rem_JUL As String 'acima ok
        <VBFixedString(9)> Public Rem_AGO As String 'acima ok
        <VBFixedString(9)> Public Rem_SET As String 'acima ok
        <VBFixedString(9)> Public Rem_OUT As String 'acima ok
        <VBFixedString(9)> Public Rem_NOV As String 'acima ok
        <VBFixedString(9)> Public Rem_DEZ As String 'acima ok
        <VBFixedString(9)> Public Rem_13A As String 'acima ok
        <VBFixedString(2)> Public Mes_13A As String 'mes do 13 adiantamento OK
        <VBFixedString(9)> Public Rem_13F As String 'Remuneração OK
        <VBFixedString(2)> Public Mes_13F As String 'mes do 13 adiantamento OK
        <VBFixedString(1)> Public Raca As String 'Cor ou Raça OK
        <VBFixedString(1)> Public Indicador_Deficiencia As String 'Indicados de Deficiências Sempre Vazio...será usado FICHA destro Lannelor
        <VBFixedString(1)> Public Deficiente As String 'Sempre Vazio ...será usado FICHA destro Lannelor
        <VBFixedString(1)> Public Alvara As String 'Alvará da Justiça para trabalho de MENORES = B
        <VBFixedString(9)> Public ValorAvisoPrevio As String 'R$ Valor Aviso Previo OK
        <VBFixedString(1)> Public Sexo As String 'Sexo OK
        <VBFixedString(2)> Public Motivo1Afasta As String 'Código Motivo 1 Afastamento OK
        ''' <summary>
        ''' Each afastamento slot is a 2-character motive plus two 4-character months, 10 characters
        ''' in all; the three slots span 307-336.
        ''' </summary>
        <VBFixedString(4)> Public DataInicio1Afasta As String 'Mês Início 1 Afastamento 'MM/AA ok
        <VBFixedString(4)> Public DataFinal1Afasta As String 'Mês Final 1 Afastamento 'MM/AA ok
        <VBFixedString(2)> Public Motivo2Afasta As String 'Código Motivo 2 Afastamento OK
        <VBFixedString(4)> Public DataInicio2Afasta As String 'Mês Início 2 Afastamento 'MM/AA
        <VBFixedString(4)> Public DataFinal2Afasta As String 'Mês Final 2 Afastamento 'MM/AA
        <VBFixedString(2)> Public Motivo3Afasta As String 'Código Motivo 3 Afastamento OK
        <VBFixedString(4)> Public DataInicio3Afasta As String 'Mês Início 3 Afastamento 'MM/AA
        <VBFixedString(4)> Public DataFinal3Afasta As String 'Mês Final 3 Afastamento 'MM/AA
        <VBFixedString(3)> Public QtdDiasAfasta As String 'Quantidade de Dias em Afastamento (Férias Coletivas)
        <VBFixedString(8)> Public Valor_Ferias_Rescisao As String 'OK
        <VBFixedString(8)> Public Valor_BancoHoras As String 'R$ Pagamento do Banco de Horas OK
        <VBFixedString(2)> Public QtdMeses_BancoHoras As String 'Qtd Meses Referente ao Pagamento do Banco de Horas OK
        <VBFixedString(8)> Public Valor_Dissidio_Rescisao As String 'R$ Pagamento de Dissídio por Rescisão VERIFICAR
        <VBFixedString(2)> Public QtdMeses_Dissidio As String 'Qtd Meses Referente ao Pagamento de Dissídio por Rescisão OK
        <VBFixedString(8)> Public Valor_Gratificacoes_NaoPG As String 'R$ Gratificações não pagas através da Folha de Pgmto. 'OK
        <VBFixedString(2)> Public QtdMeses_Gratificacoes As String 'Qtd Meses Referente ao Pagamento de Gratificações não pagas através da Folha de Pagamento 'OK
        <VBFixedString(8)> Public Valor_Multa_Rescisoria As String 'R$ Multa Rescisória toda junta fgts, etc
        ''' <summary>
        ''' Five pairs of a 14-character CNPJ and an 8-character total make 22 characters each,
        ''' spanning 386-495.
        ''' </summary>
        <VBFixedString(14)> Public CNPJSindicato1_ContAssoc As String 'BRANCO
        <VBFixedString(8)> Public Total_Anual_Sindicato1_ContAssoc As String 'BRANCO
        <VBFixedString(14)> Public CNPJSindicato2_ContAssoc As String 'BRANCO
        <VBFixedString(8)> Public Total_Anual_Sindicato2_ContAssoc As String 'BRANCO
        <VBFixedString(14)> Public CNPJSindicato_ContSindical As String 'BRANCO
        <VBFixedString(8)> Public Total_Anual_ContSindical As String 'BRANCO
        <VBFixedString(14)> Public CNPJSindicato_TaxaAssistencial As String 'BRANCO
        <VBFixedString(8)> Public Total_Anual_TaxaAssistencial As String 'BRANCO
        <VBFixedString(14)> Public CNPJSindicato_TaxaConfederativa As String 'BRANCO
        <VBFixedString(8)> Public Total_Anual_TaxaConfederativa As String 'BRANCO
        <VBFixedString(7)> Public Codigo_Municipio_Trabalho As String 'Municipio de TBALHO OK
        ''' <summary>
        ''' Twelve 3-character monthly hour fields occupy 503-538, right after
        ''' Codigo_Municipio_Trabalho at 496-502.
        ''' </summary>
        <VBFixedString(3)> Public Horas_Trabalhadas_Janeiro As String 'HORAS TRABALHADAS Janeiro
        <VBFixedString(3)> Public Horas_Trabalhadas_Fevereiro As String 'HORAS TRABALHADAS Fevereiro
        <VBFixedString(3)> Public Horas_Trabalhadas_Marco As String 'HORAS TRABALHADAS Março
        <VBFixedString(3)> Public Horas_Trabalhadas_Abril As String 'HORAS TRABALHADAS Abril
        <VBFixedString(3)> Public Horas_Trabalhadas_Maio As String 'HORAS TRABALHADAS Maio
        <VBFixedString(3)> Public Horas_Trabalhadas_Junho As String 'HORAS TRABALHADAS Junho
        <VBFixedString(3)> Public Horas_Trabalhadas_Julho As String 'HORAS TRABALHADAS Julho
        <VBFixedString(3)> Public Horas_Trabalhadas_Agosto As String 'HORAS TRABALHADAS Agosto
        <VBFixedString(3)> Public Horas_Trabalhadas_Setembro As String 'HORAS TRABALHADAS Setembro
        <VBFixedString(3)> Public Horas_Trabalhadas_Outubro As String 'HORAS TRABALHADAS Outubro
        <VBFixedString(3)> Public Horas_Trabalhadas_Novembro As String 'HORAS TRABALHADAS Novembro
        <VBFixedString(3)> Public Horas_Trabalhadas_Dezembro As String 'HORAS TRABALHADAS Dezembro
        <VBFixedString(1)> Public Indicador_Sindicalizado As String 'O Trabalhador é Sindicalizado
        <VBFixedString(1)> Public Indicador_AprendizGravida As String 'Sempre Vazio
        <VBFixedString(1)> Public Indicador_TrabalhoParcial As String 'Sempre Vazio
        <VBFixedString(1)> Public Indicador_TeleTrabalho As String 'Sempre Vazio
        <VBFixedString(1)> Public Indicador_TrabalhoIntermitente As String 'Sempre Vazio
        <VBFixedString(30)> Public Matricula As String 'Matricula do Funcionário (Raiz 4)
        <VBFixedString(3)> Public Categoria As String 'Categoria do funcionário
        ''' <summary>
        ''' With Matricula at 544-573 and Categoria at 574-576, this field sits at 577-584 so Final
        ''' lands on 585-586 like the other layouts.
        ''' </summary>
        <VBFixedString(8)> Public RegistroLannelor As String
        <VBFixedString(2)> Public Final As String

    End Structure

    ''' <summary>
    ''' In this trailer, QtdReg1 (24-29) and QtdReg2 (30-35) are 6 characters, so a count above
    ''' 999999 does not fit. Brancos is 549 because the other fields use 37 of the 586.
    ''' </summary>
    Structure TypeRaisReg9
        <VBFixedString(6)> Public NumSeq As String
        <VBFixedString(14)> Public CNPJ As String
        <VBFixedString(2)> Public Prefixo As String
        <VBFixedString(1)> Public TipoReg As String
        <VBFixedString(6)> Public QtdReg1 As String
        <VBFixedString(6)> Public QtdReg2 As String
        <VBFixedString(549)> Public Brancos As String
        <VBFixedString(2)> Public Final As String
    End Structure
End Module
