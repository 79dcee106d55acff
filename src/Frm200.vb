Partial Public Class Frm200
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        '
        'Menu_Cadastro_Funcionarios_Mudancas_Endereco
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_Endereco.Index = 13
        Me.Menu_Cadastro_Funcionarios_Mudancas_Endereco.Text = "E- Endereço"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_Filial
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_Filial.Index = 14
        Me.Menu_Cadastro_Funcionarios_Mudancas_Filial.Text = "F- Filial"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_Horario
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_Horario.Index = 15
        Me.Menu_Cadastro_Funcionarios_Mudancas_Horario.Text = "H- Horário"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes.Index = 16
        Me.Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes.Text = "M- Horas Trab Mes"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude.Index = 17
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo, Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando, Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar, Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem})
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude.Text = "P- Plano de Saúde"

        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo.Index = 0
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo.Text = "1- Novos Planos MANTENDO os Atuais"

        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando.Index = 1
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando.Text = "2- Novos Planos PARANDO os Atuais"

        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar.Index = 2
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar.Text = "8- PARANDO os Planos de Saude Atuais"

        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.Index = 3
        Me.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.Text = "9- Listagem Planos incluindo Dependentes"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana.Index = 18
        Me.Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana.Text = "R- Horas Trab Semana"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_Sindicato
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_Sindicato.Index = 19
        Me.Menu_Cadastro_Funcionarios_Mudancas_Sindicato.Text = "S- Sindicato"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_TipoSalario
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_TipoSalario.Index = 20
        Me.Menu_Cadastro_Funcionarios_Mudancas_TipoSalario.Text = "T- Tipo de Salário"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte.Index = 21
        Me.Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte.Text = "V- Vale Transporte"
        '
        'Menu_Cadastro_Funcionarios_Mudancas_esOCIAL
        '
        Me.Menu_Cadastro_Funcionarios_Mudancas_esOCIAL.Index = 22
        Me.Menu_Cadastro_Funcionarios_Mudancas_esOCIAL.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria, Me.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Matricula_Especial})
        Me.Menu_Cadastro_Funcionarios_Mudancas_esOCIAL.Text = "W- e-Social - Tabelas"

        Me.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria.Index = 0
        Me.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria.Text = "1- Categoria do Trabalhador"

        Me.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Matricula_Especial.Index = 1
        Me.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Matricula_Especial.Text = "2- Matricula do eSocial"
        '
        'Menu_Cadastro_Funcionarios_Multiplas_Mudancas
        '
        Me.Menu_Cadastro_Funcionarios_Multiplas_Mudancas.Index = 23
        Me.Menu_Cadastro_Funcionarios_Multiplas_Mudancas.Text = "X- Multiplas Mudanças"
        '
        'Menu_Cadastro_Funcionarios_Consulta
        '
        Me.Menu_Cadastro_Funcionarios_Consulta.Index = 4
        Me.Menu_Cadastro_Funcionarios_Consulta.Text = "5- Consulta"
        '
        'Menu_Cadastro_Funcionarios_Sagres
        '
        Me.Menu_Cadastro_Funcionarios_Sagres.Index = 5
        Me.Menu_Cadastro_Funcionarios_Sagres.Text = "6- Sagres - Funcionário"
        Me.Menu_Cadastro_Funcionarios_Sagres.Visible = False
        '
        'Menu_Cadastro_Dependentes
        '
        Me.Menu_Cadastro_Dependentes.Index = 2
        Me.Menu_Cadastro_Dependentes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Dependentes_INCLUIR, Me.Menu_Cadastro_Dependentes_Pensionista, Me.Menu_Cadastro_Dependentes_Vacinacao, Me.Menu_Cadastro_Dependentes_Lista, Me.Menu_Cadastro_Dependentes_PlanoSaude})
        Me.Menu_Cadastro_Dependentes.Text = "3- Dependentes"
        '
        'Menu_Cadastro_Dependentes_INCLUIR
        '
        Me.Menu_Cadastro_Dependentes_INCLUIR.Index = 0
        Me.Menu_Cadastro_Dependentes_INCLUIR.Text = "1- Cadastramento: Incluir/Alterar/Excluir"
        '
        'Menu_Cadastro_Dependentes_Pensionista
        '
        Me.Menu_Cadastro_Dependentes_Pensionista.Index = 1
        Me.Menu_Cadastro_Dependentes_Pensionista.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Dependente_Pensionista_Registrar, Me.Menu_Cadastro_Dependente_Pensionista_Cancelar})
        Me.Menu_Cadastro_Dependentes_Pensionista.Text = "2- Vincular um Dependente a uma Pensionista"
        '
        'Menu_Cadastro_Dependente_Pensionista_Registrar
        '
        Me.Menu_Cadastro_Dependente_Pensionista_Registrar.Index = 0
        Me.Menu_Cadastro_Dependente_Pensionista_Registrar.Text = "1- Registrar Vínculo"
        '
        'Menu_Cadastro_Dependente_Pensionista_Cancelar
        '
        Me.Menu_Cadastro_Dependente_Pensionista_Cancelar.Index = 1
        Me.Menu_Cadastro_Dependente_Pensionista_Cancelar.Text = "2- Cancelar Vinculo"
        '
        'Menu_Cadastro_Dependentes_Vacinacao
        '
        Me.Menu_Cadastro_Dependentes_Vacinacao.Index = 2
        Me.Menu_Cadastro_Dependentes_Vacinacao.Text = "3- Vacinação"
        Me.Menu_Cadastro_Dependentes_Vacinacao.Visible = False
        '
        'Menu_Cadastro_Dependentes_Lista
        '
        Me.Menu_Cadastro_Dependentes_Lista.Index = 3
        Me.Menu_Cadastro_Dependentes_Lista.Text = "4- Listagem dos Dependentes"
        '
        'Menu_Cadastro_Dependentes_PlanoSaude
        '
        Me.Menu_Cadastro_Dependentes_PlanoSaude.Index = 4
        Me.Menu_Cadastro_Dependentes_PlanoSaude.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Dependentes_PlanoSaude_Registrar, Me.Menu_Cadastro_Dependentes_PlanoSaude_Cancelar, Me.Menu_Cadastro_Dependentes_PlanoSaude_Listagem})
        Me.Menu_Cadastro_Dependentes_PlanoSaude.Text = "5- Vincular Dependente(s) a um Plano de Saúde"
        '
        'Menu_Cadastro_Dependentes_PlanoSaude_Registrar
        '
        Me.Menu_Cadastro_Dependentes_PlanoSaude_Registrar.Index = 0
        Me.Menu_Cadastro_Dependentes_PlanoSaude_Registrar.Text = "1- Registrar Vínculo"
        '
        'Menu_Cadastro_Dependentes_PlanoSaude_Cancelar
        '
        Me.Menu_Cadastro_Dependentes_PlanoSaude_Cancelar.Index = 1
        Me.Menu_Cadastro_Dependentes_PlanoSaude_Cancelar.Text = "2- Cancelar Vínculo"
        '
        'Menu_Cadastro_Dependentes_PlanoSaude_Listagem
        '
        Me.Menu_Cadastro_Dependentes_PlanoSaude_Listagem.Index = 2
        Me.Menu_Cadastro_Dependentes_PlanoSaude_Listagem.Text = "5- Ficha Financeira dos Descontos"
        '
        'Menu_Cadastro_Pensao
        '
        Me.Menu_Cadastro_Pensao.Index = 3
        Me.Menu_Cadastro_Pensao.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Pensao_Incluir, Me.Menu_Cadastro_Pensao_Alterar, Me.Menu_Cadastro_Pensao_Alterando_Formula, Me.Menu_Cadastro_Pensao_Cancelando, Me.Menu_Cadastro_Pensao_Dependente, Me.Menu_Cadastro_Pensao_Formulas, Me.Menu_Cadastro_Pensao_Listagem})
        Me.Menu_Cadastro_Pensao.Text = "4- Pensão Alimentícia"
        '
        'Menu_Cadastro_Pensao_Incluir
        '
        Me.Menu_Cadastro_Pensao_Incluir.Index = 0
        Me.Menu_Cadastro_Pensao_Incluir.Text = "1- Incluindo uma Pensionista Nova"
        '
        'Menu_Cadastro_Pensao_Alterar
        '
        Me.Menu_Cadastro_Pensao_Alterar.Index = 1
        Me.Menu_Cadastro_Pensao_Alterar.Text = "2- Alterando o Cadastro da Pensionista"
        '
        'Menu_Cadastro_Pensao_Alterando_Formula
        '
        Me.Menu_Cadastro_Pensao_Alterando_Formula.Index = 2
        Me.Menu_Cadastro_Pensao_Alterando_Formula.Text = "3- Alterando a Fórmula de Cálculo de uma Pensão"
        '
        'Menu_Cadastro_Pensao_Cancelando
        '
        Me.Menu_Cadastro_Pensao_Cancelando.Index = 3
        Me.Menu_Cadastro_Pensao_Cancelando.Text = "4- Fechamento de uma Pensão Alimentícia"
        '
        'Menu_Cadastro_Pensao_Dependente
        '
        Me.Menu_Cadastro_Pensao_Dependente.Index = 4
        Me.Menu_Cadastro_Pensao_Dependente.Text = "5- Vinculando um Dependente a Pensionista"
        '
        'Menu_Cadastro_Pensao_Formulas
        '
        Me.Menu_Cadastro_Pensao_Formulas.Index = 5
        Me.Menu_Cadastro_Pensao_Formulas.Text = "6- Cadastro de Formulas de Pensão"
        '
        'Menu_Cadastro_Pensao_Listagem
        '
        Me.Menu_Cadastro_Pensao_Listagem.Index = 6
        Me.Menu_Cadastro_Pensao_Listagem.Text = "7- Listagem das Pensionistas e Pensões"
        '
        'Menu_Cadastro_CI
        '
        Me.Menu_Cadastro_CI.Index = 4
        Me.Menu_Cadastro_CI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_CI_Cadastro, Me.Menu_Cadastro_CI_Movimento, Me.Menu_Cadastro_CI_OutrasFontes, Me.Menu_Cadastro_CI_RPA})
        Me.Menu_Cadastro_CI.Text = "5- Contribuinte Individual"
        '
        'Menu_Cadastro_CI_Cadastro
        '
        Me.Menu_Cadastro_CI_Cadastro.Index = 0
        Me.Menu_Cadastro_CI_Cadastro.Text = "1- Cadastro"
        '
        'Menu_Cadastro_CI_Movimento
        '
        Me.Menu_Cadastro_CI_Movimento.Index = 1
        Me.Menu_Cadastro_CI_Movimento.Text = "2- Movimento"
        '
        'Menu_Cadastro_CI_OutrasFontes
        '
        Me.Menu_Cadastro_CI_OutrasFontes.Index = 2
        Me.Menu_Cadastro_CI_OutrasFontes.Text = "3- Outras Rendas"
        '
        'Menu_Cadastro_CI_RPA
        '
        Me.Menu_Cadastro_CI_RPA.Index = 3
        Me.Menu_Cadastro_CI_RPA.Text = "4- RPA - Imprimir"
        '
        'Menu_Cadastro_Verbas
        '
        Me.Menu_Cadastro_Verbas.Index = 5
        Me.Menu_Cadastro_Verbas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Verbas_Cadastramento, Me.Menu_Cadastro_Verbas_Desativando, Me.Menu_Cadastro_Verbas_Reativando, Me.Menu_Cadastro_Verbas_Listagem, Me.Menu_Cadastro_Verbas_Complemento, Me.Menu_Cadastro_Verbas_INFO})
        Me.Menu_Cadastro_Verbas.Text = "6- Verbas"
        '
        'Menu_Cadastro_Verbas_Cadastramento
        '
        Me.Menu_Cadastro_Verbas_Cadastramento.Index = 0
        Me.Menu_Cadastro_Verbas_Cadastramento.Text = "1- Cadastramento"
        '
        'Menu_Cadastro_Verbas_Desativando
        '
        Me.Menu_Cadastro_Verbas_Desativando.Index = 1
        Me.Menu_Cadastro_Verbas_Desativando.Text = "2- Desativando"
        '
        'Menu_Cadastro_Verbas_Reativando
        '
        Me.Menu_Cadastro_Verbas_Reativando.Index = 2
        Me.Menu_Cadastro_Verbas_Reativando.Text = "3- Reativando"
        '
        'Menu_Cadastro_Verbas_Listagem
        '
        Me.Menu_Cadastro_Verbas_Listagem.Index = 3
        Me.Menu_Cadastro_Verbas_Listagem.Text = "4- Listagem"
        '
        'Menu_Cadastro_Verbas_Complemento
        '
        Me.Menu_Cadastro_Verbas_Complemento.Index = 4
        Me.Menu_Cadastro_Verbas_Complemento.Text = "5- Complemento de Nome de Verba"
        '
        'Menu_Cadastro_Verbas_INFO
        '
        Me.Menu_Cadastro_Verbas_INFO.Index = 5
        Me.Menu_Cadastro_Verbas_INFO.Text = "6- Verba Informativa"
        '
        'Menu_Cadastro_TabAuxiliares
        '
        Me.Menu_Cadastro_TabAuxiliares.Index = 6
        Me.Menu_Cadastro_TabAuxiliares.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_TabAuxiliares_Filial, Me.Menu_Cadastro_TabAuxiliares_CentroCusto, Me.Menu_Cadastro_TabAuxiliares_Funcao, Me.Menu_Cadastro_TabAuxiliares_Horarios, Me.Menu_Cadastro_TabAuxiliares_LocalTrab, Me.Menu_Cadastro_TabAuxiliares_Sindicatos, Me.Menu_Cadastro_TabAuxiliares_Feriados, Me.Menu_Cadastro_TabAuxiliares_Mensagens, Me.Menu_Cadastro_TabAuxiliares_Bairros, Me.Menu_Cadastro_TabAuxiliares_Cidades, Me.Menu_Cadastro_TabAuxiliares_FaixasSalariais, Me.Menu_Cadastro_TabAuxiliares_IntegracaoContabil, Me.Menu_Cadastro_TabAuxiliares_Justificativas, Me.Menu_Cadastro_TabAuxiliares_MotivoSalarios, Me.Menu_Cadastro_TabAuxiliares_BancoPagador, Me.Menu_Cadastro_TabAuxiliares_Responsavel_Sefip, Me.Menu_Cadastro_TabAuxiliares_PlanoSaude, Me.Menu_Cadastro_TabAuxiliares_Tomador, Me.Menu_Cadastro_TabAuxiliares_ValeT})
        Me.Menu_Cadastro_TabAuxiliares.Text = "7- Tabelas Auxiliares"
        '
        'Menu_Cadastro_TabAuxiliares_Filial
        '
        Me.Menu_Cadastro_TabAuxiliares_Filial.Index = 0
        Me.Menu_Cadastro_TabAuxiliares_Filial.Text = "2- Filiais"
        '
        'Menu_Cadastro_TabAuxiliares_CentroCusto
        '
        Me.Menu_Cadastro_TabAuxiliares_CentroCusto.Index = 1
        Me.Menu_Cadastro_TabAuxiliares_CentroCusto.Text = "3- Centros de Custo"
        '
        'Menu_Cadastro_TabAuxiliares_Funcao
        '
        Me.Menu_Cadastro_TabAuxiliares_Funcao.Index = 2
        Me.Menu_Cadastro_TabAuxiliares_Funcao.Text = "4- Funções"
        '
        'Menu_Cadastro_TabAuxiliares_Horarios
        '
        Me.Menu_Cadastro_TabAuxiliares_Horarios.Index = 3
        Me.Menu_Cadastro_TabAuxiliares_Horarios.Text = "5- Horários"
        '
        'Menu_Cadastro_TabAuxiliares_LocalTrab
        '
        Me.Menu_Cadastro_TabAuxiliares_LocalTrab.Index = 4
        Me.Menu_Cadastro_TabAuxiliares_LocalTrab.Text = "6- Local de Trabalho"
        '
        'Menu_Cadastro_TabAuxiliares_Sindicatos
        '
        Me.Menu_Cadastro_TabAuxiliares_Sindicatos.Index = 5
        Me.Menu_Cadastro_TabAuxiliares_Sindicatos.Text = "7- Sindicatos"
        '
        'Menu_Cadastro_TabAuxiliares_Feriados
        '
        Me.Menu_Cadastro_TabAuxiliares_Feriados.Index = 6
        Me.Menu_Cadastro_TabAuxiliares_Feriados.Text = "8- Feriados"
        '
        'Menu_Cadastro_TabAuxiliares_Mensagens
        '
        Me.Menu_Cadastro_TabAuxiliares_Mensagens.Index = 7
        Me.Menu_Cadastro_TabAuxiliares_Mensagens.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_TabAuxiliares_Mensagens_Incluir, Me.Menu_Cadastro_TabAuxiliares_Mensagens_Interromper, Me.Menu_Cadastro_TabAuxiliares_Mensagens_Listagem})
        Me.Menu_Cadastro_TabAuxiliares_Mensagens.Text = "9- Mensagens no Contracheques"
        '
        'Menu_Cadastro_TabAuxiliares_Mensagens_Incluir
        '
        Me.Menu_Cadastro_TabAuxiliares_Mensagens_Incluir.Index = 0
        Me.Menu_Cadastro_TabAuxiliares_Mensagens_Incluir.Text = "1- Inclusão"
        '
        'Menu_Cadastro_TabAuxiliares_Mensagens_Interromper
        '
        Me.Menu_Cadastro_TabAuxiliares_Mensagens_Interromper.Index = 1
        Me.Menu_Cadastro_TabAuxiliares_Mensagens_Interromper.Text = "2- Interromper"
        '
        'Menu_Cadastro_TabAuxiliares_Mensagens_Listagem
        '
        Me.Menu_Cadastro_TabAuxiliares_Mensagens_Listagem.Index = 2
        Me.Menu_Cadastro_TabAuxiliares_Mensagens_Listagem.Text = "3- Listagem"
        '
        'Menu_Cadastro_TabAuxiliares_Bairros
        '
        Me.Menu_Cadastro_TabAuxiliares_Bairros.Index = 8
        Me.Menu_Cadastro_TabAuxiliares_Bairros.Text = "B- Bairros"
        '
        'Menu_Cadastro_TabAuxiliares_Cidades
        '
        Me.Menu_Cadastro_TabAuxiliares_Cidades.Index = 9
        Me.Menu_Cadastro_TabAuxiliares_Cidades.Text = "C- Cidades"
        '
        'Menu_Cadastro_TabAuxiliares_FaixasSalariais
        '
        Me.Menu_Cadastro_TabAuxiliares_FaixasSalariais.Index = 10
        Me.Menu_Cadastro_TabAuxiliares_FaixasSalariais.Text = "F- Faixas Salariais"
        Me.Menu_Cadastro_TabAuxiliares_FaixasSalariais.Visible = False
        '
        'Menu_Cadastro_TabAuxiliares_IntegracaoContabil
        '
        Me.Menu_Cadastro_TabAuxiliares_IntegracaoContabil.Index = 11
        Me.Menu_Cadastro_TabAuxiliares_IntegracaoContabil.Text = "I- Integração Contábil"
        '
        'Menu_Cadastro_TabAuxiliares_Justificativas
        '
        Me.Menu_Cadastro_TabAuxiliares_Justificativas.Index = 12
        Me.Menu_Cadastro_TabAuxiliares_Justificativas.Text = "J- &Justificativas de Faltas"
        '
        'Menu_Cadastro_TabAuxiliares_MotivoSalarios
        '
        Me.Menu_Cadastro_TabAuxiliares_MotivoSalarios.Index = 13
        Me.Menu_Cadastro_TabAuxiliares_MotivoSalarios.Text = "M- &Motivo de Aumento de Salário"
        '
        'Menu_Cadastro_TabAuxiliares_BancoPagador
        '
        Me.Menu_Cadastro_TabAuxiliares_BancoPagador.Index = 14
        Me.Menu_Cadastro_TabAuxiliares_BancoPagador.Text = "P- Banco &Pagador (Empresa)"
        '
        'Menu_Cadastro_TabAuxiliares_Responsavel_Sefip
        '
        Me.Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.Index = 15
        Me.Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.Text = "R- &Responsável SEFIP/RAIS/DIRF"
        '
        'Menu_Cadastro_TabAuxiliares_PlanoSaude
        '
        Me.Menu_Cadastro_TabAuxiliares_PlanoSaude.Index = 16
        Me.Menu_Cadastro_TabAuxiliares_PlanoSaude.Text = "S- Plano de &Saude"
        '
        'Menu_Cadastro_TabAuxiliares_Tomador
        '
        Me.Menu_Cadastro_TabAuxiliares_Tomador.Index = 17
        Me.Menu_Cadastro_TabAuxiliares_Tomador.Text = "T- &Tomador de Serviço"
        '
        'Menu_Cadastro_TabAuxiliares_ValeT
        '
        Me.Menu_Cadastro_TabAuxiliares_ValeT.Index = 18
        Me.Menu_Cadastro_TabAuxiliares_ValeT.Text = "V- Vale Transporte (Tipos)"
        '
        'Menu_Cadastro_Usuarios
        '
        Me.Menu_Cadastro_Usuarios.Index = 7
        Me.Menu_Cadastro_Usuarios.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Usuarios_Usuarios, Me.Menu_Cadastro_Usuarios_GrupoUsu})
        Me.Menu_Cadastro_Usuarios.Text = "9- Usuários"
        '
        'Menu_Cadastro_Usuarios_Usuarios
        '
        Me.Menu_Cadastro_Usuarios_Usuarios.Index = 0
        Me.Menu_Cadastro_Usuarios_Usuarios.Text = "1- Usuários"
        '
        'Menu_Cadastro_Usuarios_GrupoUsu
        '
        Me.Menu_Cadastro_Usuarios_GrupoUsu.Index = 1
        Me.Menu_Cadastro_Usuarios_GrupoUsu.Text = "2- Grupo de Usuários"
        '
        'Menu_Cadastro_Certificado
        '
        Me.Menu_Cadastro_Certificado.Index = 8
        Me.Menu_Cadastro_Certificado.Text = "C- Certificado Digital"
        '
        'Menu_Cadastro_Empresas
        '
        Me.Menu_Cadastro_Empresas.Index = 9
        Me.Menu_Cadastro_Empresas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Cadastro_Empresas_Alterar, Me.Menu_Cadastro_Empresas_Incluir, Me.Menu_Cadastro_Empresas_Desativar, Me.Menu_Cadastro_Empresas_Listagem, Me.Menu_Cadastro_Empresas_Excluir})
        Me.Menu_Cadastro_Empresas.Text = "E- Empresas"
        '
        'Menu_Cadastro_Empresas_Alterar
        '
        Me.Menu_Cadastro_Empresas_Alterar.Index = 0
        Me.Menu_Cadastro_Empresas_Alterar.Text = "&1- Alterar esta Empresa"
        '
        'Menu_Cadastro_Empresas_Incluir
        '
        Me.Menu_Cadastro_Empresas_Incluir.Index = 1
        Me.Menu_Cadastro_Empresas_Incluir.Text = "&2- Cadastrar NOVA Empresa"
        '
        'Menu_Cadastro_Empresas_Desativar
        '
        Me.Menu_Cadastro_Empresas_Desativar.Index = 2
        Me.Menu_Cadastro_Empresas_Desativar.Text = "3- Desativar esta Empresa"
        '
        'Menu_Cadastro_Empresas_Listagem
        '
        Me.Menu_Cadastro_Empresas_Listagem.Index = 3
        Me.Menu_Cadastro_Empresas_Listagem.Text = "4- Listagem das Empresas"
        '
        'Menu_Cadastro_Empresas_Excluir
        '
        Me.Menu_Cadastro_Empresas_Excluir.Index = 4
        Me.Menu_Cadastro_Empresas_Excluir.Text = "E- Excluir esta Empresa"
        '
        'Menu_Eventuais
        '
        Me.Menu_Eventuais.Index = 1
        Me.Menu_Eventuais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_FERIAS, Me.Menu_Eventuais_Afasta, Me.Menu_Eventuais_Rescisao, Me.Menu_Eventuais_Salarios, Me.Menu_Eventuais_Cipa, Me.Menu_Eventuais_Faltas, Me.Menu_Eventuais_Advertencias, Me.Menu_Eventuais_Suspensoes, Me.Menu_Eventuais_CONDICOES, Me.Menu_Eventuais_ASO, Me.Menu_Eventuais_Texto, Me.Menu_Eventuais_Diversos, Me.Menu_Eventuais_Estabilidade, Me.Menu_Eventuais_Esocial_Processos, Me.Menu_Eventuais_Esocial_Processos_Trabalhistas, Me.Menu_Eventuais_AdicionalTempoServico, Me.Menu_Eventuais_Trab_Intermitente, Me.Menu_Eventuais_Agente_Nocivo, Me.Menu_Eventuais_NF_SEFIP, Me.Menu_Eventuais_PPP, Me.Menu_Eventuais_EPI, Me.Menu_Eventuais_Treina, Me.Menu_Eventuais_Selecao, Me.Menu_Eventuais_TunelTempo, Me.Menu_Eventuais_VT_Valores, Me.Menu_Eventuais_Transferencia, Me.Menu_Eventuais_RotinasAnuais})
        Me.Menu_Eventuais.Text = "&2- Eventuais"
        '
        'Menu_Eventuais_FERIAS
        '
        Me.Menu_Eventuais_FERIAS.Index = 0
        Me.Menu_Eventuais_FERIAS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_FERIAS_INFORMANDO, Me.Menu_Eventuais_FERIAS_AVISO, Me.Menu_Eventuais_FERIAS_MOV, Me.Menu_Eventuais_FERIAS_CALCULO, Me.Menu_Eventuais_FERIAS_RECIBO, Me.Menu_Eventuais_FERIAS_RELATORIOS, Me.Menu_Eventuais_FERIAS_AJUSTES, Me.Menu_Eventuais_FERIAS_Adiantamento, Me.Menu_Eventuais_FERIAS_CANCELANDO, Me.Menu_Eventuais_FERIAS_Autenticacao})
        Me.Menu_Eventuais_FERIAS.Text = "&1- Férias"
        '
        'Menu_Eventuais_FERIAS_INFORMANDO
        '
        Me.Menu_Eventuais_FERIAS_INFORMANDO.Index = 0
        Me.Menu_Eventuais_FERIAS_INFORMANDO.RadioCheck = True
        Me.Menu_Eventuais_FERIAS_INFORMANDO.Text = "1- Informando as Férias"
        '
        'Menu_Eventuais_FERIAS_AVISO
        '
        Me.Menu_Eventuais_FERIAS_AVISO.Index = 1
        Me.Menu_Eventuais_FERIAS_AVISO.Text = "2- Emissão do Aviso de Férias"
        '
        'Menu_Eventuais_FERIAS_MOV
        '
        Me.Menu_Eventuais_FERIAS_MOV.Index = 2
        Me.Menu_Eventuais_FERIAS_MOV.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_FERIAS_MOV_Inclusao, Me.Menu_Eventuais_FERIAS_MOV_Alteracao})
        Me.Menu_Eventuais_FERIAS_MOV.Text = "3- Movimento Extra"
        '
        'Menu_Eventuais_FERIAS_MOV_Inclusao
        '
        Me.Menu_Eventuais_FERIAS_MOV_Inclusao.Index = 0
        Me.Menu_Eventuais_FERIAS_MOV_Inclusao.Text = "1- Inclusão"
        '
        'Menu_Eventuais_FERIAS_MOV_Alteracao
        '
        Me.Menu_Eventuais_FERIAS_MOV_Alteracao.Index = 1
        Me.Menu_Eventuais_FERIAS_MOV_Alteracao.Text = "2- Alteração/Exclusão/Listagem"
        '
        'Menu_Eventuais_FERIAS_CALCULO
        '
        Me.Menu_Eventuais_FERIAS_CALCULO.Index = 3
        Me.Menu_Eventuais_FERIAS_CALCULO.Text = "4- Cálculo das Férias"
        '
        'Menu_Eventuais_FERIAS_RECIBO
        '
        Me.Menu_Eventuais_FERIAS_RECIBO.Index = 4
        Me.Menu_Eventuais_FERIAS_RECIBO.Text = "5- Emissão do Recibo de Férias"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS.Index = 5
        Me.Menu_Eventuais_FERIAS_RELATORIOS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias, Me.Menu_Eventuais_FERIAS_RELATORIOS_Vencidas, Me.Menu_Eventuais_FERIAS_RELATORIOS_Provisao, Me.Menu_Eventuais_FERIAS_RELATORIOS_Extrato, Me.Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento, Me.Menu_Eventuais_FERIAS_RELATORIOS_TotalDias})
        Me.Menu_Eventuais_FERIAS_RELATORIOS.Text = "6- Relatórios sobre Férias"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias.Index = 0
        Me.Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias.Text = "1- Funcionários de Férias"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS_Vencidas
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Vencidas.Index = 1
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Vencidas.Text = "2- Férias Vencidas"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS_Provisao
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Provisao.Index = 2
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Provisao.Text = "3- Provisão de Ferias"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS_Extrato
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Extrato.Index = 3
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Extrato.Text = "4- Extrato de Férias"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento.Index = 4
        Me.Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento.Text = "5- Escalonamento"
        '
        'Menu_Eventuais_FERIAS_RELATORIOS_TotalDias
        '
        Me.Menu_Eventuais_FERIAS_RELATORIOS_TotalDias.Index = 5
        Me.Menu_Eventuais_FERIAS_RELATORIOS_TotalDias.Text = "6- Total Dias (Aquisitivo-Gozado)"
        '
        'Menu_Eventuais_FERIAS_AJUSTES
        '
        Me.Menu_Eventuais_FERIAS_AJUSTES.Index = 6
        Me.Menu_Eventuais_FERIAS_AJUSTES.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS, Me.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO, Me.Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO})
        Me.Menu_Eventuais_FERIAS_AJUSTES.Text = "7- Ajustando Férias"
        '
        'Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS
        '
        Me.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS.Index = 0
        Me.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS.Text = "1- Incluindo Férias Antigas (Datas Apenas)"
        '
        'Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO
        '
        Me.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO.Index = 1
        Me.Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO.Text = "2- Excluindo Férias Antigas (Datas Apenas)"
        '
        'Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO
        '
        Me.Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO.Index = 2
        Me.Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO.Text = "3- Ajustando Periodo Aquisitivo"
        '
        'Menu_Eventuais_FERIAS_Adiantamento
        '
        Me.Menu_Eventuais_FERIAS_Adiantamento.Index = 7
        Me.Menu_Eventuais_FERIAS_Adiantamento.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_FERIAS_Adiantamento_Informar, Me.Menu_Eventuais_FERIAS_Adiantamento_Cancelar, Me.Menu_Eventuais_FERIAS_Adiantamento_Listagem})
        Me.Menu_Eventuais_FERIAS_Adiantamento.Text = "8- Adiantamento p/conta das Férias"
        '
        'Menu_Eventuais_FERIAS_Adiantamento_Informar
        '
        Me.Menu_Eventuais_FERIAS_Adiantamento_Informar.Index = 0
        Me.Menu_Eventuais_FERIAS_Adiantamento_Informar.Text = "1- Informar"
        '
        'Menu_Eventuais_FERIAS_Adiantamento_Cancelar
        '
        Me.Menu_Eventuais_FERIAS_Adiantamento_Cancelar.Index = 1
        Me.Menu_Eventuais_FERIAS_Adiantamento_Cancelar.Text = "2- Cancelar"
        '
        'Menu_Eventuais_FERIAS_Adiantamento_Listagem
        '
        Me.Menu_Eventuais_FERIAS_Adiantamento_Listagem.Index = 2
        Me.Menu_Eventuais_FERIAS_Adiantamento_Listagem.Text = "3- Listagem"
        '
        'Menu_Eventuais_FERIAS_CANCELANDO
        '
        Me.Menu_Eventuais_FERIAS_CANCELANDO.Index = 8
        Me.Menu_Eventuais_FERIAS_CANCELANDO.Text = "9- Cancelando umas Férias"
        '
        'Menu_Eventuais_FERIAS_Autenticacao
        '
        Me.Menu_Eventuais_FERIAS_Autenticacao.Index = 9
        Me.Menu_Eventuais_FERIAS_Autenticacao.Text = "A- Autenticar Férias"
        '
        'Menu_Eventuais_Afasta
        '
        Me.Menu_Eventuais_Afasta.Index = 1
        Me.Menu_Eventuais_Afasta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Afasta_Afasta_Retorno, Me.Menu_Eventuais_Afasta_Afasta, Me.Menu_Eventuais_Afasta_Retorno, Me.Menu_Eventuais_Afasta_Listagem, Me.Menu_Eventuais_Afasta_Cancelando, Me.Menu_Eventuais_Afasta_AlteraData, Me.Menu_Eventuais_Afasta_Trocar_P3_P1})
        Me.Menu_Eventuais_Afasta.Text = "&2- Afastamentos"
        '
        'Menu_Eventuais_Afasta_Afasta_Retorno
        '
        Me.Menu_Eventuais_Afasta_Afasta_Retorno.Index = 0
        Me.Menu_Eventuais_Afasta_Afasta_Retorno.Text = "1- Informando AFASTAMENTO com RETORNO"
        '
        'Menu_Eventuais_Afasta_Afasta
        '
        Me.Menu_Eventuais_Afasta_Afasta.Index = 1
        Me.Menu_Eventuais_Afasta_Afasta.Text = "2- Informando apenas AFASTAMENTO"
        '
        'Menu_Eventuais_Afasta_Retorno
        '
        Me.Menu_Eventuais_Afasta_Retorno.Index = 2
        Me.Menu_Eventuais_Afasta_Retorno.Text = "3- Informando apenas RETORNO"
        '
        'Menu_Eventuais_Afasta_Listagem
        '
        Me.Menu_Eventuais_Afasta_Listagem.Index = 3
        Me.Menu_Eventuais_Afasta_Listagem.Text = "4- Listagem dos Afastamentos"
        '
        'Menu_Eventuais_Afasta_Cancelando
        '
        Me.Menu_Eventuais_Afasta_Cancelando.Index = 4
        Me.Menu_Eventuais_Afasta_Cancelando.Text = "5- Cancelando AFASTAMENTO/RETORNO"
        '
        'Menu_Eventuais_Afasta_AlteraData
        '
        Me.Menu_Eventuais_Afasta_AlteraData.Index = 5
        Me.Menu_Eventuais_Afasta_AlteraData.Text = "&6- Alterar Data Retorno"
        '
        'Menu_Eventuais_Afasta_Trocar_P3_P1
        '
        Me.Menu_Eventuais_Afasta_Trocar_P3_P1.Index = 6
        Me.Menu_Eventuais_Afasta_Trocar_P3_P1.Text = "7- Trocar Afastamento P3 para P1 (+15 dias)"
        '
        'Menu_Eventuais_Rescisao
        '
        Me.Menu_Eventuais_Rescisao.Index = 2
        Me.Menu_Eventuais_Rescisao.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Rescisao_AvisoPrevio, Me.Menu_Eventuais_Rescisao_Informar, Me.Menu_Eventuais_Rescisao_Calcular, Me.Menu_Eventuais_Rescisao_Cancelar, Me.Menu_Eventuais_Rescisao_Imprimir, Me.Menu_Eventuais_Rescisao_Complementar, Me.Menu_Eventuais_Rescisao_TQ_TH, Me.Menu_Eventuais_Rescisao_SeguroDesemprego, Me.Menu_Eventuais_Rescisao_GRRF, Me.Menu_Eventuais_Rescisao_Autenticacao, Me.Menu_Eventuais_Rescisao_INFO, Me.Menu_Eventuais_Rescisao_Simulacao, Me.Menu_Eventuais_Rescisao_SeguroDesemprego_WEB, Me.Menu_Eventuais_Rescisao_HomologNet})
        Me.Menu_Eventuais_Rescisao.Text = "&3- Rescisão"
        '
        'Menu_Eventuais_Rescisao_AvisoPrevio
        '
        Me.Menu_Eventuais_Rescisao_AvisoPrevio.Index = 0
        Me.Menu_Eventuais_Rescisao_AvisoPrevio.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Rescisao_AvisoPrevio_Registro, Me.Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar, Me.Menu_Eventuais_Rescisao_AvisoPrevio_Emissao})
        Me.Menu_Eventuais_Rescisao_AvisoPrevio.Text = "1- Aviso Prévio"
        '
        'Menu_Eventuais_Rescisao_AvisoPrevio_Registro
        '
        Me.Menu_Eventuais_Rescisao_AvisoPrevio_Registro.Index = 0
        Me.Menu_Eventuais_Rescisao_AvisoPrevio_Registro.Text = "1- Registro do Aviso Prévio"
        '
        'Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar
        '
        Me.Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar.Index = 1
        Me.Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar.Text = "2- Cancelar Aviso Prévio"
        '
        'Menu_Eventuais_Rescisao_AvisoPrevio_Emissao
        '
        Me.Menu_Eventuais_Rescisao_AvisoPrevio_Emissao.Index = 2
        Me.Menu_Eventuais_Rescisao_AvisoPrevio_Emissao.Text = "3- Emissão do Aviso Prévio"
        '
        'Menu_Eventuais_Rescisao_Informar
        '
        Me.Menu_Eventuais_Rescisao_Informar.Index = 1
        Me.Menu_Eventuais_Rescisao_Informar.Text = "2- Informar Rescisão"
        '
        'Menu_Eventuais_Rescisao_Calcular
        '
        Me.Menu_Eventuais_Rescisao_Calcular.Index = 2
        Me.Menu_Eventuais_Rescisao_Calcular.Text = "3- Calcular Rescisão"
        '
        'Menu_Eventuais_Rescisao_Cancelar
        '
        Me.Menu_Eventuais_Rescisao_Cancelar.Index = 3
        Me.Menu_Eventuais_Rescisao_Cancelar.Text = "4- Cancelar Rescisão"
        '
        'Menu_Eventuais_Rescisao_Imprimir
        '
        Me.Menu_Eventuais_Rescisao_Imprimir.Index = 4
        Me.Menu_Eventuais_Rescisao_Imprimir.Text = "5- Imprimir Rescisões"
        '
        'Menu_Eventuais_Rescisao_Complementar
        '
        Me.Menu_Eventuais_Rescisao_Complementar.Index = 5
        Me.Menu_Eventuais_Rescisao_Complementar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Rescisao_Complementar_Informar, Me.Menu_Eventuais_Rescisao_Complementar_Apagar, Me.Menu_Eventuais_Rescisao_Complementar_Imprimir, Me.Menu_Eventuais_Rescisao_Complementar_Listagem})
        Me.Menu_Eventuais_Rescisao_Complementar.Text = "6- Rescisão Complementar"
        '
        'Menu_Eventuais_Rescisao_Complementar_Informar
        '
        Me.Menu_Eventuais_Rescisao_Complementar_Informar.Index = 0
        Me.Menu_Eventuais_Rescisao_Complementar_Informar.Text = "1- Informar/Calcular"
        '
        'Menu_Eventuais_Rescisao_Complementar_Apagar
        '
        Me.Menu_Eventuais_Rescisao_Complementar_Apagar.Index = 1
        Me.Menu_Eventuais_Rescisao_Complementar_Apagar.Text = "2- Apagar"
        '
        'Menu_Eventuais_Rescisao_Complementar_Imprimir
        '
        Me.Menu_Eventuais_Rescisao_Complementar_Imprimir.Index = 2
        Me.Menu_Eventuais_Rescisao_Complementar_Imprimir.Text = "3- Imprimir uma Complementar"
        '
        'Menu_Eventuais_Rescisao_Complementar_Listagem
        '
        Me.Menu_Eventuais_Rescisao_Complementar_Listagem.Index = 3
        Me.Menu_Eventuais_Rescisao_Complementar_Listagem.Text = "4- Listagem "
        '
        'Menu_Eventuais_Rescisao_TQ_TH
        '
        Me.Menu_Eventuais_Rescisao_TQ_TH.Index = 6
        Me.Menu_Eventuais_Rescisao_TQ_TH.Text = "7- Imprimir TQRCT ou THRCT"
        '
        'Menu_Eventuais_Rescisao_SeguroDesemprego
        '
        Me.Menu_Eventuais_Rescisao_SeguroDesemprego.Index = 7
        Me.Menu_Eventuais_Rescisao_SeguroDesemprego.Text = "8- Emissão do Seguro Desemprego"
        '
        'Menu_Eventuais_Rescisao_GRRF
        '
        Me.Menu_Eventuais_Rescisao_GRRF.Index = 8
        Me.Menu_Eventuais_Rescisao_GRRF.Text = "9- GRRF - Arquivo para Caixa"
        '
        'Menu_Eventuais_Rescisao_Autenticacao
        '
        Me.Menu_Eventuais_Rescisao_Autenticacao.Index = 9
        Me.Menu_Eventuais_Rescisao_Autenticacao.Text = "A- Autenticar Rescisão"
        '
        'Menu_Eventuais_Rescisao_INFO
        '
        Me.Menu_Eventuais_Rescisao_INFO.Index = 10
        Me.Menu_Eventuais_Rescisao_INFO.Text = "I- Informações Adicional"
        '
        'Menu_Eventuais_Rescisao_Simulacao
        '
        Me.Menu_Eventuais_Rescisao_Simulacao.Index = 11
        Me.Menu_Eventuais_Rescisao_Simulacao.Text = "S- Simulação (Relatório)"
        '
        'Menu_Eventuais_Rescisao_SeguroDesemprego_WEB
        '
        Me.Menu_Eventuais_Rescisao_SeguroDesemprego_WEB.Index = 12
        Me.Menu_Eventuais_Rescisao_SeguroDesemprego_WEB.Text = "W- Seguro Desemprego WEB"
        '
        'Menu_Eventuais_Rescisao_HomologNet
        '
        Me.Menu_Eventuais_Rescisao_HomologNet.Index = 13
        Me.Menu_Eventuais_Rescisao_HomologNet.Text = "H- HomologNet (em Teste)"
        Me.Menu_Eventuais_Rescisao_HomologNet.Visible = False
        '
        'Menu_Eventuais_Salarios
        '
        Me.Menu_Eventuais_Salarios.Index = 3
        Me.Menu_Eventuais_Salarios.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Salarios_Individual, Me.Menu_Eventuais_Salarios_Grupo, Me.Menu_Eventuais_Salarios_Valor_Valor, Me.Menu_Eventuais_Salarios_CBO, Me.Menu_Eventuais_Salarios_FichaReg, Me.Menu_Eventuais_Salarios_Listagem, Me.Menu_Eventuais_Salarios_Guardar, Me.Menu_Eventuais_Salarios_Voltar_Guardados})
        Me.Menu_Eventuais_Salarios.Text = "&4- Salários"
        '
        'Menu_Eventuais_Salarios_Individual
        '
        Me.Menu_Eventuais_Salarios_Individual.Index = 0
        Me.Menu_Eventuais_Salarios_Individual.Text = "1- Alteração Individual"
        '
        'Menu_Eventuais_Salarios_Grupo
        '
        Me.Menu_Eventuais_Salarios_Grupo.Index = 1
        Me.Menu_Eventuais_Salarios_Grupo.Text = "2- Alteração em Grupo"
        '
        'Menu_Eventuais_Salarios_Valor_Valor
        '
        Me.Menu_Eventuais_Salarios_Valor_Valor.Index = 2
        Me.Menu_Eventuais_Salarios_Valor_Valor.Text = "3- Alteração Valor - Valor"
        '
        'Menu_Eventuais_Salarios_CBO
        '
        Me.Menu_Eventuais_Salarios_CBO.Index = 3
        Me.Menu_Eventuais_Salarios_CBO.Text = "4- Alteração pela CBO"
        '
        'Menu_Eventuais_Salarios_FichaReg
        '
        Me.Menu_Eventuais_Salarios_FichaReg.Index = 4
        Me.Menu_Eventuais_Salarios_FichaReg.Text = "5- Informação Apenas para Ficha de Registro"
        '
        'Menu_Eventuais_Salarios_Listagem
        '
        Me.Menu_Eventuais_Salarios_Listagem.Index = 5
        Me.Menu_Eventuais_Salarios_Listagem.Text = "6- Listagem dos Salários"
        '
        'Menu_Eventuais_Salarios_Guardar
        '
        Me.Menu_Eventuais_Salarios_Guardar.Index = 6
        Me.Menu_Eventuais_Salarios_Guardar.Text = "7- Guardar Salários Atuais"
        Me.Menu_Eventuais_Salarios_Guardar.Visible = False
        '
        'Menu_Eventuais_Salarios_Voltar_Guardados
        '
        Me.Menu_Eventuais_Salarios_Voltar_Guardados.Index = 7
        Me.Menu_Eventuais_Salarios_Voltar_Guardados.Text = "8- Voltar Salários Guardados"
        Me.Menu_Eventuais_Salarios_Voltar_Guardados.Visible = False
        '
        'Menu_Eventuais_Cipa
        '
        Me.Menu_Eventuais_Cipa.Index = 4
        Me.Menu_Eventuais_Cipa.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Cipa_Informar, Me.Menu_Eventuais_Cipa_Cancelar, Me.Menu_Eventuais_Cipa_Listagem})
        Me.Menu_Eventuais_Cipa.Text = "&5- Cipa"
        '
        'Menu_Eventuais_Cipa_Informar
        '
        Me.Menu_Eventuais_Cipa_Informar.Index = 0
        Me.Menu_Eventuais_Cipa_Informar.Text = "1- Informar Mandato"
        '
        'Menu_Eventuais_Cipa_Cancelar
        '
        Me.Menu_Eventuais_Cipa_Cancelar.Index = 1
        Me.Menu_Eventuais_Cipa_Cancelar.Text = "2- Cancelar Mandato"
        '
        'Menu_Eventuais_Cipa_Listagem
        '
        Me.Menu_Eventuais_Cipa_Listagem.Index = 2
        Me.Menu_Eventuais_Cipa_Listagem.Text = "3- Listagem CIPA"
        '
        'Menu_Eventuais_Faltas
        '
        Me.Menu_Eventuais_Faltas.Index = 5
        Me.Menu_Eventuais_Faltas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Faltas_Informar, Me.Menu_Eventuais_Faltas_Cancelar, Me.Menu_Eventuais_Faltas_Listagem})
        Me.Menu_Eventuais_Faltas.Text = "&6- Faltas"
        '
        'Menu_Eventuais_Faltas_Informar
        '
        Me.Menu_Eventuais_Faltas_Informar.Index = 0
        Me.Menu_Eventuais_Faltas_Informar.Text = "1- Informar"
        '
        'Menu_Eventuais_Faltas_Cancelar
        '
        Me.Menu_Eventuais_Faltas_Cancelar.Index = 1
        Me.Menu_Eventuais_Faltas_Cancelar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Faltas_Cancelar_Apagar, Me.Menu_Eventuais_Faltas_Cancelar_Justificar})
        Me.Menu_Eventuais_Faltas_Cancelar.Text = "2- Cancelar"
        '
        'Menu_Eventuais_Faltas_Cancelar_Apagar
        '
        Me.Menu_Eventuais_Faltas_Cancelar_Apagar.Index = 0
        Me.Menu_Eventuais_Faltas_Cancelar_Apagar.Text = "1- Apagar Falta"
        '
        'Menu_Eventuais_Faltas_Cancelar_Justificar
        '
        Me.Menu_Eventuais_Faltas_Cancelar_Justificar.Index = 1
        Me.Menu_Eventuais_Faltas_Cancelar_Justificar.Text = "2- Justificar Falta Lançada"
        '
        'Menu_Eventuais_Faltas_Listagem
        '
        Me.Menu_Eventuais_Faltas_Listagem.Index = 2
        Me.Menu_Eventuais_Faltas_Listagem.Text = "3- Listagem"
        '
        'Menu_Eventuais_Advertencias
        '
        Me.Menu_Eventuais_Advertencias.Index = 6
        Me.Menu_Eventuais_Advertencias.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Advertencias_Informar, Me.Menu_Eventuais_Advertencias_Cancelar, Me.Menu_Eventuais_Advertencias_Listagem, Me.Menu_Eventuais_Advertencias_Imprimir1})
        Me.Menu_Eventuais_Advertencias.Text = "&7- Advertencias"
        '
        'Menu_Eventuais_Advertencias_Informar
        '
        Me.Menu_Eventuais_Advertencias_Informar.Index = 0
        Me.Menu_Eventuais_Advertencias_Informar.Text = "1- Informar"
        '
        'Menu_Eventuais_Advertencias_Cancelar
        '
        Me.Menu_Eventuais_Advertencias_Cancelar.Index = 1
        Me.Menu_Eventuais_Advertencias_Cancelar.Text = "2- Cancelar"
        '
        'Menu_Eventuais_Advertencias_Listagem
        '
        Me.Menu_Eventuais_Advertencias_Listagem.Index = 2
        Me.Menu_Eventuais_Advertencias_Listagem.Text = "3- Listagem"
        '
        'Menu_Eventuais_Advertencias_Imprimir1
        '
        Me.Menu_Eventuais_Advertencias_Imprimir1.Index = 3
        Me.Menu_Eventuais_Advertencias_Imprimir1.Text = "4- Imprimir 1 Advertencia"
        '
        'Menu_Eventuais_Suspensoes
        '
        Me.Menu_Eventuais_Suspensoes.Index = 7
        Me.Menu_Eventuais_Suspensoes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Suspensoes_Informar, Me.Menu_Eventuais_Suspensoes_Cancelar, Me.Menu_Eventuais_Suspensoes_Listagem, Me.Menu_Eventuais_Suspensao_Imprimir1})
        Me.Menu_Eventuais_Suspensoes.Text = "&8- Suspensões"
        '
        'Menu_Eventuais_Suspensoes_Informar
        '
        Me.Menu_Eventuais_Suspensoes_Informar.Index = 0
        Me.Menu_Eventuais_Suspensoes_Informar.Text = "1- Informar"
        '
        'Menu_Eventuais_Suspensoes_Cancelar
        '
        Me.Menu_Eventuais_Suspensoes_Cancelar.Index = 1
        Me.Menu_Eventuais_Suspensoes_Cancelar.Text = "2- Cancelar"
        '
        'Menu_Eventuais_Suspensoes_Listagem
        '
        Me.Menu_Eventuais_Suspensoes_Listagem.Index = 2
        Me.Menu_Eventuais_Suspensoes_Listagem.Text = "3- Listagem"
        '
        'Menu_Eventuais_Suspensao_Imprimir1
        '
        Me.Menu_Eventuais_Suspensao_Imprimir1.Index = 3
        Me.Menu_Eventuais_Suspensao_Imprimir1.Text = "4- Imprimir 1 Suspensão"
        '
        'Menu_Eventuais_CONDICOES
        '
        Me.Menu_Eventuais_CONDICOES.Index = 8
        Me.Menu_Eventuais_CONDICOES.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Condicoes_Incluir, Me.Menu_Eventuais_Condicoes_Finalizar, Me.Menu_Eventuais_Condicoes_Excluir, Me.Menu_Eventuais_Condicoes_Listagem})
        Me.Menu_Eventuais_CONDICOES.Text = "9- Condições Diferenciadas de Trabalho"
        '
        'Menu_Eventuais_Condicoes_Incluir
        '
        Me.Menu_Eventuais_Condicoes_Incluir.Index = 0
        Me.Menu_Eventuais_Condicoes_Incluir.Text = "1- Incluir"
        '
        'Menu_Eventuais_Condicoes_Finalizar
        '
        Me.Menu_Eventuais_Condicoes_Finalizar.Index = 1
        Me.Menu_Eventuais_Condicoes_Finalizar.Text = "2- Finalizar"
        '
        'Menu_Eventuais_Condicoes_Excluir
        '
        Me.Menu_Eventuais_Condicoes_Excluir.Index = 2
        Me.Menu_Eventuais_Condicoes_Excluir.Text = "3- Excluir"
        '
        'Menu_Eventuais_Condicoes_Listagem
        '
        Me.Menu_Eventuais_Condicoes_Listagem.Index = 3
        Me.Menu_Eventuais_Condicoes_Listagem.Text = "4- Listagem"
        '
        'Menu_Eventuais_ASO
        '
        Me.Menu_Eventuais_ASO.Index = 9
        Me.Menu_Eventuais_ASO.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_ASO_Incluir, Me.Menu_Eventuais_ASO_Excluir, Me.Menu_Eventuais_ASO_Lista_Exames, Me.Menu_Eventuais_ASO_Lista_Vencimentos})
        Me.Menu_Eventuais_ASO.Text = "A- ASO = Atestado de Saude Ocupacional"
        '
        'Menu_Eventuais_ASO_Incluir
        '
        Me.Menu_Eventuais_ASO_Incluir.Index = 0
        Me.Menu_Eventuais_ASO_Incluir.Text = "1- Incluir"
        '
        'Menu_Eventuais_ASO_Excluir
        '
        Me.Menu_Eventuais_ASO_Excluir.Index = 1
        Me.Menu_Eventuais_ASO_Excluir.Text = "3- Excluir"
        '
        'Menu_Eventuais_ASO_Lista_Exames
        '
        Me.Menu_Eventuais_ASO_Lista_Exames.Index = 2
        Me.Menu_Eventuais_ASO_Lista_Exames.Text = "4- Listagem dos Exames"
        '
        'Menu_Eventuais_ASO_Lista_Vencimentos
        '
        Me.Menu_Eventuais_ASO_Lista_Vencimentos.Index = 3
        Me.Menu_Eventuais_ASO_Lista_Vencimentos.Text = "5- Listagem dos Vencimentos"
        '
        'Menu_Eventuais_Texto
        '
        Me.Menu_Eventuais_Texto.Index = 10
        Me.Menu_Eventuais_Texto.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Texto_Inclusao, Me.Menu_Eventuais_Texto_Alteracao, Me.Menu_Eventuais_Texto_Exclusao, Me.Menu_Eventuais_Texto_Copiar_para_Novo, Me.Menu_Eventuais_Texto_Imprimir})
        Me.Menu_Eventuais_Texto.Text = "&C- Contratos / Textos"
        '
        'Menu_Eventuais_Texto_Inclusao
        '
        Me.Menu_Eventuais_Texto_Inclusao.Index = 0
        Me.Menu_Eventuais_Texto_Inclusao.Text = "&1- Incluir um novo Contrato/Texto"
        '
        'Menu_Eventuais_Texto_Alteracao
        '
        Me.Menu_Eventuais_Texto_Alteracao.Index = 1
        Me.Menu_Eventuais_Texto_Alteracao.Text = "&2- Alterar um Contrato/Texto Existente"
        '
        'Menu_Eventuais_Texto_Exclusao
        '
        Me.Menu_Eventuais_Texto_Exclusao.Index = 2
        Me.Menu_Eventuais_Texto_Exclusao.Text = "&3- Excluir um Contrato/Texto Existente"
        '
        'Menu_Eventuais_Texto_Copiar_para_Novo
        '
        Me.Menu_Eventuais_Texto_Copiar_para_Novo.Index = 3
        Me.Menu_Eventuais_Texto_Copiar_para_Novo.Text = "7- Copiar um Texto Existente para um Novo"
        '
        'Menu_Eventuais_Texto_Imprimir
        '
        Me.Menu_Eventuais_Texto_Imprimir.Index = 4
        Me.Menu_Eventuais_Texto_Imprimir.Text = "&9- Imprimir um Contrato/Texto"
        '
        'Menu_Eventuais_Diversos
        '
        Me.Menu_Eventuais_Diversos.Index = 11
        Me.Menu_Eventuais_Diversos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Diversos_TrocarMatricula})
        Me.Menu_Eventuais_Diversos.Text = "D- Diversos"
        '
        'Menu_Eventuais_Diversos_TrocarMatricula
        '
        Me.Menu_Eventuais_Diversos_TrocarMatricula.Index = 0
        Me.Menu_Eventuais_Diversos_TrocarMatricula.Text = "T - Trocar a Matricula de um Funcionário"
        '
        'Menu_Eventuais_Estabilidade
        '
        Me.Menu_Eventuais_Estabilidade.Index = 12
        Me.Menu_Eventuais_Estabilidade.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Estabilidade_Incluir, Me.Menu_Eventuais_Estabilidade_Finalizar, Me.Menu_Eventuais_Estabilidade_Excluir, Me.Menu_Eventuais_Estabilidade_Listagem})
        Me.Menu_Eventuais_Estabilidade.Text = "E- Estabilidade"
        '
        'Menu_Eventuais_Estabilidade_Incluir
        '
        Me.Menu_Eventuais_Estabilidade_Incluir.Index = 0
        Me.Menu_Eventuais_Estabilidade_Incluir.Text = "1 - Incluir Estabilidade"
        '
        'Menu_Eventuais_Estabilidade_Finalizar
        '
        Me.Menu_Eventuais_Estabilidade_Finalizar.Index = 1
        Me.Menu_Eventuais_Estabilidade_Finalizar.Text = "2- Finalizar Estabilidade"
        '
        'Menu_Eventuais_Estabilidade_Excluir
        '
        Me.Menu_Eventuais_Estabilidade_Excluir.Index = 2
        Me.Menu_Eventuais_Estabilidade_Excluir.Text = "3- Excluir uma Estabilidade"
        '
        'Menu_Eventuais_Estabilidade_Listagem
        '
        Me.Menu_Eventuais_Estabilidade_Listagem.Index = 3
        Me.Menu_Eventuais_Estabilidade_Listagem.Text = "5- Listagem das Estabilidades"
        '
        'Menu_Eventuais_Esocial_Processos
        '
        Me.Menu_Eventuais_Esocial_Processos.Index = 13
        Me.Menu_Eventuais_Esocial_Processos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Esocial_Processos_Incluir, Me.Menu_Eventuais_Esocial_Processos_Alterar, Me.Menu_Eventuais_Esocial_Processos_Excluir, Me.Menu_Eventuais_Esocial_Processos_Listagem})
        Me.Menu_Eventuais_Esocial_Processos.Text = "F- Processos"
        '
        'Menu_Eventuais_Esocial_Processos_Incluir
        '
        Me.Menu_Eventuais_Esocial_Processos_Incluir.Index = 0
        Me.Menu_Eventuais_Esocial_Processos_Incluir.Text = "1- Incluir Processo"
        '
        'Menu_Eventuais_Esocial_Processos_Alterar
        '
        Me.Menu_Eventuais_Esocial_Processos_Alterar.Index = 1
        Me.Menu_Eventuais_Esocial_Processos_Alterar.Text = "2- Alterar um Processo"
        '
        'Menu_Eventuais_Esocial_Processos_Excluir
        '
        Me.Menu_Eventuais_Esocial_Processos_Excluir.Index = 2
        Me.Menu_Eventuais_Esocial_Processos_Excluir.Text = "3- Excluir Processos"
        '
        'Menu_Eventuais_Esocial_Processos_Listagem
        '
        Me.Menu_Eventuais_Esocial_Processos_Listagem.Index = 3
        Me.Menu_Eventuais_Esocial_Processos_Listagem.Text = "4- Listagem dos Processos"
        '
        'Menu_Eventuais_Esocial_Processos_Trabalhistas
        '
        Me.Menu_Eventuais_Esocial_Processos_Trabalhistas.Index = 14
        Me.Menu_Eventuais_Esocial_Processos_Trabalhistas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir})
        Me.Menu_Eventuais_Esocial_Processos_Trabalhistas.Text = "G- Processos Trabalhistas - eSocial s2500"
        '
        'Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir
        '
        Me.Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir.Index = 0
        Me.Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir.Text = "1- Incluir Novo Processo"
        '
        'Menu_Eventuais_AdicionalTempoServico
        '
        Me.Menu_Eventuais_AdicionalTempoServico.Index = 15
        Me.Menu_Eventuais_AdicionalTempoServico.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_AdicionalTempoServico_Registro, Me.Menu_Eventuais_AdicionalTempoServico_Formula})
        Me.Menu_Eventuais_AdicionalTempoServico.Text = "?- Adicional Tempo Serviço"
        Me.Menu_Eventuais_AdicionalTempoServico.Visible = False
        '
        'Menu_Eventuais_AdicionalTempoServico_Registro
        '
        Me.Menu_Eventuais_AdicionalTempoServico_Registro.Index = 0
        Me.Menu_Eventuais_AdicionalTempoServico_Registro.Text = "1- Registro do Adicional Tempo Serviço"
        '
        'Menu_Eventuais_AdicionalTempoServico_Formula
        '
        Me.Menu_Eventuais_AdicionalTempoServico_Formula.Index = 1
        Me.Menu_Eventuais_AdicionalTempoServico_Formula.Text = "2- Fórmula da Base do Adicional Tempo Serviço"
        '
        'Menu_Eventuais_Trab_Intermitente
        '
        Me.Menu_Eventuais_Trab_Intermitente.Index = 16
        Me.Menu_Eventuais_Trab_Intermitente.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Trab_Intermitente_Registro, Me.Menu_Eventuais_Trab_Intermitente_Listagem})
        Me.Menu_Eventuais_Trab_Intermitente.Text = "&I- Trabalho Intermitente"
        '
        'Menu_Eventuais_Trab_Intermitente_Registro
        '
        Me.Menu_Eventuais_Trab_Intermitente_Registro.Index = 0
        Me.Menu_Eventuais_Trab_Intermitente_Registro.Text = "1- Registro da Convocação"
        '
        'Menu_Eventuais_Trab_Intermitente_Listagem
        '
        Me.Menu_Eventuais_Trab_Intermitente_Listagem.Index = 1
        Me.Menu_Eventuais_Trab_Intermitente_Listagem.Text = "5- Listagem das Convocações"
        '
        'Menu_Eventuais_Agente_Nocivo
        '
        Me.Menu_Eventuais_Agente_Nocivo.Index = 17
        Me.Menu_Eventuais_Agente_Nocivo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_AG_Nocivo_Incluir, Me.Menu_Eventuais_AG_Nocivo_Fechar, Me.Menu_Eventuais_AG_Nocivo_Excluir, Me.Menu_Eventuais_AG_Nocivo_Listagem})
        Me.Menu_Eventuais_Agente_Nocivo.Text = "L- Agentes Nocivos (eSocial) - Local Trabalho"
        '
        'Menu_Eventuais_AG_Nocivo_Incluir
        '
        Me.Menu_Eventuais_AG_Nocivo_Incluir.Index = 0
        Me.Menu_Eventuais_AG_Nocivo_Incluir.Text = "1- Incluir"
        '
        'Menu_Eventuais_AG_Nocivo_Fechar
        '
        Me.Menu_Eventuais_AG_Nocivo_Fechar.Enabled = False
        Me.Menu_Eventuais_AG_Nocivo_Fechar.Index = 1
        Me.Menu_Eventuais_AG_Nocivo_Fechar.Text = "2- Fechar"
        '
        'Menu_Eventuais_AG_Nocivo_Excluir
        '
        Me.Menu_Eventuais_AG_Nocivo_Excluir.Index = 2
        Me.Menu_Eventuais_AG_Nocivo_Excluir.Text = "3- Excluir"
        '
        'Menu_Eventuais_AG_Nocivo_Listagem
        '
        Me.Menu_Eventuais_AG_Nocivo_Listagem.Index = 3
        Me.Menu_Eventuais_AG_Nocivo_Listagem.Text = "5- Listagem"
        '
        'Menu_Eventuais_NF_SEFIP
        '
        Me.Menu_Eventuais_NF_SEFIP.Index = 18
        Me.Menu_Eventuais_NF_SEFIP.Text = "&N- Notas Fiscais - SEFIP"
        Me.Menu_Eventuais_NF_SEFIP.Visible = False
        '
        'Menu_Eventuais_PPP
        '
        Me.Menu_Eventuais_PPP.Index = 19
        Me.Menu_Eventuais_PPP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_PPP_LocalTrabalho, Me.Menu_Eventuais_PPP_Responsavel_Tecnico})
        Me.Menu_Eventuais_PPP.Text = "&P- PPP"
        Me.Menu_Eventuais_PPP.Visible = False
        '
        'Menu_Eventuais_PPP_LocalTrabalho
        '
        Me.Menu_Eventuais_PPP_LocalTrabalho.Index = 0
        Me.Menu_Eventuais_PPP_LocalTrabalho.Text = "1- Informações do PPP sobre o Local de Trabalho"
        Me.Menu_Eventuais_PPP_LocalTrabalho.Visible = False
        '
        'Menu_Eventuais_PPP_Responsavel_Tecnico
        '
        Me.Menu_Eventuais_PPP_Responsavel_Tecnico.Index = 1
        Me.Menu_Eventuais_PPP_Responsavel_Tecnico.Text = "2- Informações do PPP sobre Responsável Tecnico"
        Me.Menu_Eventuais_PPP_Responsavel_Tecnico.Visible = False
        '
        'Menu_Eventuais_EPI
        '
        Me.Menu_Eventuais_EPI.Index = 20
        Me.Menu_Eventuais_EPI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_EPI_Cadastro, Me.Menu_Eventuais_EPI_Registro, Me.Menu_Eventuais_EPI_Relatorios})
        Me.Menu_Eventuais_EPI.Text = "Q- EPI - E&quipamentos de Proteção Individual"
        '
        'Menu_Eventuais_EPI_Cadastro
        '
        Me.Menu_Eventuais_EPI_Cadastro.Index = 0
        Me.Menu_Eventuais_EPI_Cadastro.Text = "1- Cadastro de EPI"
        '
        'Menu_Eventuais_EPI_Registro
        '
        Me.Menu_Eventuais_EPI_Registro.Index = 1
        Me.Menu_Eventuais_EPI_Registro.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_EPI_Registro_Registro, Me.Menu_Eventuais_EPI_Registro_Cancelamento, Me.Menu_Eventuais_EPI_Registro_Retorno, Me.Menu_Eventuais_EPI_Registro_Recibo})
        Me.Menu_Eventuais_EPI_Registro.Text = "2- Registro da Entrega de EPI"
        '
        'Menu_Eventuais_EPI_Registro_Registro
        '
        Me.Menu_Eventuais_EPI_Registro_Registro.Index = 0
        Me.Menu_Eventuais_EPI_Registro_Registro.Text = "1- Registro da Entrega"
        '
        'Menu_Eventuais_EPI_Registro_Cancelamento
        '
        Me.Menu_Eventuais_EPI_Registro_Cancelamento.Index = 1
        Me.Menu_Eventuais_EPI_Registro_Cancelamento.Text = "2- Cancelamento da Entrega"
        '
        'Menu_Eventuais_EPI_Registro_Retorno
        '
        Me.Menu_Eventuais_EPI_Registro_Retorno.Index = 2
        Me.Menu_Eventuais_EPI_Registro_Retorno.Text = "3- Devolução do EPI"
        '
        'Menu_Eventuais_EPI_Registro_Recibo
        '
        Me.Menu_Eventuais_EPI_Registro_Recibo.Index = 3
        Me.Menu_Eventuais_EPI_Registro_Recibo.Text = "5- Recibo da Entrega"
        '
        'Menu_Eventuais_EPI_Relatorios
        '
        Me.Menu_Eventuais_EPI_Relatorios.Index = 2
        Me.Menu_Eventuais_EPI_Relatorios.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário})
        Me.Menu_Eventuais_EPI_Relatorios.Text = "3- Relatórios"
        '
        'Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário
        '
        Me.Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário.Index = 0
        Me.Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário.Text = "1- EPIs por Funcionário"
        '
        'Menu_Eventuais_Treina
        '
        Me.Menu_Eventuais_Treina.Index = 21
        Me.Menu_Eventuais_Treina.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Treina_Cursos, Me.Menu_Eventuais_Treina_Treina, Me.Menu_Eventuais_Relatorios})
        Me.Menu_Eventuais_Treina.Text = "R- Treinamentos"
        '
        'Menu_Eventuais_Treina_Cursos
        '
        Me.Menu_Eventuais_Treina_Cursos.Index = 0
        Me.Menu_Eventuais_Treina_Cursos.Text = "1- Cadastro dos Cursos"
        '
        'Menu_Eventuais_Treina_Treina
        '
        Me.Menu_Eventuais_Treina_Treina.Index = 1
        Me.Menu_Eventuais_Treina_Treina.Text = "2- Registro de Treinamento"
        '
        'Menu_Eventuais_Relatorios
        '
        Me.Menu_Eventuais_Relatorios.Index = 2
        Me.Menu_Eventuais_Relatorios.Text = "3- Relatórios"
        '
        'Menu_Eventuais_Selecao
        '
        Me.Menu_Eventuais_Selecao.Index = 22
        Me.Menu_Eventuais_Selecao.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_Selecao_Limpar, Me.Menu_Eventuais_Selecao_Selecao})
        Me.Menu_Eventuais_Selecao.Text = "S- Seleção de Funcionários"
        '
        'Menu_Eventuais_Selecao_Limpar
        '
        Me.Menu_Eventuais_Selecao_Limpar.Index = 0
        Me.Menu_Eventuais_Selecao_Limpar.Text = "1- Limpar Todas as Seleções"
        '
        'Menu_Eventuais_Selecao_Selecao
        '
        Me.Menu_Eventuais_Selecao_Selecao.Index = 1
        Me.Menu_Eventuais_Selecao_Selecao.Text = "2- Selecionar Funcionários"
        '
        'Menu_Eventuais_TunelTempo
        '
        Me.Menu_Eventuais_TunelTempo.Index = 23
        Me.Menu_Eventuais_TunelTempo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_TunelTempo_HOJE, Me.Menu_Eventuais_TunelTempo_Ir_para_Data})
        Me.Menu_Eventuais_TunelTempo.Text = "T- Tunel do Tempo"
        '
        'Menu_Eventuais_TunelTempo_HOJE
        '
        Me.Menu_Eventuais_TunelTempo_HOJE.Index = 0
        Me.Menu_Eventuais_TunelTempo_HOJE.Text = "1- Voltar para HOJE"
        '
        'Menu_Eventuais_TunelTempo_Ir_para_Data
        '
        Me.Menu_Eventuais_TunelTempo_Ir_para_Data.Index = 1
        Me.Menu_Eventuais_TunelTempo_Ir_para_Data.Text = "2- Ir para Final desta Folha"
        '
        'Menu_Eventuais_VT_Valores
        '
        Me.Menu_Eventuais_VT_Valores.Index = 24
        Me.Menu_Eventuais_VT_Valores.Text = "&V- Vale Transporte (Valores)"
        '
        'Menu_Eventuais_Transferencia
        '
        Me.Menu_Eventuais_Transferencia.Index = 25
        Me.Menu_Eventuais_Transferencia.Text = "&X- Transferencia de Funcionários entre Empresas"
        '
        'Menu_Eventuais_RotinasAnuais
        '
        Me.Menu_Eventuais_RotinasAnuais.Index = 26
        Me.Menu_Eventuais_RotinasAnuais.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_RotinasAnuais_DIRF, Me.Menu_Eventuais_RotinasAnuais_RAIS, Me.Menu_Eventuais_RotinasAnuais_Ficha_IRRF})
        Me.Menu_Eventuais_RotinasAnuais.Text = "Z- Rotinas Anuais"
        '
        'Menu_Eventuais_RotinasAnuais_DIRF
        '
        Me.Menu_Eventuais_RotinasAnuais_DIRF.Index = 0
        Me.Menu_Eventuais_RotinasAnuais_DIRF.Text = "1- DIRF"
        '
        'Menu_Eventuais_RotinasAnuais_RAIS
        '
        Me.Menu_Eventuais_RotinasAnuais_RAIS.Index = 1
        Me.Menu_Eventuais_RotinasAnuais_RAIS.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Eventuais_RotinasAnuais_RAIS_Gravacao, Me.Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria})
        Me.Menu_Eventuais_RotinasAnuais_RAIS.Text = "2- RAIS"
        Me.Menu_Eventuais_RotinasAnuais_RAIS.Visible = False
        '
        'Menu_Eventuais_RotinasAnuais_RAIS_Gravacao
        '
        Me.Menu_Eventuais_RotinasAnuais_RAIS_Gravacao.Index = 0
        Me.Menu_Eventuais_RotinasAnuais_RAIS_Gravacao.Text = "1 - Gravação do Arquivo para o GDRAIS"
        '
        'Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria
        '
        Me.Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria.Index = 1
        Me.Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria.Text = "2- Multa Rescisória - Listagem"
        '
        'Menu_Eventuais_RotinasAnuais_Ficha_IRRF
        '
        Me.Menu_Eventuais_RotinasAnuais_Ficha_IRRF.Index = 2
        Me.Menu_Eventuais_RotinasAnuais_Ficha_IRRF.Text = "3- Ficha Anual do IRRF"
        '
        'Menu_Movimento
        '
        Me.Menu_Movimento.Index = 2
        Me.Menu_Movimento.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Mov_Inclusao, Me.Menu_Mov_Alteracao, Me.Menu_Mov_Transferencia, Me.Menu_Mov_OutrasFontes, Me.Menu_Mov_Gerador, Me.Menu_Mov_NF_Tomador, Me.Menu_Mov_13Adianta, Me.Menu_Mov_DissidioDiferenca, Me.Menu_Mov_Importar_PIS, Me.Menu_Mov_Importar, Me.Menu_Mov_ImportarEspecial, Me.Menu_Mov_Diversos})
        Me.Menu_Movimento.Text = "&3- Movimento"
        '
        'Menu_Mov_Inclusao
        '
        Me.Menu_Mov_Inclusao.Index = 0
        Me.Menu_Mov_Inclusao.Text = "1- Inclusão"
        '
        'Menu_Mov_Alteracao
        '
        Me.Menu_Mov_Alteracao.Index = 1
        Me.Menu_Mov_Alteracao.Text = "2- Alteração/Exclusão/Listagem"
        '
        'Menu_Mov_Transferencia
        '
        Me.Menu_Mov_Transferencia.Index = 2
        Me.Menu_Mov_Transferencia.Text = "3- Transferencia"
        '
        'Menu_Mov_OutrasFontes
        '
        Me.Menu_Mov_OutrasFontes.Index = 3
        Me.Menu_Mov_OutrasFontes.Text = "4- Outras Fontes"
        '
        'Menu_Mov_Gerador
        '
        Me.Menu_Mov_Gerador.Index = 4
        Me.Menu_Mov_Gerador.Text = "5- Gerador de Movimento"
        Me.Menu_Mov_Gerador.Visible = False
        '
        'Menu_Mov_NF_Tomador
        '
        Me.Menu_Mov_NF_Tomador.Index = 5
        Me.Menu_Mov_NF_Tomador.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Mov_NF_Tomador_Inclusao_Valor, Me.Menu_Mov_NF_Tomador_ValorCompensar, Me.Menu_Mov_NF_Tomador_Listagem, Me.Menu_Mov_NF_Tomador_Importar})
        Me.Menu_Mov_NF_Tomador.Text = "6- NF de Tomadores"
        '
        'Menu_Mov_NF_Tomador_Inclusao_Valor
        '
        Me.Menu_Mov_NF_Tomador_Inclusao_Valor.Index = 0
        Me.Menu_Mov_NF_Tomador_Inclusao_Valor.Text = "1- Inclusão dos Valores"
        '
        'Menu_Mov_NF_Tomador_ValorCompensar
        '
        Me.Menu_Mov_NF_Tomador_ValorCompensar.Index = 1
        Me.Menu_Mov_NF_Tomador_ValorCompensar.Text = "2- Valor a Compensar"
        '
        'Menu_Mov_NF_Tomador_Listagem
        '
        Me.Menu_Mov_NF_Tomador_Listagem.Index = 2
        Me.Menu_Mov_NF_Tomador_Listagem.Text = "5- Listagem dos Valores"
        '
        'Menu_Mov_NF_Tomador_Importar
        '
        Me.Menu_Mov_NF_Tomador_Importar.Index = 3
        Me.Menu_Mov_NF_Tomador_Importar.Text = "6- Importar Prefeitura"
        '
        'Menu_Mov_13Adianta
        '
        Me.Menu_Mov_13Adianta.Index = 6
        Me.Menu_Mov_13Adianta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Mov_13Adianta_Informar, Me.Menu_Mov_13Adianta_Cancelar, Me.Menu_Mov_13Adianta_Listagem})
        Me.Menu_Mov_13Adianta.Text = "7- Adiantamento por Conta 13 Salario"
        '
        'Menu_Mov_13Adianta_Informar
        '
        Me.Menu_Mov_13Adianta_Informar.Index = 0
        Me.Menu_Mov_13Adianta_Informar.Text = "1- Informar"
        '
        'Menu_Mov_13Adianta_Cancelar
        '
        Me.Menu_Mov_13Adianta_Cancelar.Index = 1
        Me.Menu_Mov_13Adianta_Cancelar.Text = "2- Cancelar"
        '
        'Menu_Mov_13Adianta_Listagem
        '
        Me.Menu_Mov_13Adianta_Listagem.Index = 2
        Me.Menu_Mov_13Adianta_Listagem.Text = "3- Listagem"
        '
        'Menu_Mov_DissidioDiferenca
        '
        Me.Menu_Mov_DissidioDiferenca.Index = 7
        Me.Menu_Mov_DissidioDiferenca.Text = "D- Dissídio - Diferença"
        '
        'Menu_Mov_Importar_PIS
        '
        Me.Menu_Mov_Importar_PIS.Index = 8
        Me.Menu_Mov_Importar_PIS.Text = "P- Importar Crédito do PIS"
        '
        'Menu_Mov_Importar
        '
        Me.Menu_Mov_Importar.Index = 9
        Me.Menu_Mov_Importar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Mov_Importar_Importar, Me.Menu_Mov_Importar_Cancelar_Ultima, Me.Menu_Mov_Importar_Layout})
        Me.Menu_Mov_Importar.Text = "I- Importar Movimento"
        '
        'Menu_Mov_Importar_Importar
        '
        Me.Menu_Mov_Importar_Importar.Index = 0
        Me.Menu_Mov_Importar_Importar.Text = "1- Importar"
        '
        'Menu_Mov_Importar_Cancelar_Ultima
        '
        Me.Menu_Mov_Importar_Cancelar_Ultima.Index = 1
        Me.Menu_Mov_Importar_Cancelar_Ultima.Text = "2- Apagar a Importação"
        '
        'Menu_Mov_Importar_Layout
        '
        Me.Menu_Mov_Importar_Layout.Index = 2
        Me.Menu_Mov_Importar_Layout.Text = "3- Layout de Importação"
        '
        'Menu_Mov_ImportarEspecial
        '
        Me.Menu_Mov_ImportarEspecial.Index = 10
        Me.Menu_Mov_ImportarEspecial.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Mov_ImportarEspecial_MadisRefeitorio, Me.Menu_Mov_ImportarEspecial_EscalaMP, Me.Menu_Mov_ImportarEspecial_Comissao, Me.Menu_Mov_ImportarEspecial_PontoPalas2021, Me.Menu_Mov_ImportarEspecial_PontoMais, Me.Menu_Mov_ImportarEspecial_Coral_CI_Lojas, Me.Menu_Mov_ImportarEspecial_HBR, Me.Menu_Mov_ImportarEspecial_PE_Cesta})
        Me.Menu_Mov_ImportarEspecial.Text = "E- Importações Especiais"
        '
        'Menu_Mov_ImportarEspecial_MadisRefeitorio
        '
        Me.Menu_Mov_ImportarEspecial_MadisRefeitorio.Index = 0
        Me.Menu_Mov_ImportarEspecial_MadisRefeitorio.Text = "1- Refeitório Madis"
        '
        'Menu_Mov_ImportarEspecial_EscalaMP
        '
        Me.Menu_Mov_ImportarEspecial_EscalaMP.Index = 1
        Me.Menu_Mov_ImportarEspecial_EscalaMP.Text = "2- Escala MP"
        '
        'Menu_Mov_ImportarEspecial_Comissao
        '
        Me.Menu_Mov_ImportarEspecial_Comissao.Index = 2
        Me.Menu_Mov_ImportarEspecial_Comissao.Text = "3- Pelo CPF (Comissão/Farmacia)"
        '
        'Menu_Mov_ImportarEspecial_PontoPalas2021
        '
        Me.Menu_Mov_ImportarEspecial_PontoPalas2021.Index = 3
        Me.Menu_Mov_ImportarEspecial_PontoPalas2021.Text = "4- Ponto Palas 2021"
        '
        'Menu_Mov_ImportarEspecial_PontoMais
        '
        Me.Menu_Mov_ImportarEspecial_PontoMais.Index = 4
        Me.Menu_Mov_ImportarEspecial_PontoMais.Text = "5- PontoMais"
        '
        'Menu_Mov_ImportarEspecial_Coral_CI_Lojas
        '
        Me.Menu_Mov_ImportarEspecial_Coral_CI_Lojas.Index = 5
        Me.Menu_Mov_ImportarEspecial_Coral_CI_Lojas.Text = "6- Mov CI "
        '
        'Menu_Mov_ImportarEspecial_HBR
        '
        Me.Menu_Mov_ImportarEspecial_HBR.Index = 6
        Me.Menu_Mov_ImportarEspecial_HBR.Text = "7- Mov HBR"
        '
        'Menu_Mov_ImportarEspecial_PE_Cesta
        '
        Me.Menu_Mov_ImportarEspecial_PE_Cesta.Index = 7
        Me.Menu_Mov_ImportarEspecial_PE_Cesta.Text = "8- PE - Cesta Básica"
        '
        'Menu_Mov_Diversos
        '
        Me.Menu_Mov_Diversos.Index = 11
        Me.Menu_Mov_Diversos.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Mov_Diversos_Troca_9_29})
        Me.Menu_Mov_Diversos.Text = "X- Diversos"
        '
        'Menu_Mov_Diversos_Troca_9_29
        '
        Me.Menu_Mov_Diversos_Troca_9_29.Index = 0
        Me.Menu_Mov_Diversos_Troca_9_29.Text = "1 - Troca Verba 9 por 29"
        '
        'Menu_MovFixo
        '
        Me.Menu_MovFixo.Index = 3
        Me.Menu_MovFixo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_MovFixo_Inclusao, Me.Menu_MovFixo_Exclusao, Me.Menu_MovFixo_Interromper, Me.Menu_MovFixo_Valor, Me.Menu_MovFixo_Listagem})
        Me.Menu_MovFixo.Text = "4- Mov Fixo"
        '
        'Menu_MovFixo_Inclusao
        '
        Me.Menu_MovFixo_Inclusao.Index = 0
        Me.Menu_MovFixo_Inclusao.Text = "1- Inclusão"
        '
        'Menu_MovFixo_Exclusao
        '
        Me.Menu_MovFixo_Exclusao.Index = 1
        Me.Menu_MovFixo_Exclusao.Text = "2- Exclusão"
        '
        'Menu_MovFixo_Interromper
        '
        Me.Menu_MovFixo_Interromper.Index = 2
        Me.Menu_MovFixo_Interromper.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_MovFixo_Interromper_Interromper, Me.Menu_MovFixo_Interromper_Cancelar})
        Me.Menu_MovFixo_Interromper.Text = "3- Interromper"
        '
        'Menu_MovFixo_Interromper_Interromper
        '
        Me.Menu_MovFixo_Interromper_Interromper.Index = 0
        Me.Menu_MovFixo_Interromper_Interromper.Text = "1- Interromper"
        '
        'Menu_MovFixo_Interromper_Cancelar
        '
        Me.Menu_MovFixo_Interromper_Cancelar.Index = 1
        Me.Menu_MovFixo_Interromper_Cancelar.Text = "2- Cancelar Interrupção"
        '
        'Menu_MovFixo_Valor
        '
        Me.Menu_MovFixo_Valor.Index = 3
        Me.Menu_MovFixo_Valor.Text = "4- Alterar Valor"
        '
        'Menu_MovFixo_Listagem
        '
        Me.Menu_MovFixo_Listagem.Index = 4
        Me.Menu_MovFixo_Listagem.Text = "5- Listagem"
        '
        'Menu_Calculo
        '
        Me.Menu_Calculo.Index = 4
        Me.Menu_Calculo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Calculo_Adiantamento, Me.Menu_Calculo_Calculo, Me.Menu_Calculo_Visualiza, Me.Menu_Calculo_Calculo_1Reg, Me.Menu_Calculo_DataPG})
        Me.Menu_Calculo.Text = "5- Cálculo"
        '
        'Menu_Calculo_Adiantamento
        '
        Me.Menu_Calculo_Adiantamento.Index = 0
        Me.Menu_Calculo_Adiantamento.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Calculo_Adiantamento_DataHora, Me.Menu_Calculo_Adiantamento_Calcular, Me.Menu_Calculo_Adiantamento_Apagar, Me.Menu_Calculo_Adiantamento_Lacrar, Me.Menu_Calculo_Adiantamento_Deslacrar, Me.Menu_Calculo_Adiantamento_Listagem, Me.Menu_Calculo_Adiantamento_Recibo, Me.Menu_Calculo_Adiantamento_Alterar, Me.Menu_Calculo_Adiantamento_Autenticar})
        Me.Menu_Calculo_Adiantamento.Text = "1- Adiantamentos"
        '
        'Menu_Calculo_Adiantamento_DataHora
        '
        Me.Menu_Calculo_Adiantamento_DataHora.Index = 0
        Me.Menu_Calculo_Adiantamento_DataHora.Text = "1- Informação sobre Adiantamentos Calculados"
        '
        'Menu_Calculo_Adiantamento_Calcular
        '
        Me.Menu_Calculo_Adiantamento_Calcular.Index = 1
        Me.Menu_Calculo_Adiantamento_Calcular.Text = "2- Calcular Novo Adiantamento"
        '
        'Menu_Calculo_Adiantamento_Apagar
        '
        Me.Menu_Calculo_Adiantamento_Apagar.Index = 2
        Me.Menu_Calculo_Adiantamento_Apagar.Text = "3- Apagar um Adiantamento"
        '
        'Menu_Calculo_Adiantamento_Lacrar
        '
        Me.Menu_Calculo_Adiantamento_Lacrar.Index = 3
        Me.Menu_Calculo_Adiantamento_Lacrar.Text = "4- Lacrar um Adiantamento Pago"
        '
        'Menu_Calculo_Adiantamento_Deslacrar
        '
        Me.Menu_Calculo_Adiantamento_Deslacrar.Index = 4
        Me.Menu_Calculo_Adiantamento_Deslacrar.Text = "5- Deslacrar um Adiantamento"
        '
        'Menu_Calculo_Adiantamento_Listagem
        '
        Me.Menu_Calculo_Adiantamento_Listagem.Index = 5
        Me.Menu_Calculo_Adiantamento_Listagem.Text = "6- Listagem do(s) Adiantamento(s)"
        '
        'Menu_Calculo_Adiantamento_Recibo
        '
        Me.Menu_Calculo_Adiantamento_Recibo.Index = 6
        Me.Menu_Calculo_Adiantamento_Recibo.Text = "7- Recibo do Adiantamento"
        '
        'Menu_Calculo_Adiantamento_Alterar
        '
        Me.Menu_Calculo_Adiantamento_Alterar.Index = 7
        Me.Menu_Calculo_Adiantamento_Alterar.Text = "8- Alterar um Adiatamento Calculado"
        '
        'Menu_Calculo_Adiantamento_Autenticar
        '
        Me.Menu_Calculo_Adiantamento_Autenticar.Index = 8
    End Sub
End Class
