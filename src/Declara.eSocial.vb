Partial Module Declara

    '##########################################
    '##### eSocial ############################

    ' Certificado digital do empregador: 1-100 nome (Subject), 101-148 número de série, como
    ' SR_eS_Transmissao o lê. Vem do TABREG 0/101/2 da empresa (eSocial_Leitura_Tabreg_op1_101).
    Public Certificado_Digital As String = ""

    ' Contadores das etapas (arquivos) de remessa: 9 = s2200, 11 = s2205, 12 = s2206, 15 = s2299,
    ' 51 = periódicos ... (índice = etapa).
    Public Mat_eSocial_Etapas(100) As Integer

    ' Tabelas do eSocial em memória: mEsocial(tabela, item) = "código - descrição" e
    ' ELeSocial(tabela) = quantidade de itens já carregados (0 = ainda não carregada).
    Public ELeSocial(200) As Integer
    Public mEsocial(200, 1500) As String

    ' Tipos de logradouro (TabTab 620), contados em ELeSocial(20).
    Public MLogradouro(500) As String

    ' Pasta dos XML de remessa, transmissão, consulta e respostas.
    Public eSocial_Path As String = ""

    ' Grupo (fase) de implantação do eSocial da empresa: 1, 2 ou 3.
    Public eSocial_Fase As Short

    ' Classificação tributária (Tabela 08), posições 1-2 do campotxt16 do TABREG 101.
    Public eSocial_ClassTrib As String = ""

    ' Início de validade (aaaa-mm) enviado no s1005.
    Public eSocial_DataIni_Ambiente1 As String = ""

    ' CAEPF: empregador pessoa física com CAEPF (cnpj_tipo 3) e o seu número.
    Public caepf As Short
    Public caepf_Numero As String = ""

    ' Primeira folha (aaaamm) do leiaute S-1.1: a partir dela o IRRF vem do s1210 (cpfBenef).
    Public Const Data_Limite_NovoLayout_eSocial As Integer = 202301

    ' 1 quando os itensRemun levam indApurIR (folhas do leiaute S-1.1 em diante).
    Public ReadOnly Property Flag_indApurIR As Short
        Get
            If FolhaUSU >= Data_Limite_NovoLayout_eSocial Then Return 1
            Return 0
        End Get
    End Property

End Module
