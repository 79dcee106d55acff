Partial Class Frm200
    Inherits System.Windows.Forms.Form

    'OBSERVACAO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm200))
        Me.Menu_Calculo_Adiantamento_Autenticar.Text = "A- Autenticar Adiantamento"
        '
        'Menu_Calculo_Calculo
        '
        Me.Menu_Calculo_Calculo.Index = 1
        Me.Menu_Calculo_Calculo.Text = "2- Cálculo da Folha"
        '
        'Menu_Calculo_Visualiza
        '
        Me.Menu_Calculo_Visualiza.Index = 2
        Me.Menu_Calculo_Visualiza.Text = "3- Visualiza o Cálculo"
        '
        'Menu_Calculo_Calculo_1Reg
        '
        Me.Menu_Calculo_Calculo_1Reg.Index = 3
        Me.Menu_Calculo_Calculo_1Reg.Text = "4- Calculo da Folha de 1 Registro"
        '
        'Menu_Calculo_DataPG
        '
        Me.Menu_Calculo_DataPG.Index = 4
        Me.Menu_Calculo_DataPG.Text = "5- Data do Pagamento desta Folha"
        '
        'Menu_Relatorios
        '
        Me.Menu_Relatorios.Index = 5
        Me.Menu_Relatorios.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_FolhaMes, Me.Menu_Relatorios_GeraR, Me.Menu_Relatorios_FF, Me.Menu_Relatorios_ListaFuncionario, Me.Menu_Relatorios_ListaSituacoes, Me.Menu_Relatorios_ListaCadastros, Me.Menu_Relatorios_Eventuais, Me.Menu_Relatorios_Formularios, Me.Menu_Relatorios_Provisoes, Me.Menu_Relatorios_FichaRegistro, Me.Menu_Relatorios_LOG, Me.Menu_Relatorios_MEMORIA})
        Me.Menu_Relatorios.Text = "6- Relatórios"
        '
        'Menu_Relatorios_FolhaMes
        '
        Me.Menu_Relatorios_FolhaMes.Index = 0
        Me.Menu_Relatorios_FolhaMes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_FolhaMes_Folha, Me.Menu_Relatorios_FolhaMes_Resumo, Me.Menu_Relatorios_FolhaMes_ContraCheque, Me.Menu_Relatorios_FolhaMes_ContraCheque_Terminal, Me.Menu_Relatorios_FolhaMes_Liquido, Me.Menu_Relatorios_FolhaMes_nVerba, Me.Menu_Relatorios_FolhaMes_DARF, Me.Menu_Relatorios_FolhaMes_ContraCheque_Email, Me.Menu_Relatorios_FolhaMes_Gerenciais, Me.Menu_Relatorios_FolhaMes_ReciboPensionista, Me.Menu_Relatorios_FolhaMes_Outros})
        Me.Menu_Relatorios_FolhaMes.Text = "1- Folha do Mes"
        '
        'Menu_Relatorios_FolhaMes_Folha
        '
        Me.Menu_Relatorios_FolhaMes_Folha.Index = 0
        Me.Menu_Relatorios_FolhaMes_Folha.Text = "1- Folha de Pagamento"
        '
        'Menu_Relatorios_FolhaMes_Resumo
        '
        Me.Menu_Relatorios_FolhaMes_Resumo.Index = 1
        Me.Menu_Relatorios_FolhaMes_Resumo.Text = "2- Resumo"
        '
        'Menu_Relatorios_FolhaMes_ContraCheque
        '
        Me.Menu_Relatorios_FolhaMes_ContraCheque.Index = 2
        Me.Menu_Relatorios_FolhaMes_ContraCheque.Text = "3- Contracheque"
        '
        'Menu_Relatorios_FolhaMes_ContraCheque_Terminal
        '
        Me.Menu_Relatorios_FolhaMes_ContraCheque_Terminal.Index = 3
        Me.Menu_Relatorios_FolhaMes_ContraCheque_Terminal.Text = "T- Contracheque Terminal AutoAtendimento"
        '
        'Menu_Relatorios_FolhaMes_Liquido
        '
        Me.Menu_Relatorios_FolhaMes_Liquido.Index = 4
        Me.Menu_Relatorios_FolhaMes_Liquido.Text = "4- Relação dos Líquidos"
        '
        'Menu_Relatorios_FolhaMes_nVerba
        '
        Me.Menu_Relatorios_FolhaMes_nVerba.Index = 5
        Me.Menu_Relatorios_FolhaMes_nVerba.Text = "5- Relação de n Verbas"
        '
        'Menu_Relatorios_FolhaMes_DARF
        '
        Me.Menu_Relatorios_FolhaMes_DARF.Index = 6
        Me.Menu_Relatorios_FolhaMes_DARF.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_FolhaMes_DARF_PIS, Me.Menu_Relatorios_FolhaMes_DARF_IRRF})
        Me.Menu_Relatorios_FolhaMes_DARF.Text = "D- DARFs"
        '
        'Menu_Relatorios_FolhaMes_DARF_PIS
        '
        Me.Menu_Relatorios_FolhaMes_DARF_PIS.Index = 0
        Me.Menu_Relatorios_FolhaMes_DARF_PIS.Text = "P- PIS"
        '
        'Menu_Relatorios_FolhaMes_DARF_IRRF
        '
        Me.Menu_Relatorios_FolhaMes_DARF_IRRF.Index = 1
        Me.Menu_Relatorios_FolhaMes_DARF_IRRF.Text = "I- IRRF"
        '
        'Menu_Relatorios_FolhaMes_ContraCheque_Email
        '
        Me.Menu_Relatorios_FolhaMes_ContraCheque_Email.Index = 7
        Me.Menu_Relatorios_FolhaMes_ContraCheque_Email.Text = "E- eMail (Contracheque)"
        '
        'Menu_Relatorios_FolhaMes_Gerenciais
        '
        Me.Menu_Relatorios_FolhaMes_Gerenciais.Index = 8
        Me.Menu_Relatorios_FolhaMes_Gerenciais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_FolhaMes_Gerenciais_Mapa01, Me.Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna})
        Me.Menu_Relatorios_FolhaMes_Gerenciais.Text = "G- Gerenciais"
        '
        'Menu_Relatorios_FolhaMes_Gerenciais_Mapa01
        '
        Me.Menu_Relatorios_FolhaMes_Gerenciais_Mapa01.Index = 0
        Me.Menu_Relatorios_FolhaMes_Gerenciais_Mapa01.Text = "1- Mapa Custo da Folha"
        '
        'Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna
        '
        Me.Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna.Index = 1
        Me.Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna.Text = "2- Relação da Movimentação Interna"
        '
        'Menu_Relatorios_FolhaMes_ReciboPensionista
        '
        Me.Menu_Relatorios_FolhaMes_ReciboPensionista.Index = 9
        Me.Menu_Relatorios_FolhaMes_ReciboPensionista.Text = "P- Pensionista: Listagem ou Recibo"
        '
        'Menu_Relatorios_FolhaMes_Outros
        '
        Me.Menu_Relatorios_FolhaMes_Outros.Index = 10
        Me.Menu_Relatorios_FolhaMes_Outros.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente})
        Me.Menu_Relatorios_FolhaMes_Outros.Text = "9- Outros Relatórios"
        '
        'Menu_Relatorios_FolhaMes_Outros_ContaCorrente
        '
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente.Index = 0
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa, Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato})
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente.Text = "1- Conta Corrente de Emprestímo Interno"
        '
        'Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa
        '
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa.Index = 0
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa.Text = "1- Mapa Analítico"
        '
        'Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato
        '
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato.Index = 1
        Me.Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato.Text = "2- Extrato"
        '
        'Menu_Relatorios_GeraR
        '
        Me.Menu_Relatorios_GeraR.Index = 1
        Me.Menu_Relatorios_GeraR.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_GeraR_Relatorio, Me.Menu_Relatorios_GeraR_Arquivo})
        Me.Menu_Relatorios_GeraR.Text = "2- Gerador Relatório/Arquivo"
        '
        'Menu_Relatorios_GeraR_Relatorio
        '
        Me.Menu_Relatorios_GeraR_Relatorio.Index = 0
        Me.Menu_Relatorios_GeraR_Relatorio.Text = "1- Gerador de Relatório"
        '
        'Menu_Relatorios_GeraR_Arquivo
        '
        Me.Menu_Relatorios_GeraR_Arquivo.Index = 1
        Me.Menu_Relatorios_GeraR_Arquivo.Text = "2- Gerador de Arquivo"
        '
        'Menu_Relatorios_FF
        '
        Me.Menu_Relatorios_FF.Index = 2
        Me.Menu_Relatorios_FF.Text = "3- Ficha Financeira"
        '
        'Menu_Relatorios_ListaFuncionario
        '
        Me.Menu_Relatorios_ListaFuncionario.Index = 3
        Me.Menu_Relatorios_ListaFuncionario.Text = "4- Listagem Simples dos Funcionários"
        '
        'Menu_Relatorios_ListaSituacoes
        '
        Me.Menu_Relatorios_ListaSituacoes.Index = 4
        Me.Menu_Relatorios_ListaSituacoes.Text = "5- Listagens de Insalubridade/Periculosidade/Risco"
        '
        'Menu_Relatorios_ListaCadastros
        '
        Me.Menu_Relatorios_ListaCadastros.Index = 5
        Me.Menu_Relatorios_ListaCadastros.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_Cadastros_Enderecos, Me.Menu_Relatorios_Cadastros_VT})
        Me.Menu_Relatorios_ListaCadastros.Text = "C- Listagem dos Cadastros"
        '
        'Menu_Relatorios_Cadastros_Enderecos
        '
        Me.Menu_Relatorios_Cadastros_Enderecos.Index = 0
        Me.Menu_Relatorios_Cadastros_Enderecos.Text = "E- Listagem dos Endereços"
        '
        'Menu_Relatorios_Cadastros_VT
        '
        Me.Menu_Relatorios_Cadastros_VT.Index = 1
        Me.Menu_Relatorios_Cadastros_VT.Text = "V- Listagem do Vale Transporte por Funcionário"
        '
        'Menu_Relatorios_Eventuais
        '
        Me.Menu_Relatorios_Eventuais.Index = 6
        Me.Menu_Relatorios_Eventuais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_Eventuais_Admitidos_na_Folha, Me.Menu_Relatorios_Eventuais_Demitidos_na_Folha, Me.Menu_Relatorios_Eventuais_ResumoAnual, Me.Menu_Relatorios_Eventuais_Transferidos, Me.Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha, Me.Menu_Relatorios_Eventuais_ContratoExperiencia, Me.Menu_Relatorios_Eventuais_Ferias_Covid19, Me.Menu_Relatorios_Eventuais_Movimentacao, Me.Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT})
        Me.Menu_Relatorios_Eventuais.Text = "E- Relatórios Eventuais"
        '
        'Menu_Relatorios_Eventuais_Admitidos_na_Folha
        '
        Me.Menu_Relatorios_Eventuais_Admitidos_na_Folha.Index = 0
        Me.Menu_Relatorios_Eventuais_Admitidos_na_Folha.Text = "1- Admitidos nesta Folha"
        '
        'Menu_Relatorios_Eventuais_Demitidos_na_Folha
        '
        Me.Menu_Relatorios_Eventuais_Demitidos_na_Folha.Index = 1
        Me.Menu_Relatorios_Eventuais_Demitidos_na_Folha.Text = "2- Demitidos nesta Folha"
        '
        'Menu_Relatorios_Eventuais_ResumoAnual
        '
        Me.Menu_Relatorios_Eventuais_ResumoAnual.Index = 2
        Me.Menu_Relatorios_Eventuais_ResumoAnual.Text = "3- Resumo Anual"
        '
        'Menu_Relatorios_Eventuais_Transferidos
        '
        Me.Menu_Relatorios_Eventuais_Transferidos.Index = 3
        Me.Menu_Relatorios_Eventuais_Transferidos.Text = "4- Transferidos entre Empresas"
        '
        'Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha
        '
        Me.Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha.Index = 4
        Me.Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha.Text = "5- Admitidos+Demitidos+Ferias+Afastados"
        '
        'Menu_Relatorios_Eventuais_ContratoExperiencia
        '
        Me.Menu_Relatorios_Eventuais_ContratoExperiencia.Index = 5
        Me.Menu_Relatorios_Eventuais_ContratoExperiencia.Text = "6- Contratos de Experiencia"
        '
        'Menu_Relatorios_Eventuais_Ferias_Covid19
        '
        Me.Menu_Relatorios_Eventuais_Ferias_Covid19.Index = 6
        Me.Menu_Relatorios_Eventuais_Ferias_Covid19.Text = "7- 1/3 Ferias (Covid19) Mes 12/2021 Listagem"
        '
        'Menu_Relatorios_Eventuais_Movimentacao
        '
        Me.Menu_Relatorios_Eventuais_Movimentacao.Index = 7
        Me.Menu_Relatorios_Eventuais_Movimentacao.Text = "8- Movimentação (Função/CC etc)"
        '
        'Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT
        '
        Me.Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT.Index = 8
        Me.Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT.Text = "9- Movimentação(Filial+CC+LT)"
        '
        'Menu_Relatorios_Formularios
        '
        Me.Menu_Relatorios_Formularios.Index = 7
        Me.Menu_Relatorios_Formularios.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_Formularios_NIS, Me.Menu_Relatorios_Formularios_FichaApontamento, Me.Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF, Me.Menu_Relatorios_Etiquetas, Me.Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade, Me.Menu_Relatorios_Formularios_ValeTransporte_Solicitacao})
        Me.Menu_Relatorios_Formularios.Text = "F- Formulários / Declarações / Etiqueta"
        '
        'Menu_Relatorios_Formularios_NIS
        '
        Me.Menu_Relatorios_Formularios_NIS.Index = 0
        Me.Menu_Relatorios_Formularios_NIS.Text = "1- Cadastro NIS (PIS) para Caixa"
        '
        'Menu_Relatorios_Formularios_FichaApontamento
        '
        Me.Menu_Relatorios_Formularios_FichaApontamento.Index = 1
        Me.Menu_Relatorios_Formularios_FichaApontamento.Text = "A- Ficha de Apontamento de Presença"
        '
        'Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF
        '
        Me.Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF.Index = 2
        Me.Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF.Text = "D- Declaração de Dependentes para IRRF"
        '
        'Menu_Relatorios_Etiquetas
        '
        Me.Menu_Relatorios_Etiquetas.Index = 3
        Me.Menu_Relatorios_Etiquetas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_Etiquetas_CTPS, Me.Menu_Relatorios_Etiquetas_CartaoPonto, Me.Menu_Relatorios_Etiquetas_Especiais})
        Me.Menu_Relatorios_Etiquetas.Text = "E- Etiquetas"
        '
        'Menu_Relatorios_Etiquetas_CTPS
        '
        Me.Menu_Relatorios_Etiquetas_CTPS.Index = 0
        Me.Menu_Relatorios_Etiquetas_CTPS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_Etiquetas_CartaoPonto_Ferias, Me.Menu_Relatorios_Etiquetas_CartaoPonto_Salario, Me.Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio, Me.Menu_Relatorios_Etiquetas_CTPS_Gorjeta})
        Me.Menu_Relatorios_Etiquetas_CTPS.Text = "C- Carteira de Trabalho"
        '
        'Menu_Relatorios_Etiquetas_CartaoPonto_Ferias
        '
        Me.Menu_Relatorios_Etiquetas_CartaoPonto_Ferias.Index = 0
        Me.Menu_Relatorios_Etiquetas_CartaoPonto_Ferias.Text = "F- Férias"
        '
        'Menu_Relatorios_Etiquetas_CartaoPonto_Salario
        '
        Me.Menu_Relatorios_Etiquetas_CartaoPonto_Salario.Index = 1
        Me.Menu_Relatorios_Etiquetas_CartaoPonto_Salario.Text = "S- Salário"
        '
        'Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio
        '
        Me.Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio.Index = 2
        Me.Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio.Text = "A- Aviso Previo"
        '
        'Menu_Relatorios_Etiquetas_CTPS_Gorjeta
        '
        Me.Menu_Relatorios_Etiquetas_CTPS_Gorjeta.Index = 3
        Me.Menu_Relatorios_Etiquetas_CTPS_Gorjeta.Text = "G- Gorjeta"
        '
        'Menu_Relatorios_Etiquetas_CartaoPonto
        '
        Me.Menu_Relatorios_Etiquetas_CartaoPonto.Index = 1
        Me.Menu_Relatorios_Etiquetas_CartaoPonto.Text = "P- Cartão de Ponto"
        '
        'Menu_Relatorios_Etiquetas_Especiais
        '
        Me.Menu_Relatorios_Etiquetas_Especiais.Index = 2
        Me.Menu_Relatorios_Etiquetas_Especiais.Text = "E- Especiais"
        '
        'Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade
        '
        Me.Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade.Index = 4
        Me.Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade.Text = "F- Salário Familia - Termo de Responsabilidade"
        '
        'Menu_Relatorios_Formularios_ValeTransporte_Solicitacao
        '
        Me.Menu_Relatorios_Formularios_ValeTransporte_Solicitacao.Index = 5
        Me.Menu_Relatorios_Formularios_ValeTransporte_Solicitacao.Text = "V- Vale Transporte - Solicitação"
        '
        'Menu_Relatorios_Provisoes
        '
        Me.Menu_Relatorios_Provisoes.Index = 8
        Me.Menu_Relatorios_Provisoes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Relatorios_Provisao_Ferias, Me.Menu_Relatorios_Provisao13})
        Me.Menu_Relatorios_Provisoes.Text = "P- Provisões"
        '
        'Menu_Relatorios_Provisao_Ferias
        '
        Me.Menu_Relatorios_Provisao_Ferias.Index = 0
        Me.Menu_Relatorios_Provisao_Ferias.Text = "1- Provisão de Férias"
        '
        'Menu_Relatorios_Provisao13
        '
        Me.Menu_Relatorios_Provisao13.Index = 1
        Me.Menu_Relatorios_Provisao13.Text = "2- Provisão do 13o. Salário"
        '
        'Menu_Relatorios_FichaRegistro
        '
        Me.Menu_Relatorios_FichaRegistro.Index = 9
        Me.Menu_Relatorios_FichaRegistro.Text = "R- Ficha de Registro"
        '
        'Menu_Relatorios_LOG
        '
        Me.Menu_Relatorios_LOG.Index = 10
        Me.Menu_Relatorios_LOG.Text = "L- LOG - Registros da Utilização"
        '
        'Menu_Relatorios_MEMORIA
        '
        Me.Menu_Relatorios_MEMORIA.Index = 11
        Me.Menu_Relatorios_MEMORIA.Text = "M- Memória de Cálculo"
        '
        'Menu_Conexoes
        '
        Me.Menu_Conexoes.Index = 6
        Me.Menu_Conexoes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Conexoes_BANCOS, Me.Menu_Conexoes_FGTSINSS, Me.Menu_Conexoes_CAGED, Me.Menu_Conexoes_ESPECIAIS, Me.Menu_Conexoes_Contabil, Me.Menu_Conexoes_MANAD, Me.Menu_Conexoes_NIS, Me.Menu_Conexoes_VT_Pedido})
        Me.Menu_Conexoes.Text = "7- Conexões "
        '
        'Menu_Conexoes_BANCOS
        '
        Me.Menu_Conexoes_BANCOS.Index = 0
        Me.Menu_Conexoes_BANCOS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Conexoes_BANCOS_Credito})
        Me.Menu_Conexoes_BANCOS.Text = "1- Bancos"
        '
        'Menu_Conexoes_BANCOS_Credito
        '
        Me.Menu_Conexoes_BANCOS_Credito.Index = 0
        Me.Menu_Conexoes_BANCOS_Credito.Text = "1- Crédito na Conta"
        '
        'Menu_Conexoes_FGTSINSS
        '
        Me.Menu_Conexoes_FGTSINSS.Index = 1
        Me.Menu_Conexoes_FGTSINSS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Conexoes_FGTSINSS_SEFIP, Me.Menu_Conexoes_FGTSINSS_GPS})
        Me.Menu_Conexoes_FGTSINSS.Text = "2- Fgts / Inss"
        '
        'Menu_Conexoes_FGTSINSS_SEFIP
        '
        Me.Menu_Conexoes_FGTSINSS_SEFIP.Index = 0
        Me.Menu_Conexoes_FGTSINSS_SEFIP.Text = "1- SEFIP "
        '
        'Menu_Conexoes_FGTSINSS_GPS
        '
        Me.Menu_Conexoes_FGTSINSS_GPS.Index = 1
        Me.Menu_Conexoes_FGTSINSS_GPS.Text = "2- Emissão da GPS"
        Me.Menu_Conexoes_FGTSINSS_GPS.Visible = False
        '
        'Menu_Conexoes_CAGED
        '
        Me.Menu_Conexoes_CAGED.Index = 2
        Me.Menu_Conexoes_CAGED.Text = "3- Caged"
        '
        'Menu_Conexoes_ESPECIAIS
        '
        Me.Menu_Conexoes_ESPECIAIS.Index = 3
        Me.Menu_Conexoes_ESPECIAIS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Conexoes_ESPECIAIS_SagresPE, Me.Menu_Conexoes_ESPECIAIS_ArgosFin, Me.Menu_Conexoes_ESPECIAIS_SIOPE, Me.Menu_Conexoes_ESPECIAIS_SODEXO, Me.Menu_Conexoes_ESPECIAIS_MEGA_FALTAS, Me.Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO, Me.Menu_Conexoes_ESPECIAIS_MEGA_Demissoes, Me.Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos, Me.Menu_Conexoes_ESPECIAIS_Mentore, Me.Menu_Conexoes_ESPECIAIS_Quality, Me.Menu_Conexoes_ESPECIAIS_VR, Me.Menu_Conexoes_ESPECIAIS_PALAS_CAD, Me.Menu_Conexoes_ESPECIAIS_INDEXMED})
        Me.Menu_Conexoes_ESPECIAIS.Text = "9- Especiais"
        '
        'Menu_Conexoes_ESPECIAIS_SagresPE
        '
        Me.Menu_Conexoes_ESPECIAIS_SagresPE.Index = 0
        Me.Menu_Conexoes_ESPECIAIS_SagresPE.Text = "1- Sagres PE"
        Me.Menu_Conexoes_ESPECIAIS_SagresPE.Visible = False
        '
        'Menu_Conexoes_ESPECIAIS_ArgosFin
        '
        Me.Menu_Conexoes_ESPECIAIS_ArgosFin.Index = 1
        Me.Menu_Conexoes_ESPECIAIS_ArgosFin.Text = "2- Argos Financeiro"
        '
        'Menu_Conexoes_ESPECIAIS_SIOPE
        '
        Me.Menu_Conexoes_ESPECIAIS_SIOPE.Index = 2
        Me.Menu_Conexoes_ESPECIAIS_SIOPE.Text = "3- SIOPE - Prefeituras"
        Me.Menu_Conexoes_ESPECIAIS_SIOPE.Visible = False
        '
        'Menu_Conexoes_ESPECIAIS_SODEXO
        '
        Me.Menu_Conexoes_ESPECIAIS_SODEXO.Index = 3
        Me.Menu_Conexoes_ESPECIAIS_SODEXO.Text = "4- SODEXO"
        '
        'Menu_Conexoes_ESPECIAIS_MEGA_FALTAS
        '
        Me.Menu_Conexoes_ESPECIAIS_MEGA_FALTAS.Index = 4
        Me.Menu_Conexoes_ESPECIAIS_MEGA_FALTAS.Text = "5- Mega Agricola Faltas"
        '
        'Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO
        '
        Me.Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO.Index = 5
        Me.Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO.Text = "6- Mega Exportação Ferias"
        '
        'Menu_Conexoes_ESPECIAIS_MEGA_Demissoes
        '
        Me.Menu_Conexoes_ESPECIAIS_MEGA_Demissoes.Index = 6
        Me.Menu_Conexoes_ESPECIAIS_MEGA_Demissoes.Text = "7- Mega Exportar Rescisões"
        '
        'Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos
        '
        Me.Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos.Index = 7
        Me.Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos.Text = "8- Mega Exportar Afastamentos"
        '
        'Menu_Conexoes_ESPECIAIS_Mentore
        '
        Me.Menu_Conexoes_ESPECIAIS_Mentore.Index = 8
        Me.Menu_Conexoes_ESPECIAIS_Mentore.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Conexoes_ESPECIAIS_Mentore_Cadastro})
        Me.Menu_Conexoes_ESPECIAIS_Mentore.Text = "B- Banco Mentore"
        '
        'Menu_Conexoes_ESPECIAIS_Mentore_Cadastro
        '
        Me.Menu_Conexoes_ESPECIAIS_Mentore_Cadastro.Index = 0
        Me.Menu_Conexoes_ESPECIAIS_Mentore_Cadastro.Text = "1- Cadastro de Funcionários"
        '
        'Menu_Conexoes_ESPECIAIS_Quality
        '
        Me.Menu_Conexoes_ESPECIAIS_Quality.Index = 9
        Me.Menu_Conexoes_ESPECIAIS_Quality.Text = "Q- Quality Financeiro"
        '
        'Menu_Conexoes_ESPECIAIS_VR
        '
        Me.Menu_Conexoes_ESPECIAIS_VR.Index = 10
        Me.Menu_Conexoes_ESPECIAIS_VR.Text = "V- VR  ou Comprocard"
        '
        'Menu_Conexoes_ESPECIAIS_PALAS_CAD
        '
        Me.Menu_Conexoes_ESPECIAIS_PALAS_CAD.Index = 11
        Me.Menu_Conexoes_ESPECIAIS_PALAS_CAD.Text = "P- Palas Cadastro"
        '
        'Menu_Conexoes_ESPECIAIS_INDEXMED
        '
        Me.Menu_Conexoes_ESPECIAIS_INDEXMED.Index = 12
        Me.Menu_Conexoes_ESPECIAIS_INDEXMED.Text = "I- IndexMed"
        '
        'Menu_Conexoes_Contabil
        '
        Me.Menu_Conexoes_Contabil.Index = 4
        Me.Menu_Conexoes_Contabil.Text = "I- Integração Contábil"
        '
        'Menu_Conexoes_MANAD
        '
        Me.Menu_Conexoes_MANAD.Index = 5
        Me.Menu_Conexoes_MANAD.Text = "M- Manad"
        '
        'Menu_Conexoes_NIS
        '
        Me.Menu_Conexoes_NIS.Index = 6
        Me.Menu_Conexoes_NIS.Text = "N- NIS - Caixa"
        Me.Menu_Conexoes_NIS.Visible = False
        '
        'Menu_Conexoes_VT_Pedido
        '
        Me.Menu_Conexoes_VT_Pedido.Index = 7
        Me.Menu_Conexoes_VT_Pedido.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Conexoes_VT_Pedido_Recife})
        Me.Menu_Conexoes_VT_Pedido.Text = "V- Vale Transporte - Pedido"
        '
        'Menu_Conexoes_VT_Pedido_Recife
        '
        Me.Menu_Conexoes_VT_Pedido_Recife.Index = 0
        Me.Menu_Conexoes_VT_Pedido_Recife.Text = "R - Recife (VEM)"
        '
        'Menu_Verificacoes
        '
        Me.Menu_Verificacoes.Index = 7
        Me.Menu_Verificacoes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Verificacoes_Qtd_Estagio_Deficiente, Me.Menu_Verificacoes_Totais_Folha, Me.Menu_Verificacoes_Bases_INSS_FGTS, Me.Menu_Verificacoes_AvisosImportantes, Me.Menu_Verificacoes_Ajustes_Diversos})
        Me.Menu_Verificacoes.Text = "8- Verificações"
        '
        'Menu_Verificacoes_Qtd_Estagio_Deficiente
        '
        Me.Menu_Verificacoes_Qtd_Estagio_Deficiente.Index = 0
        Me.Menu_Verificacoes_Qtd_Estagio_Deficiente.Text = "1- Qtd Estagiários/Deficientes"
        '
        'Menu_Verificacoes_Totais_Folha
        '
        Me.Menu_Verificacoes_Totais_Folha.Index = 1
        Me.Menu_Verificacoes_Totais_Folha.Text = "2- Verifica Totais de cada Funcionário"
        '
        'Menu_Verificacoes_Bases_INSS_FGTS
        '
        Me.Menu_Verificacoes_Bases_INSS_FGTS.Index = 2
        Me.Menu_Verificacoes_Bases_INSS_FGTS.Text = "3- Compara Bases FGTS com INSS de cada Funcionário"
        '
        'Menu_Verificacoes_AvisosImportantes
        '
        Me.Menu_Verificacoes_AvisosImportantes.Index = 3
        Me.Menu_Verificacoes_AvisosImportantes.Text = "4- Avisos Importantes"
        '
        'Menu_Verificacoes_Ajustes_Diversos
        '
        Me.Menu_Verificacoes_Ajustes_Diversos.Index = 4
        Me.Menu_Verificacoes_Ajustes_Diversos.Text = "9- Ajustes Diversos"
        '
        'Menu_Diversos
        '
        Me.Menu_Diversos.Index = 8
        Me.Menu_Diversos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Diversos_Parametros, Me.Menu_Diversos_Limpeza, Me.Menu_Diversos_Copia, Me.Menu_Diversos_Desfazer, Me.Menu_Diversos_Especiais, Me.Menu_Diversos_Comprar, Me.Menu_Diversos_Especial})
        Me.Menu_Diversos.Text = "9- Diversos"
        '
        'Menu_Diversos_Parametros
        '
        Me.Menu_Diversos_Parametros.Index = 0
        Me.Menu_Diversos_Parametros.Text = "1- Parametros"
        '
        'Menu_Diversos_Limpeza
        '
        Me.Menu_Diversos_Limpeza.Index = 1
        Me.Menu_Diversos_Limpeza.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Diversos_Limpeza_Funcionario, Me.Menu_Diversos_Limpeza_Empresa, Me.Menu_Diversos_Limpeza_Folha, Me.Menu_Diversos_Limpeza_Eventos})
        Me.Menu_Diversos_Limpeza.Text = "2- Limpeza"
        '
        'Menu_Diversos_Limpeza_Funcionario
        '
        Me.Menu_Diversos_Limpeza_Funcionario.Index = 0
        Me.Menu_Diversos_Limpeza_Funcionario.Text = "1- Limpar Funcionário"
        '
        'Menu_Diversos_Limpeza_Empresa
        '
        Me.Menu_Diversos_Limpeza_Empresa.Index = 1
        Me.Menu_Diversos_Limpeza_Empresa.Text = "2- Limpar Empresa"
        '
        'Menu_Diversos_Limpeza_Folha
        '
        Me.Menu_Diversos_Limpeza_Folha.Index = 2
        Me.Menu_Diversos_Limpeza_Folha.Text = "3- Limpar Folha (Mes/Ano)"
        '
        'Menu_Diversos_Limpeza_Eventos
        '
        Me.Menu_Diversos_Limpeza_Eventos.Index = 3
        Me.Menu_Diversos_Limpeza_Eventos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Diversos_Limpeza_Folha_Afastamentos, Me.Menu_Diversos_Limpeza_Eventos_CC, Me.Menu_Diversos_Limpeza_Eventos_Funcoes, Me.Menu_Diversos_Limpeza_Eventos_LT, Me.Menu_Diversos_Limpeza_Folha_Salarios})
        Me.Menu_Diversos_Limpeza_Eventos.Text = "4- Limpar Eventos"
        '
        'Menu_Diversos_Limpeza_Folha_Afastamentos
        '
        Me.Menu_Diversos_Limpeza_Folha_Afastamentos.Index = 0
        Me.Menu_Diversos_Limpeza_Folha_Afastamentos.Text = "1- Afastamentos"
        '
        'Menu_Diversos_Limpeza_Eventos_CC
        '
        Me.Menu_Diversos_Limpeza_Eventos_CC.Index = 1
        Me.Menu_Diversos_Limpeza_Eventos_CC.Text = "C- Centro de Custo"
        '
        'Menu_Diversos_Limpeza_Eventos_Funcoes
        '
        Me.Menu_Diversos_Limpeza_Eventos_Funcoes.Index = 2
        Me.Menu_Diversos_Limpeza_Eventos_Funcoes.Text = "F- Funções"
        '
        'Menu_Diversos_Limpeza_Eventos_LT
        '
        Me.Menu_Diversos_Limpeza_Eventos_LT.Index = 3
        Me.Menu_Diversos_Limpeza_Eventos_LT.Text = "L- Local de Trabalho"
        '
        'Menu_Diversos_Limpeza_Folha_Salarios
        '
        Me.Menu_Diversos_Limpeza_Folha_Salarios.Index = 4
        Me.Menu_Diversos_Limpeza_Folha_Salarios.Text = "S- Salários"
        '
        'Menu_Diversos_Copia
        '
        Me.Menu_Diversos_Copia.Index = 2
        Me.Menu_Diversos_Copia.Text = "3- Copia de Segurança"
        '
        'Menu_Diversos_Desfazer
        '
        Me.Menu_Diversos_Desfazer.Index = 3
        Me.Menu_Diversos_Desfazer.Text = "4 - Desfazer Ações"
        '
        'Menu_Diversos_Especiais
        '
        Me.Menu_Diversos_Especiais.Index = 4
        Me.Menu_Diversos_Especiais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Diversos_Liberacoes, Me.Menu_Diversos_CamposNulos, Me.Menu_Diversos_Especiais_Nome_Cliente_Lannelor, Me.Menu_Diversos_Especiais_Importar_CodigoDefinitivo, Me.Menu_Diversos_Especiais_Regravar_Tomador, Me.Menu_Diversos_Especiais_Exclusivo, Me.Menu_Diversos__Especiais_Suporte})
        Me.Menu_Diversos_Especiais.Text = "9- Especiais"
        '
        'Menu_Diversos_Liberacoes
        '
        Me.Menu_Diversos_Liberacoes.Index = 0
        Me.Menu_Diversos_Liberacoes.Text = "1- Liberando o Lannelor"
        '
        'Menu_Diversos_CamposNulos
        '
        Me.Menu_Diversos_CamposNulos.Index = 1
        Me.Menu_Diversos_CamposNulos.Text = "2- Verificação de Campos Nulos"
        '
        'Menu_Diversos_Especiais_Nome_Cliente_Lannelor
        '
        Me.Menu_Diversos_Especiais_Nome_Cliente_Lannelor.Index = 2
        Me.Menu_Diversos_Especiais_Nome_Cliente_Lannelor.Text = "3- Nome do Cliente Lannelor"
        '
        'Menu_Diversos_Especiais_Importar_CodigoDefinitivo
        '
        Me.Menu_Diversos_Especiais_Importar_CodigoDefinitivo.Index = 3
        Me.Menu_Diversos_Especiais_Importar_CodigoDefinitivo.Text = "4- Código Definitivo do Cliente no Lannelor"
        '
        'Menu_Diversos_Especiais_Regravar_Tomador
        '
        Me.Menu_Diversos_Especiais_Regravar_Tomador.Index = 4
        Me.Menu_Diversos_Especiais_Regravar_Tomador.Text = "5- Regravando os Tomadores"
        '
        'Menu_Diversos_Especiais_Exclusivo
        '
        Me.Menu_Diversos_Especiais_Exclusivo.Index = 5
        Me.Menu_Diversos_Especiais_Exclusivo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao, Me.Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra})
        Me.Menu_Diversos_Especiais_Exclusivo.Text = "E- Exclusivo Lannelor"
        '
        'Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao
        '
        Me.Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao.Index = 0
        Me.Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao.Text = "1- Senha de Liberação"
        '
        'Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra
        '
        Me.Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra.Index = 1
        Me.Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra.Text = "2- Leitura do Código de Compra"
        '
        'Menu_Diversos__Especiais_Suporte
        '
        Me.Menu_Diversos__Especiais_Suporte.Index = 6
        Me.Menu_Diversos__Especiais_Suporte.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Diversos__Especiais_Suporte_Lacrar})
        Me.Menu_Diversos__Especiais_Suporte.Text = "S- Suporte"
        '
        'Menu_Diversos__Especiais_Suporte_Lacrar
        '
        Me.Menu_Diversos__Especiais_Suporte_Lacrar.Index = 0
        Me.Menu_Diversos__Especiais_Suporte_Lacrar.Text = "1- Lacrar Folha Aberta (NÃO Calculada)"
        '
        'Menu_Diversos_Comprar
        '
        Me.Menu_Diversos_Comprar.Index = 5
        Me.Menu_Diversos_Comprar.Text = "&C- CONTRATAR Licença Lannelor ou Apenas Consultar Preços"
        '
        'Menu_Diversos_Especial
        '
        Me.Menu_Diversos_Especial.Index = 6
        Me.Menu_Diversos_Especial.Text = "E- Especial Cliente = Apenas com Suporte"
        '
        'Menu_eSocial
        '
        Me.Menu_eSocial.Index = 9
        Me.Menu_eSocial.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_eSocial_Testes_Anteriores})
        Me.Menu_eSocial.Text = "E-eSocial"
        '
        'Menu_eSocial_Testes_Anteriores
        '
        Me.Menu_eSocial_Testes_Anteriores.Index = 0
        Me.Menu_eSocial_Testes_Anteriores.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial, Me.Menu_eSocial_Testes_Anteriores_Qualificacao, Me.Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor, Me.Menu_eSocial_Testes_Anteriores_Teste_Caixa, Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes, Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes, Me.Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200, Me.Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI, Me.MenuItem2})
        Me.Menu_eSocial_Testes_Anteriores.Text = "X - Apenas com Suporte"
        '
        'Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial
        '
        Me.Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial.Index = 0
        Me.Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial.Text = "L- Limpar Remessas Gravadas no Servidor do eSocial (Testes)"
        '
        'Menu_eSocial_Testes_Anteriores_Qualificacao
        '
        Me.Menu_eSocial_Testes_Anteriores_Qualificacao.Index = 1
        Me.Menu_eSocial_Testes_Anteriores_Qualificacao.Text = "Q- Qualificação Cadastral"
        '
        'Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor
        '
        Me.Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor.Index = 2
        Me.Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor.Text = "R- Recomeçar Testes Deixando Base do Lannelor na Posição Inicial"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Caixa
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Caixa.Index = 3
        Me.Menu_eSocial_Testes_Anteriores_Teste_Caixa.Text = "T- Teste Dados para Caixa"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Ajustes
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes.Index = 4
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1, Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF})
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes.Text = "A- Ajustes Provisórios"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1.Index = 0
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1.Text = "1- Datas RG/CTPS"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF.Index = 1
        Me.Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF.Text = "2- Dependentes sem CPF"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Correcoes
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes.Index = 5
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes, Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos, Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas, Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA, Me.Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial})
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes.Text = "C- Correçoes"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes.Index = 0
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes.Text = "D- Dependentes CPF"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos.Index = 1
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos.Text = "E- Endereço Funcionário"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas.Index = 2
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas.Text = "V- Verbas - Código eSocial <1000"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA.Index = 3
        Me.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA.Text = "H- Novo Horario"
        '
        'Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial
        '
        Me.Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial.Index = 4
        Me.Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial.Text = "5- Gera Registros para S1050"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200.Index = 6
        Me.Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200.Text = "G- Gerar S-1200 para Toda a Folha"
        '
        'Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI
        '
        Me.Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI.Index = 7
        Me.Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI.Text = "H- Gerar S-1200 de Contribuintes Individuais"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "V-  Gerar S1010 exceto Recibo OK"
        '
        'Menu_Saida
        '
        Me.Menu_Saida.Index = 10
        Me.Menu_Saida.Text = "S- Saida"
        '
        'LBLFolhaAtual
        '
        Me.LBLFolhaAtual.BackColor = System.Drawing.Color.Gainsboro
        Me.LBLFolhaAtual.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLFolhaAtual.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLFolhaAtual.ForeColor = System.Drawing.Color.Black
        Me.LBLFolhaAtual.Location = New System.Drawing.Point(8, 45)
        Me.LBLFolhaAtual.Name = "LBLFolhaAtual"
        Me.LBLFolhaAtual.Size = New System.Drawing.Size(367, 21)
        Me.LBLFolhaAtual.TabIndex = 1
        Me.LBLFolhaAtual.Text = "Folha Atual"
        Me.LBLFolhaAtual.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBLEmpresa
        '
        Me.LBLEmpresa.BackColor = System.Drawing.Color.Gainsboro
        Me.LBLEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLEmpresa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLEmpresa.ForeColor = System.Drawing.Color.Black
        Me.LBLEmpresa.Location = New System.Drawing.Point(8, 19)
        Me.LBLEmpresa.Name = "LBLEmpresa"
        Me.LBLEmpresa.Size = New System.Drawing.Size(367, 22)
        Me.LBLEmpresa.TabIndex = 2
        Me.LBLEmpresa.Text = "Empresa"
        Me.LBLEmpresa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBLMENSAG
        '
        Me.LBLMENSAG.AutoSize = True
        Me.LBLMENSAG.BackColor = System.Drawing.Color.White
        Me.LBLMENSAG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLMENSAG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLMENSAG.ForeColor = System.Drawing.Color.Red
        Me.LBLMENSAG.Location = New System.Drawing.Point(144, 648)
        Me.LBLMENSAG.Name = "LBLMENSAG"
        Me.LBLMENSAG.Size = New System.Drawing.Size(281, 18)
        Me.LBLMENSAG.TabIndex = 3
        Me.LBLMENSAG.Text = "Local para Mensagens com Auto Size"
        Me.LBLMENSAG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBLMENSAG.Visible = False
        '
        'LBLVersao
        '
        Me.LBLVersao.BackColor = System.Drawing.Color.Gainsboro
        Me.LBLVersao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLVersao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLVersao.ForeColor = System.Drawing.Color.Black
        Me.LBLVersao.Location = New System.Drawing.Point(699, 45)
        Me.LBLVersao.Name = "LBLVersao"
        Me.LBLVersao.Size = New System.Drawing.Size(146, 21)
        Me.LBLVersao.TabIndex = 4
        Me.LBLVersao.Text = "Versão:"
        Me.LBLVersao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBLOperacao
        '
        Me.LBLOperacao.AccessibleDescription = ""
        Me.LBLOperacao.BackColor = System.Drawing.Color.Gainsboro
        Me.LBLOperacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLOperacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLOperacao.ForeColor = System.Drawing.Color.Black
        Me.LBLOperacao.Location = New System.Drawing.Point(853, 21)
        Me.LBLOperacao.Name = "LBLOperacao"
        Me.LBLOperacao.Size = New System.Drawing.Size(331, 21)
        Me.LBLOperacao.TabIndex = 6
        Me.LBLOperacao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 2000
        '
        'lblNavega
        '
        Me.lblNavega.BackColor = System.Drawing.Color.Gainsboro
        Me.lblNavega.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNavega.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNavega.ForeColor = System.Drawing.Color.Black
        Me.lblNavega.Location = New System.Drawing.Point(699, 21)
        Me.lblNavega.Name = "lblNavega"
        Me.lblNavega.Size = New System.Drawing.Size(146, 21)
        Me.lblNavega.TabIndex = 7
        Me.lblNavega.Text = "Tela Principal"
        Me.lblNavega.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDataBase
        '
        Me.lblDataBase.BackColor = System.Drawing.Color.Gainsboro
        Me.lblDataBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataBase.ForeColor = System.Drawing.Color.Black
        Me.lblDataBase.Location = New System.Drawing.Point(8, 449)
        Me.lblDataBase.Name = "lblDataBase"
        Me.lblDataBase.Size = New System.Drawing.Size(107, 22)
        Me.lblDataBase.TabIndex = 8
        Me.lblDataBase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDataBase.Visible = False
        '
        'cmdProv
        '
        Me.cmdProv.BackColor = System.Drawing.Color.Gold
        Me.cmdProv.ForeColor = System.Drawing.Color.Black
        Me.cmdProv.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProv.Location = New System.Drawing.Point(837, 599)
        Me.cmdProv.Name = "cmdProv"
        Me.cmdProv.Size = New System.Drawing.Size(317, 36)
        Me.cmdProv.TabIndex = 14
        Me.cmdProv.Text = "Rotina Especial = FrmEndereco2 - CEP"
        Me.cmdProv.UseVisualStyleBackColor = False
        Me.cmdProv.Visible = False
        '
        'PBar1
        '
        Me.PBar1.ForeColor = System.Drawing.Color.Red
        Me.PBar1.Location = New System.Drawing.Point(555, 74)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(472, 22)
        Me.PBar1.Step = 1
        Me.PBar1.TabIndex = 15
        '
        'lblContador
        '
        Me.lblContador.BackColor = System.Drawing.Color.LightYellow
        Me.lblContador.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContador.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContador.ForeColor = System.Drawing.Color.Black
        Me.lblContador.Location = New System.Drawing.Point(1035, 74)
        Me.lblContador.Name = "lblContador"
        Me.lblContador.Size = New System.Drawing.Size(149, 22)
        Me.lblContador.TabIndex = 19
        Me.lblContador.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblContador.Visible = False
        '
        'gp200
        '
        Me.gp200.BackColor = System.Drawing.Color.Gainsboro
        Me.gp200.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.gp200.Controls.Add(Me.lblCodigoLannelor)
        Me.gp200.Controls.Add(Me.lblBackup2)
        Me.gp200.Controls.Add(Me.lblBackup1)
        Me.gp200.Controls.Add(Me.lblLimite)
        Me.gp200.Controls.Add(Me.lblContador2)
        Me.gp200.Controls.Add(Me.LBLFolhaAtual_Situacao)
        Me.gp200.Controls.Add(Me.PBar2)
        Me.gp200.Controls.Add(Me.cmdHelp)
        Me.gp200.Controls.Add(Me.ListINFO)
        Me.gp200.Controls.Add(Me.lblContador)
        Me.gp200.Controls.Add(Me.cmdEmpresas)
        Me.gp200.Controls.Add(Me.cmdSaida)
        Me.gp200.Controls.Add(Me.PBar1)
        Me.gp200.Controls.Add(Me.LBLFolhaAtual)
        Me.gp200.Controls.Add(Me.LBLEmpresa)
        Me.gp200.Controls.Add(Me.lblNavega)
        Me.gp200.Controls.Add(Me.LBLOperacao)
        Me.gp200.Controls.Add(Me.LBLVersao)
        Me.gp200.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gp200.Location = New System.Drawing.Point(144, 674)
        Me.gp200.Name = "gp200"
        Me.gp200.Size = New System.Drawing.Size(1433, 135)
        Me.gp200.TabIndex = 20
        Me.gp200.TabStop = False
        '
        'lblCodigoLannelor
        '
        Me.lblCodigoLannelor.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCodigoLannelor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodigoLannelor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigoLannelor.ForeColor = System.Drawing.Color.Black
        Me.lblCodigoLannelor.Location = New System.Drawing.Point(380, 19)
        Me.lblCodigoLannelor.Name = "lblCodigoLannelor"
        Me.lblCodigoLannelor.Size = New System.Drawing.Size(167, 22)
        Me.lblCodigoLannelor.TabIndex = 57
        Me.lblCodigoLannelor.Text = "Código F10="
        Me.lblCodigoLannelor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBackup2
        '
        Me.lblBackup2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblBackup2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBackup2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackup2.ForeColor = System.Drawing.Color.Black
        Me.lblBackup2.Location = New System.Drawing.Point(555, 45)
        Me.lblBackup2.Name = "lblBackup2"
        Me.lblBackup2.Size = New System.Drawing.Size(133, 21)
        Me.lblBackup2.TabIndex = 36
        Me.lblBackup2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBackup1
        '
        Me.lblBackup1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblBackup1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBackup1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackup1.ForeColor = System.Drawing.Color.Black
        Me.lblBackup1.Location = New System.Drawing.Point(555, 21)
        Me.lblBackup1.Name = "lblBackup1"
        Me.lblBackup1.Size = New System.Drawing.Size(133, 21)
        Me.lblBackup1.TabIndex = 35
        Me.lblBackup1.Text = "Último Backup"
        Me.lblBackup1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLimite
        '
        Me.lblLimite.BackColor = System.Drawing.Color.LightYellow
        Me.lblLimite.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLimite.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLimite.ForeColor = System.Drawing.Color.Black
        Me.lblLimite.Location = New System.Drawing.Point(853, 45)
        Me.lblLimite.Name = "lblLimite"
        Me.lblLimite.Size = New System.Drawing.Size(331, 21)
        Me.lblLimite.TabIndex = 33
        Me.lblLimite.Text = "Liberado até"
        Me.lblLimite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblContador2
        '
        Me.lblContador2.BackColor = System.Drawing.Color.LightYellow
        Me.lblContador2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContador2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContador2.ForeColor = System.Drawing.Color.Black
        Me.lblContador2.Location = New System.Drawing.Point(1035, 100)
        Me.lblContador2.Name = "lblContador2"
        Me.lblContador2.Size = New System.Drawing.Size(149, 23)
        Me.lblContador2.TabIndex = 32
        Me.lblContador2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblContador2.Visible = False
        '
        'LBLFolhaAtual_Situacao
        '
        Me.LBLFolhaAtual_Situacao.BackColor = System.Drawing.Color.White
        Me.LBLFolhaAtual_Situacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLFolhaAtual_Situacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLFolhaAtual_Situacao.ForeColor = System.Drawing.Color.Red
        Me.LBLFolhaAtual_Situacao.Location = New System.Drawing.Point(380, 45)
        Me.LBLFolhaAtual_Situacao.Name = "LBLFolhaAtual_Situacao"
        Me.LBLFolhaAtual_Situacao.Size = New System.Drawing.Size(167, 21)
        Me.LBLFolhaAtual_Situacao.TabIndex = 30
        Me.LBLFolhaAtual_Situacao.Text = "Situação"
        Me.LBLFolhaAtual_Situacao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PBar2
        '
        Me.PBar2.ForeColor = System.Drawing.Color.Yellow
        Me.PBar2.Location = New System.Drawing.Point(555, 100)
        Me.PBar2.Name = "PBar2"
        Me.PBar2.Size = New System.Drawing.Size(472, 23)
        Me.PBar2.Step = 1
        Me.PBar2.TabIndex = 22
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.White
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdHelp.ForeColor = System.Drawing.Color.Red
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(1172, 0)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(26, 24)
        Me.cmdHelp.TabIndex = 27
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = False
        Me.cmdHelp.Visible = False
        '
        'ListINFO
        '
        Me.ListINFO.BackColor = System.Drawing.Color.LightYellow
        Me.ListINFO.Enabled = False
        Me.ListINFO.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListINFO.ItemHeight = 17
        Me.ListINFO.Location = New System.Drawing.Point(8, 70)
        Me.ListINFO.Name = "ListINFO"
        Me.ListINFO.Size = New System.Drawing.Size(101, 4)
        Me.ListINFO.TabIndex = 14
        Me.ListINFO.TabStop = False
        Me.ListINFO.Visible = False
        '
        'cmdEmpresas
        '
        Me.cmdEmpresas.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdEmpresas.Enabled = False
        Me.cmdEmpresas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpresas.ForeColor = System.Drawing.Color.Black
        Me.cmdEmpresas.Image = My.Resources.Resources.up_16
        Me.cmdEmpresas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEmpresas.Location = New System.Drawing.Point(1207, 84)
        Me.cmdEmpresas.Name = "cmdEmpresas"
        Me.cmdEmpresas.Size = New System.Drawing.Size(210, 39)
        Me.cmdEmpresas.TabIndex = 8
        Me.cmdEmpresas.Text = "Outra Empresa"
        Me.cmdEmpresas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEmpresas.UseVisualStyleBackColor = False
        Me.cmdEmpresas.Visible = False
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdSaida.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.ForeColor = System.Drawing.Color.Black
        Me.cmdSaida.Image = CType(resources.GetObject("cmdSaida.Image"), System.Drawing.Image)
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaida.Location = New System.Drawing.Point(1207, 18)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(210, 55)
        Me.cmdSaida.TabIndex = 7
        Me.cmdSaida.Text = "Saída Lannelor"
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = False
        '
        'cmdAjudaPorTexto
        '
        Me.cmdAjudaPorTexto.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdAjudaPorTexto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAjudaPorTexto.ForeColor = System.Drawing.Color.Black
        Me.cmdAjudaPorTexto.Image = CType(resources.GetObject("cmdAjudaPorTexto.Image"), System.Drawing.Image)
        Me.cmdAjudaPorTexto.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAjudaPorTexto.Location = New System.Drawing.Point(123, 466)
        Me.cmdAjudaPorTexto.Name = "cmdAjudaPorTexto"
        Me.cmdAjudaPorTexto.Size = New System.Drawing.Size(152, 36)
        Me.cmdAjudaPorTexto.TabIndex = 60
        Me.cmdAjudaPorTexto.Text = "Duvidas?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Leia Texto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdAjudaPorTexto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAjudaPorTexto.UseVisualStyleBackColor = False
        Me.cmdAjudaPorTexto.Visible = False
        '
        'lblCopia10
        '
        Me.lblCopia10.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCopia10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCopia10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopia10.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblCopia10.Location = New System.Drawing.Point(123, 445)
        Me.lblCopia10.Name = "lblCopia10"
        Me.lblCopia10.Size = New System.Drawing.Size(69, 20)
        Me.lblCopia10.TabIndex = 58
        Me.lblCopia10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCopia10.Visible = False
        '
        'cmdTeamViewer
        '
        Me.cmdTeamViewer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTeamViewer.ForeColor = System.Drawing.Color.Black
        Me.cmdTeamViewer.Image = CType(resources.GetObject("cmdTeamViewer.Image"), System.Drawing.Image)
        Me.cmdTeamViewer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTeamViewer.Location = New System.Drawing.Point(14, 99)
        Me.cmdTeamViewer.Name = "cmdTeamViewer"
        Me.cmdTeamViewer.Size = New System.Drawing.Size(245, 54)
        Me.cmdTeamViewer.TabIndex = 36
        Me.cmdTeamViewer.Text = "&2-Conexão Remota"
        Me.cmdTeamViewer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTeamViewer.UseVisualStyleBackColor = True
        '
        'cmdVideo
        '
        Me.cmdVideo.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVideo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVideo.ForeColor = System.Drawing.Color.Black
        Me.cmdVideo.Image = CType(resources.GetObject("cmdVideo.Image"), System.Drawing.Image)
        Me.cmdVideo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVideo.Location = New System.Drawing.Point(14, 160)
        Me.cmdVideo.Name = "cmdVideo"
        Me.cmdVideo.Size = New System.Drawing.Size(245, 55)
        Me.cmdVideo.TabIndex = 56
        Me.cmdVideo.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "&3-Assistir Vídeos"
        Me.cmdVideo.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdVideo.UseVisualStyleBackColor = False
        '
        'lblTela
        '
        Me.lblTela.BackColor = System.Drawing.Color.LightYellow
        Me.lblTela.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTela.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTela.Location = New System.Drawing.Point(9, 478)
        Me.lblTela.Name = "lblTela"
        Me.lblTela.Size = New System.Drawing.Size(21, 22)
        Me.lblTela.TabIndex = 28
        Me.lblTela.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTela.Visible = False
        '
        'lblFast
        '
        Me.lblFast.BackColor = System.Drawing.Color.Orange
        Me.lblFast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFast.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFast.ForeColor = System.Drawing.Color.Black
        Me.lblFast.Location = New System.Drawing.Point(144, 570)
        Me.lblFast.Name = "lblFast"
        Me.lblFast.Size = New System.Drawing.Size(347, 30)
        Me.lblFast.TabIndex = 105
        Me.lblFast.Text = "Velocidade MÁXIMA Ativada"
        Me.lblFast.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFast.Visible = False
        '
        'lblAvisoProv1
        '
        Me.lblAvisoProv1.AutoSize = True
        Me.lblAvisoProv1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAvisoProv1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAvisoProv1.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvisoProv1.ForeColor = System.Drawing.Color.Black
        Me.lblAvisoProv1.Location = New System.Drawing.Point(190, 911)
        Me.lblAvisoProv1.Name = "lblAvisoProv1"
        Me.lblAvisoProv1.Size = New System.Drawing.Size(513, 19)
        Me.lblAvisoProv1.TabIndex = 109
        Me.lblAvisoProv1.Text = " TABELA INSS 2022  ATUALIZADA COM VALORES DEFINITIVOS"
        Me.lblAvisoProv1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAvisoProv1.Visible = False
        '
        'lblAvisoProv2
        '
        Me.lblAvisoProv2.BackColor = System.Drawing.Color.LawnGreen
        Me.lblAvisoProv2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAvisoProv2.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvisoProv2.ForeColor = System.Drawing.Color.Black
        Me.lblAvisoProv2.Location = New System.Drawing.Point(932, 848)
        Me.lblAvisoProv2.Name = "lblAvisoProv2"
        Me.lblAvisoProv2.Size = New System.Drawing.Size(282, 18)
        Me.lblAvisoProv2.TabIndex = 112
        Me.lblAvisoProv2.Text = " DIRF 2019/2020 = OK"
        Me.lblAvisoProv2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAvisoProv2.Visible = False
        '
        'lblOutroMes
        '
        Me.lblOutroMes.AutoSize = True
        Me.lblOutroMes.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.lblOutroMes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOutroMes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutroMes.ForeColor = System.Drawing.Color.Black
        Me.lblOutroMes.Location = New System.Drawing.Point(188, 402)
        Me.lblOutroMes.Name = "lblOutroMes"
        Me.lblOutroMes.Size = New System.Drawing.Size(270, 36)
        Me.lblOutroMes.TabIndex = 92
        Me.lblOutroMes.Text = "Hoje" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      XXXX mas estamos em YY/YYYY"
        Me.lblOutroMes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOutroMes.Visible = False
        '
        'txtProv
        '
        Me.txtProv.Location = New System.Drawing.Point(3, 191)
        Me.txtProv.Name = "txtProv"
        Me.txtProv.Size = New System.Drawing.Size(49, 24)
        Me.txtProv.TabIndex = 21
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 100000
        '
        'lblTunelTempo1
        '
        Me.lblTunelTempo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTunelTempo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTunelTempo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTunelTempo1.ForeColor = System.Drawing.Color.Black
        Me.lblTunelTempo1.Location = New System.Drawing.Point(576, 570)
        Me.lblTunelTempo1.Name = "lblTunelTempo1"
        Me.lblTunelTempo1.Size = New System.Drawing.Size(256, 29)
        Me.lblTunelTempo1.TabIndex = 33
        Me.lblTunelTempo1.Text = "Túnel do Tempo = Ativado"
        Me.lblTunelTempo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTunelTempo1.Visible = False
        '
        'lblTunelTempo2
        '
        Me.lblTunelTempo2.BackColor = System.Drawing.Color.Yellow
        Me.lblTunelTempo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTunelTempo2.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTunelTempo2.ForeColor = System.Drawing.Color.Black
        Me.lblTunelTempo2.Location = New System.Drawing.Point(576, 599)
        Me.lblTunelTempo2.Name = "lblTunelTempo2"
        Me.lblTunelTempo2.Size = New System.Drawing.Size(256, 31)
        Me.lblTunelTempo2.TabIndex = 34
        Me.lblTunelTempo2.Text = "Data Tunel"
        Me.lblTunelTempo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTunelTempo2.Visible = False
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1000
        '
        'Link_Garvelor
        '
        Me.Link_Garvelor.AutoSize = True
        Me.Link_Garvelor.Location = New System.Drawing.Point(221, 869)
        Me.Link_Garvelor.Name = "Link_Garvelor"
        Me.Link_Garvelor.Size = New System.Drawing.Size(309, 17)
        Me.Link_Garvelor.TabIndex = 53
        Me.Link_Garvelor.TabStop = True
        Me.Link_Garvelor.Text = "http://suporte.example/central.php"
        Me.Link_Garvelor.Visible = False
        '
        'LinkCodigoCliente
        '
        Me.LinkCodigoCliente.AutoSize = True
        Me.LinkCodigoCliente.Location = New System.Drawing.Point(1282, 604)
        Me.LinkCodigoCliente.Name = "LinkCodigoCliente"
        Me.LinkCodigoCliente.Size = New System.Drawing.Size(182, 17)
        Me.LinkCodigoCliente.TabIndex = 80
        Me.LinkCodigoCliente.TabStop = True
        Me.LinkCodigoCliente.Text = "Link de Código Definitivo"
        Me.LinkCodigoCliente.Visible = False
        '
        'LinkVideo
        '
        Me.LinkVideo.AutoSize = True
        Me.LinkVideo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkVideo.Location = New System.Drawing.Point(1406, 620)
        Me.LinkVideo.Name = "LinkVideo"
        Me.LinkVideo.Size = New System.Drawing.Size(55, 17)
        Me.LinkVideo.TabIndex = 82
        Me.LinkVideo.TabStop = True
        Me.LinkVideo.Text = "Vídeos"
        Me.LinkVideo.Visible = False
        '
        'gbMenu_Cad_Funcionario
        '
        Me.gbMenu_Cad_Funcionario.Controls.Add(Me.cmdMenu_1_2_1)
        Me.gbMenu_Cad_Funcionario.Controls.Add(Me.cmdMenu_6_R)
        Me.gbMenu_Cad_Funcionario.ForeColor = System.Drawing.Color.Black
        Me.gbMenu_Cad_Funcionario.Location = New System.Drawing.Point(168, 202)
        Me.gbMenu_Cad_Funcionario.Name = "gbMenu_Cad_Funcionario"
        Me.gbMenu_Cad_Funcionario.Size = New System.Drawing.Size(292, 106)
        Me.gbMenu_Cad_Funcionario.TabIndex = 84
        Me.gbMenu_Cad_Funcionario.TabStop = False
        Me.gbMenu_Cad_Funcionario.Text = "Funcionário"
        '
        'cmdMenu_1_2_1
        '
        Me.cmdMenu_1_2_1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.cmdMenu_1_2_1.ForeColor = System.Drawing.Color.Black
    End Sub

End Class
