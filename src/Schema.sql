-- Lannelor: the tables of every base, as plain SQL for SQLite (the stand-in for the Access files).
-- SR_BancoDados_2022 reads this file from the program's folder. Each base file (the company base
-- F<client>_<company>.ACCDB, FOLHAFIX_<client>.ACCDB, LANNELORX.ACCDB and the others the code names)
-- gets every table below; the CREATEs run each time a base file is first opened by the program, so a
-- table added here also reaches the files that exist already.
-- Tables and columns are those the code names in its SQL and reads from its rows. Text columns are
-- COLLATE NOCASE, which SR_BancoDados_2022 makes compare as Access did: without regard to case or to
-- trailing spaces. Numbers the code compares or sums are INTEGER (codes, keys, months) or DOUBLE
-- (values, quantities, rates). Dates are text "yyyymmdd", with "0" for none, as the code writes them.
-- acesso, where the code uses it, is the automatic key.
-- Statements end with ";" at the end of a line.

CREATE TABLE IF NOT EXISTS tabbanco (
    banco_nome TEXT COLLATE NOCASE DEFAULT '',
    banco_numero INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabcad (
    situacao TEXT COLLATE NOCASE DEFAULT '',
    registro INTEGER DEFAULT 0,
    empresa INTEGER DEFAULT 0,
    filial TEXT COLLATE NOCASE DEFAULT '',
    filialw TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    nomeresumido TEXT COLLATE NOCASE DEFAULT '',
    tiposal TEXT COLLATE NOCASE DEFAULT '',
    tiposalw TEXT COLLATE NOCASE DEFAULT '',
    localtrabalho INTEGER DEFAULT 0,
    localtrabalhow INTEGER DEFAULT 0,
    centrocusto TEXT COLLATE NOCASE DEFAULT '',
    centrocustow TEXT COLLATE NOCASE DEFAULT '',
    funcao INTEGER DEFAULT 0,
    funcaow INTEGER DEFAULT 0,
    salario DOUBLE DEFAULT 0,
    salariow DOUBLE DEFAULT 0,
    faixasal TEXT COLLATE NOCASE DEFAULT '0',
    faixasalw TEXT COLLATE NOCASE DEFAULT '0',
    periculosidade DOUBLE DEFAULT 0,
    periculosidadew DOUBLE DEFAULT 0,
    insalubridade DOUBLE DEFAULT 0,
    insalubridadew DOUBLE DEFAULT 0,
    riscovida INTEGER DEFAULT 0,
    riscovidaw INTEGER DEFAULT 0,
    datanascimento TEXT COLLATE NOCASE DEFAULT '0',
    dataadmissao TEXT COLLATE NOCASE DEFAULT '0',
    dataats TEXT COLLATE NOCASE DEFAULT '0',
    datademissao TEXT COLLATE NOCASE DEFAULT '0',
    folhademissao INTEGER DEFAULT 0,
    motivodemissao INTEGER DEFAULT 0,
    dataavisoprevio TEXT COLLATE NOCASE DEFAULT '0',
    codigosaque INTEGER DEFAULT 0,
    vinculo INTEGER DEFAULT 0,
    ultfolhacalculada INTEGER DEFAULT 0,
    selecao TEXT COLLATE NOCASE DEFAULT '',
    indicacao TEXT COLLATE NOCASE DEFAULT '',
    ctps_numero TEXT COLLATE NOCASE DEFAULT '',
    ctps_serie TEXT COLLATE NOCASE DEFAULT '',
    ctps_data TEXT COLLATE NOCASE DEFAULT '0',
    ctps_uf TEXT COLLATE NOCASE DEFAULT '',
    grauinstrucao TEXT COLLATE NOCASE DEFAULT '',
    nacionalidade INTEGER DEFAULT 0,
    anochegada INTEGER DEFAULT 0,
    emprego1 TEXT COLLATE NOCASE DEFAULT '',
    cpf TEXT COLLATE NOCASE DEFAULT '',
    pis TEXT COLLATE NOCASE DEFAULT '',
    pis_data TEXT COLLATE NOCASE DEFAULT '0',
    id_num TEXT COLLATE NOCASE DEFAULT '',
    id_orgao TEXT COLLATE NOCASE DEFAULT '',
    id_data TEXT COLLATE NOCASE DEFAULT '0',
    sindicato INTEGER DEFAULT 0,
    sindicatow INTEGER DEFAULT 0,
    nomemae TEXT COLLATE NOCASE DEFAULT '',
    nomepai TEXT COLLATE NOCASE DEFAULT '',
    contsindical TEXT COLLATE NOCASE DEFAULT '',
    id_sindical INTEGER DEFAULT 0,
    sexo TEXT COLLATE NOCASE DEFAULT '',
    raca TEXT COLLATE NOCASE DEFAULT '',
    deficiente INTEGER DEFAULT 0,
    estadocivil TEXT COLLATE NOCASE DEFAULT '',
    peradianta DOUBLE DEFAULT 0,
    peradiantaw DOUBLE DEFAULT 0,
    tituloeleitor TEXT COLLATE NOCASE DEFAULT '',
    cidadenasc TEXT COLLATE NOCASE DEFAULT '',
    estadonasc TEXT COLLATE NOCASE DEFAULT '',
    sangue TEXT COLLATE NOCASE DEFAULT '',
    pat TEXT COLLATE NOCASE DEFAULT '',
    reservista_numero TEXT COLLATE NOCASE DEFAULT '',
    reservista_cat INTEGER DEFAULT 0,
    habmotor_numero TEXT COLLATE NOCASE DEFAULT '',
    habmotor_data TEXT COLLATE NOCASE DEFAULT '0',
    habprofissional TEXT COLLATE NOCASE DEFAULT '',
    horastrab DOUBLE DEFAULT 0,
    horastrabw DOUBLE DEFAULT 0,
    horastrabsemana DOUBLE DEFAULT 0,
    horastrabsemanaw DOUBLE DEFAULT 0,
    horario INTEGER DEFAULT 0,
    horariow INTEGER DEFAULT 0,
    tomador_cnpj TEXT COLLATE NOCASE DEFAULT '',
    tomador_cnpj_tipo TEXT COLLATE NOCASE DEFAULT '',
    tomadorw_cnpj TEXT COLLATE NOCASE DEFAULT '',
    tomadorw_cnpj_tipo TEXT COLLATE NOCASE DEFAULT '',
    banco_numero INTEGER DEFAULT 0,
    banco_agencia TEXT COLLATE NOCASE DEFAULT '',
    banco_agenciadv TEXT COLLATE NOCASE DEFAULT '',
    banco_tipoconta TEXT COLLATE NOCASE DEFAULT '',
    banco_conta TEXT COLLATE NOCASE DEFAULT '',
    banco_contadac TEXT COLLATE NOCASE DEFAULT '',
    banco_contac2 TEXT COLLATE NOCASE DEFAULT '',
    banco_numerow INTEGER DEFAULT 0,
    banco_agenciaw TEXT COLLATE NOCASE DEFAULT '',
    banco_agenciadvw TEXT COLLATE NOCASE DEFAULT '',
    banco_tipocontaw TEXT COLLATE NOCASE DEFAULT '',
    banco_contaw TEXT COLLATE NOCASE DEFAULT '',
    banco_contadacw TEXT COLLATE NOCASE DEFAULT '',
    banco_contac2w TEXT COLLATE NOCASE DEFAULT '',
    esocial_tab01_categoria INTEGER DEFAULT 0,
    esocial_tab01_categoriaw INTEGER DEFAULT 0,
    agentenocivo TEXT COLLATE NOCASE DEFAULT '',
    agentenocivow TEXT COLLATE NOCASE DEFAULT '',
    datatransf TEXT COLLATE NOCASE DEFAULT '0',
    empresatransf INTEGER DEFAULT 0,
    registrotransf INTEGER DEFAULT 0,
    work1s TEXT COLLATE NOCASE DEFAULT '',
    esocial_lote INTEGER DEFAULT 0,
    esocial_recibo TEXT COLLATE NOCASE DEFAULT '',
    work1n INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabcalculo (
    empresa INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    datalacre TEXT COLLATE NOCASE DEFAULT '0',
    horalacre TEXT COLLATE NOCASE DEFAULT '0',
    datacalculo TEXT COLLATE NOCASE DEFAULT '0',
    horacalculo TEXT COLLATE NOCASE DEFAULT '0',
    qtdcalculo INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabcc (
    situacao TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    codigo TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    tomador TEXT COLLATE NOCASE DEFAULT '',
    esocial_tablotacao TEXT COLLATE NOCASE DEFAULT '',
    gps_identificador TEXT COLLATE NOCASE DEFAULT '',
    cnpj_contratante TEXT COLLATE NOCASE DEFAULT '',
    cnpj_proprietario TEXT COLLATE NOCASE DEFAULT '',
    esocial_tabrisco TEXT COLLATE NOCASE DEFAULT '',
    esocial_lote INTEGER DEFAULT 0,
    esocial_recibo TEXT COLLATE NOCASE DEFAULT '',
    gps_cod_pg INTEGER DEFAULT 0,
    familiacc INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabci (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    empresa INTEGER DEFAULT 0,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    cpf TEXT COLLATE NOCASE DEFAULT '',
    nit_pis TEXT COLLATE NOCASE DEFAULT '',
    tipoinscpis_nit TEXT COLLATE NOCASE DEFAULT '',
    cim TEXT COLLATE NOCASE DEFAULT '',
    categoria TEXT COLLATE NOCASE DEFAULT '',
    depir INTEGER DEFAULT 0,
    cbo TEXT COLLATE NOCASE DEFAULT '',
    centrocusto TEXT COLLATE NOCASE DEFAULT '',
    filial TEXT COLLATE NOCASE DEFAULT '',
    filialw TEXT COLLATE NOCASE DEFAULT '',
    datacadastro TEXT COLLATE NOCASE DEFAULT '0',
    datanascimento TEXT COLLATE NOCASE DEFAULT '0',
    sexo TEXT COLLATE NOCASE DEFAULT '',
    grauinstrucao TEXT COLLATE NOCASE DEFAULT '',
    flag TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabcim (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    registro INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    datamov TEXT COLLATE NOCASE DEFAULT '0',
    valor DOUBLE DEFAULT 0,
    valoriss DOUBLE DEFAULT 0,
    valorpensao DOUBLE DEFAULT 0,
    valorinss DOUBLE DEFAULT 0,
    valorir DOUBLE DEFAULT 0,
    historico TEXT COLLATE NOCASE DEFAULT '',
    usuario INTEGER DEFAULT 0,
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    centrocusto TEXT COLLATE NOCASE DEFAULT '',
    filial TEXT COLLATE NOCASE DEFAULT '',
    cpf TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    os INTEGER DEFAULT 0,
    categoria INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabcli_nf (
    cnpj_cpf TEXT COLLATE NOCASE DEFAULT '',
    codcli INTEGER DEFAULT 0,
    descricao_complementar TEXT COLLATE NOCASE DEFAULT '',
    descricao_padrao TEXT COLLATE NOCASE DEFAULT '',
    dia_vencimento INTEGER DEFAULT 0,
    email TEXT COLLATE NOCASE DEFAULT '',
    servico_valor DOUBLE DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabcli_vendas (
    codigocliente INTEGER DEFAULT 0,
    nome TEXT COLLATE NOCASE DEFAULT '',
    pedido INTEGER DEFAULT 0,
    datacompra TEXT COLLATE NOCASE DEFAULT '0',
    qtdempresas INTEGER DEFAULT 0,
    qtdfuncionarios INTEGER DEFAULT 0,
    valor DOUBLE DEFAULT 0,
    mesanofinal TEXT COLLATE NOCASE DEFAULT '',
    copia10 TEXT COLLATE NOCASE DEFAULT '',
    mesescomprados INTEGER DEFAULT 0,
    valor_mes DOUBLE DEFAULT 0,
    consultasano INTEGER DEFAULT 0,
    consultastotais INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabclientes (
    acessos_qtd INTEGER DEFAULT 0,
    cliente_codigo INTEGER DEFAULT 0,
    cliente_nome TEXT COLLATE NOCASE DEFAULT '',
    controle INTEGER DEFAULT 0,
    data_ultimo_acesso TEXT COLLATE NOCASE DEFAULT '0',
    data_ultimo_bk TEXT COLLATE NOCASE DEFAULT '0',
    datacad TEXT COLLATE NOCASE DEFAULT '0',
    datafinal TEXT COLLATE NOCASE DEFAULT '0',
    empresas_qtd INTEGER DEFAULT 0,
    funcionarios_qtd INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabdep (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    registro INTEGER DEFAULT 0,
    nome TEXT COLLATE NOCASE DEFAULT '',
    datanasc TEXT COLLATE NOCASE DEFAULT '0',
    dataentrega TEXT COLLATE NOCASE DEFAULT '0',
    relacao INTEGER DEFAULT 0,
    cartorio TEXT COLLATE NOCASE DEFAULT '',
    numregistro TEXT COLLATE NOCASE DEFAULT '',
    livro TEXT COLLATE NOCASE DEFAULT '',
    folha TEXT COLLATE NOCASE DEFAULT '',
    sexo TEXT COLLATE NOCASE DEFAULT '',
    descir TEXT COLLATE NOCASE DEFAULT '',
    descsf TEXT COLLATE NOCASE DEFAULT '',
    especial TEXT COLLATE NOCASE DEFAULT '',
    datainclusao TEXT COLLATE NOCASE DEFAULT '0',
    horainclusao TEXT COLLATE NOCASE DEFAULT '0',
    cpf TEXT COLLATE NOCASE DEFAULT '',
    id_num TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    pensionista INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabempresas (
    codigo INTEGER DEFAULT 0,
    razaosocial TEXT COLLATE NOCASE DEFAULT '',
    nomefantasia TEXT COLLATE NOCASE DEFAULT '',
    cnpj_tipo TEXT COLLATE NOCASE DEFAULT '',
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    endereco TEXT COLLATE NOCASE DEFAULT '',
    numero TEXT COLLATE NOCASE DEFAULT '',
    complemento TEXT COLLATE NOCASE DEFAULT '',
    cep TEXT COLLATE NOCASE DEFAULT '',
    estado TEXT COLLATE NOCASE DEFAULT '',
    cidade INTEGER DEFAULT 0,
    bairro INTEGER DEFAULT 0,
    ddd TEXT COLLATE NOCASE DEFAULT '',
    fax TEXT COLLATE NOCASE DEFAULT '',
    telefone TEXT COLLATE NOCASE DEFAULT '',
    folhaatual INTEGER DEFAULT 0,
    folhatipo TEXT COLLATE NOCASE DEFAULT '',
    folhaseq INTEGER DEFAULT 0,
    qtdatual INTEGER DEFAULT 0,
    controle INTEGER DEFAULT 0,
    os INTEGER DEFAULT 0,
    adianta_calculado_numero INTEGER DEFAULT 0,
    adianta_calculado_data TEXT COLLATE NOCASE DEFAULT '0',
    adianta_calculado_hora TEXT COLLATE NOCASE DEFAULT '0',
    peradicnot DOUBLE DEFAULT 0,
    perferias3 DOUBLE DEFAULT 0,
    perabono DOUBLE DEFAULT 0,
    gps_fpas INTEGER DEFAULT 0,
    gps_fpasper DOUBLE DEFAULT 0,
    gps_saleduc DOUBLE DEFAULT 0,
    gps_incra DOUBLE DEFAULT 0,
    gps_senai DOUBLE DEFAULT 0,
    gps_sesi DOUBLE DEFAULT 0,
    gps_senac DOUBLE DEFAULT 0,
    gps_sesc DOUBLE DEFAULT 0,
    gps_sebrae DOUBLE DEFAULT 0,
    gps_dpc DOUBLE DEFAULT 0,
    gps_faer DOUBLE DEFAULT 0,
    gps_senar DOUBLE DEFAULT 0,
    gps_sest DOUBLE DEFAULT 0,
    gps_senat DOUBLE DEFAULT 0,
    gps_sesco DOUBLE DEFAULT 0,
    gps_cod_pg INTEGER DEFAULT 0,
    risco DOUBLE DEFAULT 0,
    simples TEXT COLLATE NOCASE DEFAULT '',
    cnae TEXT COLLATE NOCASE DEFAULT '',
    fap_codigo INTEGER DEFAULT 0,
    gps_filantropia DOUBLE DEFAULT 0,
    valor_arredondar_fol DOUBLE DEFAULT 0,
    valor_arredondar_fer DOUBLE DEFAULT 0,
    valor_arredondar_adq DOUBLE DEFAULT 0,
    peradianta TEXT COLLATE NOCASE DEFAULT '',
    pervalet DOUBLE DEFAULT 0,
    esocial_tab08_classetrib TEXT COLLATE NOCASE DEFAULT '',
    per13a TEXT COLLATE NOCASE DEFAULT '',
    rais_cod_municipio TEXT COLLATE NOCASE DEFAULT '',
    pat TEXT COLLATE NOCASE DEFAULT '',
    micro_peq TEXT COLLATE NOCASE DEFAULT '',
    iss DOUBLE DEFAULT 0,
    pis DOUBLE DEFAULT 0,
    dissidio_mes INTEGER DEFAULT 0,
    especieempresa TEXT COLLATE NOCASE DEFAULT '',
    ferias13a TEXT COLLATE NOCASE DEFAULT '',
    esocial_recibo TEXT COLLATE NOCASE DEFAULT '',
    lannelornet TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabesocial (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    id TEXT COLLATE NOCASE DEFAULT '',
    id_origem TEXT COLLATE NOCASE DEFAULT '',
    layout TEXT COLLATE NOCASE DEFAULT '',
    codigo1 INTEGER DEFAULT 0,
    codigo2 TEXT COLLATE NOCASE DEFAULT '',
    resultado TEXT COLLATE NOCASE DEFAULT '',
    flag1 TEXT COLLATE NOCASE DEFAULT '',
    folha INTEGER DEFAULT 0,
    folhatipo TEXT COLLATE NOCASE DEFAULT '',
    datacad TEXT COLLATE NOCASE DEFAULT '0',
    horacad TEXT COLLATE NOCASE DEFAULT '0',
    lote INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabfilial (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    endereco TEXT COLLATE NOCASE DEFAULT '',
    numero TEXT COLLATE NOCASE DEFAULT '',
    complemento TEXT COLLATE NOCASE DEFAULT '',
    bairro INTEGER DEFAULT 0,
    cidade INTEGER DEFAULT 0,
    estado TEXT COLLATE NOCASE DEFAULT '',
    cep TEXT COLLATE NOCASE DEFAULT '',
    esocial_recibo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabfix (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    centrocusto TEXT COLLATE NOCASE DEFAULT '',
    dataadmissao1 TEXT COLLATE NOCASE DEFAULT '0',
    dataadmissao2 TEXT COLLATE NOCASE DEFAULT '0',
    datanascimento1 TEXT COLLATE NOCASE DEFAULT '0',
    datanascimento2 TEXT COLLATE NOCASE DEFAULT '0',
    filial TEXT COLLATE NOCASE DEFAULT '',
    folhaf INTEGER DEFAULT 0,
    folhai INTEGER DEFAULT 0,
    folhaparada INTEGER DEFAULT 0,
    funcao INTEGER DEFAULT 0,
    idade1 INTEGER DEFAULT 0,
    idade2 INTEGER DEFAULT 0,
    localtrabalho INTEGER DEFAULT 0,
    lote INTEGER DEFAULT 0,
    na_rescisao TEXT COLLATE NOCASE DEFAULT '',
    nas_ferias TEXT COLLATE NOCASE DEFAULT '',
    no_mes_admissao TEXT COLLATE NOCASE DEFAULT '',
    parcelas_before INTEGER DEFAULT 0,
    qtd DOUBLE DEFAULT 0,
    registro INTEGER DEFAULT 0,
    salariobase1 DOUBLE DEFAULT 0,
    salariobase2 DOUBLE DEFAULT 0,
    se_afastado TEXT COLLATE NOCASE DEFAULT '',
    sindicato INTEGER DEFAULT 0,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    temposervico1 INTEGER DEFAULT 0,
    temposervico2 INTEGER DEFAULT 0,
    valor DOUBLE DEFAULT 0,
    verba INTEGER DEFAULT 0,
    vinculo INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabfolhas (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    folha INTEGER DEFAULT 0,
    folhatipo TEXT COLLATE NOCASE DEFAULT '',
    folhaseq INTEGER DEFAULT 0,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    calculo_qtd INTEGER DEFAULT 0,
    lacre_numero INTEGER DEFAULT 0,
    lacre_data TEXT COLLATE NOCASE DEFAULT '0',
    lacre_hora TEXT COLLATE NOCASE DEFAULT '0',
    autenticacao TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabfuncao (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    nome TEXT COLLATE NOCASE DEFAULT '',
    cbo TEXT COLLATE NOCASE DEFAULT '',
    salario DOUBLE DEFAULT 0,
    marcador INTEGER DEFAULT 0,
    requisitos TEXT COLLATE NOCASE DEFAULT '',
    atividades TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabgrupousu (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    menu_codigo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabhelpcampo (
    codigo TEXT COLLATE NOCASE DEFAULT '',
    sequencia INTEGER DEFAULT 0,
    texto TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabhelpmenu (
    linha INTEGER DEFAULT 0,
    menu TEXT COLLATE NOCASE DEFAULT '',
    texto TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabhorario (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    horario TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    situacao TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tablog (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    datausu TEXT COLLATE NOCASE DEFAULT '0',
    horausu TEXT COLLATE NOCASE DEFAULT '0',
    usuario INTEGER DEFAULT 0,
    registro INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    menu TEXT COLLATE NOCASE DEFAULT '',
    historico TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tablt (
    codigo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabmemo (
    registro INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    folhaseq INTEGER DEFAULT 0,
    menu TEXT COLLATE NOCASE DEFAULT '',
    linha INTEGER DEFAULT 0,
    texto01 TEXT COLLATE NOCASE DEFAULT '',
    texto02 TEXT COLLATE NOCASE DEFAULT '',
    texto03 TEXT COLLATE NOCASE DEFAULT '',
    texto04 TEXT COLLATE NOCASE DEFAULT '',
    texto05 TEXT COLLATE NOCASE DEFAULT '',
    texto06 TEXT COLLATE NOCASE DEFAULT '',
    texto07 TEXT COLLATE NOCASE DEFAULT '',
    texto08 TEXT COLLATE NOCASE DEFAULT '',
    texto09 TEXT COLLATE NOCASE DEFAULT '',
    texto10 TEXT COLLATE NOCASE DEFAULT '',
    texto11 TEXT COLLATE NOCASE DEFAULT '',
    texto12 TEXT COLLATE NOCASE DEFAULT '',
    texto13 TEXT COLLATE NOCASE DEFAULT '',
    texto14 TEXT COLLATE NOCASE DEFAULT '',
    texto15 TEXT COLLATE NOCASE DEFAULT '',
    texto16 TEXT COLLATE NOCASE DEFAULT '',
    texto17 TEXT COLLATE NOCASE DEFAULT '',
    texto18 TEXT COLLATE NOCASE DEFAULT '',
    texto19 TEXT COLLATE NOCASE DEFAULT '',
    texto20 TEXT COLLATE NOCASE DEFAULT '',
    texto21 TEXT COLLATE NOCASE DEFAULT '',
    texto22 TEXT COLLATE NOCASE DEFAULT '',
    texto23 TEXT COLLATE NOCASE DEFAULT '',
    texto24 TEXT COLLATE NOCASE DEFAULT '',
    texto25 TEXT COLLATE NOCASE DEFAULT '',
    texto26 TEXT COLLATE NOCASE DEFAULT '',
    texto27 TEXT COLLATE NOCASE DEFAULT '',
    texto28 TEXT COLLATE NOCASE DEFAULT '',
    texto29 TEXT COLLATE NOCASE DEFAULT '',
    texto30 TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabmov (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    empresa INTEGER DEFAULT 0,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    registro INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    verba INTEGER DEFAULT 0,
    folhatipo TEXT COLLATE NOCASE DEFAULT '',
    folhaseq INTEGER DEFAULT 0,
    complemento INTEGER DEFAULT 0,
    qtd DOUBLE DEFAULT 0,
    valor DOUBLE DEFAULT 0,
    lote INTEGER DEFAULT 0,
    origem TEXT COLLATE NOCASE DEFAULT '',
    usuario INTEGER DEFAULT 0,
    os INTEGER DEFAULT 0,
    controle INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabparat (
    codigo INTEGER DEFAULT 0,
    descricao TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    nivel INTEGER DEFAULT 0,
    resposta TEXT COLLATE NOCASE DEFAULT '',
    tamanhomaxresposta INTEGER DEFAULT 0
);

CREATE TABLE IF NOT EXISTS tabpensao (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    registro INTEGER DEFAULT 0,
    pensionista_codigo INTEGER DEFAULT 0,
    nome TEXT COLLATE NOCASE DEFAULT '',
    cpf TEXT COLLATE NOCASE DEFAULT '',
    datanascimento TEXT COLLATE NOCASE DEFAULT '0',
    datainicial TEXT COLLATE NOCASE DEFAULT '0',
    datafinal TEXT COLLATE NOCASE DEFAULT '0',
    formula TEXT COLLATE NOCASE DEFAULT '',
    valorfixo DOUBLE DEFAULT 0,
    qtdsm DOUBLE DEFAULT 0,
    perdesconto DOUBLE DEFAULT 0,
    relacionamento TEXT COLLATE NOCASE DEFAULT '',
    centrocusto TEXT COLLATE NOCASE DEFAULT '',
    [13sal] TEXT COLLATE NOCASE DEFAULT '',
    agencia TEXT COLLATE NOCASE DEFAULT '',
    banco TEXT COLLATE NOCASE DEFAULT '',
    conta TEXT COLLATE NOCASE DEFAULT '',
    ferias TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabreg (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    datagravacao TEXT COLLATE NOCASE DEFAULT '0',
    horagravacao TEXT COLLATE NOCASE DEFAULT '0',
    usuario INTEGER DEFAULT 0,
    registro INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    op1 INTEGER DEFAULT 0,
    op2 INTEGER DEFAULT 0,
    data1i TEXT COLLATE NOCASE DEFAULT '0',
    data1f TEXT COLLATE NOCASE DEFAULT '0',
    data2i TEXT COLLATE NOCASE DEFAULT '0',
    data2f TEXT COLLATE NOCASE DEFAULT '0',
    ref1 DOUBLE DEFAULT 0,
    ref2 DOUBLE DEFAULT 0,
    ref3 DOUBLE DEFAULT 0,
    campotxt16 TEXT COLLATE NOCASE DEFAULT '',
    campotxt24 TEXT COLLATE NOCASE DEFAULT '',
    motivo INTEGER DEFAULT 0,
    os INTEGER DEFAULT 0,
    comentario TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    esocial_lote INTEGER DEFAULT 0,
    esocial_recibo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabresp (
    tipo TEXT COLLATE NOCASE DEFAULT '',
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    contato TEXT COLLATE NOCASE DEFAULT '',
    endereco TEXT COLLATE NOCASE DEFAULT '',
    numero TEXT COLLATE NOCASE DEFAULT '',
    complemento TEXT COLLATE NOCASE DEFAULT '',
    bairro TEXT COLLATE NOCASE DEFAULT '',
    cidade TEXT COLLATE NOCASE DEFAULT '',
    estado TEXT COLLATE NOCASE DEFAULT '',
    cep TEXT COLLATE NOCASE DEFAULT '',
    ddd TEXT COLLATE NOCASE DEFAULT '',
    fone TEXT COLLATE NOCASE DEFAULT '',
    email TEXT COLLATE NOCASE DEFAULT '',
    cnpj_tipo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabsind (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    bairro INTEGER DEFAULT 0,
    cidade INTEGER DEFAULT 0,
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    codigo TEXT COLLATE NOCASE DEFAULT '',
    complemento TEXT COLLATE NOCASE DEFAULT '',
    dias_aviso_previo INTEGER DEFAULT 0,
    dissidio_mes INTEGER DEFAULT 0,
    empresa INTEGER DEFAULT 0,
    endereco TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    numero TEXT COLLATE NOCASE DEFAULT '',
    peradianta DOUBLE DEFAULT 0,
    peradicnot DOUBLE DEFAULT 0,
    pervalet DOUBLE DEFAULT 0,
    situacao TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabtab (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    tabela INTEGER DEFAULT 0,
    codigo TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    textomemo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabtabx (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    situacao TEXT COLLATE NOCASE DEFAULT '',
    tabela INTEGER DEFAULT 0,
    codigo TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    textomemo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabtoma (
    situacao TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    cnpj_tipo TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    bairro INTEGER DEFAULT 0,
    cep TEXT COLLATE NOCASE DEFAULT '',
    cidade INTEGER DEFAULT 0,
    complemento TEXT COLLATE NOCASE DEFAULT '',
    endereco TEXT COLLATE NOCASE DEFAULT '',
    estado TEXT COLLATE NOCASE DEFAULT '',
    numero TEXT COLLATE NOCASE DEFAULT '',
    observacoes TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabtotal (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    empresa INTEGER DEFAULT 0,
    registro INTEGER DEFAULT 0,
    folha INTEGER DEFAULT 0,
    folhatipo TEXT COLLATE NOCASE DEFAULT '',
    folhaseq INTEGER DEFAULT 0,
    vinculo INTEGER DEFAULT 0,
    funcao INTEGER DEFAULT 0,
    centrocusto TEXT COLLATE NOCASE DEFAULT '',
    filial TEXT COLLATE NOCASE DEFAULT '',
    tomador TEXT COLLATE NOCASE DEFAULT '',
    agentenocivo TEXT COLLATE NOCASE DEFAULT '',
    flag TEXT COLLATE NOCASE DEFAULT '',
    valor_proventos DOUBLE DEFAULT 0,
    valor_descontos DOUBLE DEFAULT 0,
    valor_liquido DOUBLE DEFAULT 0,
    valor_base_inss1 DOUBLE DEFAULT 0,
    valor_base_inss2 DOUBLE DEFAULT 0,
    valor_base_fgts DOUBLE DEFAULT 0,
    valor_base_fgts_acidente DOUBLE DEFAULT 0,
    valor_fgts DOUBLE DEFAULT 0,
    valor_base_irrf DOUBLE DEFAULT 0,
    valor_dep_irrf DOUBLE DEFAULT 0,
    qtd_dep_irrf INTEGER DEFAULT 0,
    valor_irrf DOUBLE DEFAULT 0,
    valor_inss_retido DOUBLE DEFAULT 0,
    valor_salario DOUBLE DEFAULT 0,
    valor_salario_base DOUBLE DEFAULT 0,
    valor01 DOUBLE DEFAULT 0,
    valor02 DOUBLE DEFAULT 0,
    valor03 DOUBLE DEFAULT 0,
    valor04 DOUBLE DEFAULT 0,
    valor05 DOUBLE DEFAULT 0,
    valor06 DOUBLE DEFAULT 0,
    valor07 DOUBLE DEFAULT 0,
    valor08 DOUBLE DEFAULT 0,
    valor09 DOUBLE DEFAULT 0,
    lacre_numero INTEGER DEFAULT 0,
    pagamento_data TEXT COLLATE NOCASE DEFAULT '0',
    autenticacao TEXT COLLATE NOCASE DEFAULT '',
    esocial_recibo TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabusu (
    cnpj TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabusuario (
    acesso INTEGER PRIMARY KEY AUTOINCREMENT,
    grupo INTEGER DEFAULT 0,
    login TEXT COLLATE NOCASE DEFAULT '',
    nome TEXT COLLATE NOCASE DEFAULT '',
    senha TEXT COLLATE NOCASE DEFAULT '',
    situacao TEXT COLLATE NOCASE DEFAULT '',
    datalimite TEXT COLLATE NOCASE DEFAULT '0'
);

CREATE TABLE IF NOT EXISTS tabvendas (
    codigocliente INTEGER DEFAULT 0,
    nome TEXT COLLATE NOCASE DEFAULT '',
    pedido INTEGER DEFAULT 0,
    datacompra TEXT COLLATE NOCASE DEFAULT '0',
    qtdempresas INTEGER DEFAULT 0,
    qtdfuncionarios INTEGER DEFAULT 0,
    valor DOUBLE DEFAULT 0,
    mesanofinal TEXT COLLATE NOCASE DEFAULT '',
    copia10 TEXT COLLATE NOCASE DEFAULT ''
);

CREATE TABLE IF NOT EXISTS tabverba (
    nomec TEXT COLLATE NOCASE DEFAULT '',
    nomer TEXT COLLATE NOCASE DEFAULT '',
    sinal TEXT COLLATE NOCASE DEFAULT '',
    unidade TEXT COLLATE NOCASE DEFAULT '',
    incidencia TEXT COLLATE NOCASE DEFAULT '',
    empresa INTEGER DEFAULT 0,
    ferias TEXT COLLATE NOCASE DEFAULT '',
    rescisao TEXT COLLATE NOCASE DEFAULT '',
    [13sal] TEXT COLLATE NOCASE DEFAULT '',
    [13sala] TEXT COLLATE NOCASE DEFAULT '',
    receita TEXT COLLATE NOCASE DEFAULT '',
    indicadort TEXT COLLATE NOCASE DEFAULT '',
    codigo INTEGER DEFAULT 0,
    alteracao TEXT COLLATE NOCASE DEFAULT '',
    situacao TEXT COLLATE NOCASE DEFAULT '',
    formula TEXT COLLATE NOCASE DEFAULT '',
    verbasbase TEXT COLLATE NOCASE DEFAULT '',
    percentual DOUBLE DEFAULT 0,
    familia INTEGER DEFAULT 0,
    esocial_tab03 TEXT COLLATE NOCASE DEFAULT '',
    codigoantigo INTEGER DEFAULT 0
);

-- ===================================================================================================
-- SEEDS: plain INSERTs, run once, when a base file is created. A line "-- BASE: <name>" sends the
-- INSERTs after it to that kind of base only: FOLHAnnn (the company bases), folhafix, lannelorx, or the
-- name of another base ("VENDAS-COPIA10", "NF10"); "-- BASE: *" sends them to every base.
-- ===================================================================================================

-- BASE: lannelorx
-- The unregistered install, client 999999 (Frm000's client code; FrmTexto's SENHA999999 turns this row
-- into the client's own number). No licence: no final date, no control number.
INSERT INTO tabclientes (cliente_codigo, cliente_nome, controle, datafinal, empresas_qtd, funcionarios_qtd) VALUES (999999, 'LANNELOR NAO REGISTRADO', 0, '0', 0, 0);
-- The version of each base that Frm200's load compares with Versao_DB (32): tabtabx acesso 999999 in
-- lannelorx, tabtab tabela 999 in folhafix, and the newest tabreg op1 999 of the company base.
INSERT INTO tabtabx (acesso, situacao, tabela, codigo, nome) VALUES (999999, 'A', 0, '32', 'VERSAO DA BASE');

-- BASE: folhafix
-- The first user of a fresh install (Frm000u: login ADMIN, password ADMIN) in a group that may open
-- every menu (menu_codigo 9999, GrupoUsuario_Menu_Liberado).
INSERT INTO tabgrupousu (acesso, situacao, nome, menu_codigo) VALUES (1, 'A', 'ADMINISTRADORES', '9999');
INSERT INTO tabusuario (acesso, grupo, login, nome, senha, situacao) VALUES (1, 1, 'ADMIN', 'ADMINISTRADOR', 'ADMIN', 'A');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 999, '32', 'VERSAO DA BASE');

-- BASE: FOLHAnnn
INSERT INTO tabreg (registro, op1, op2, datagravacao, horagravacao) VALUES (0, 999, 32, '20240224', '0000');

-- =================================================================================================
-- Seed of the payroll calculation (helper calc): the verbas (tabverba, base folhafix) whose codes the
-- calculation, termination and report routines use by number. Layout read by Preenche_Matriz_TabVERBA:
--   incidencia  pos 1 INSS, 2 IRRF, 3 FGTS, 5 PIS  (mVerbas 71, 72, 73, 75)
--   receita     pos 1 deducao previdencia oficial (DIRF 41), 3 pensao alimenticia (DIRF 51),
--               6 IRRF retido (DIRF 31, Calculo_Valor_IRRF)          (mVerbas 101-110)
--   indicadort  pos n = mVerbas 200+n: 3 adiant. 13o, 6 insalubridade, 7 periculosidade, 9 DSR,
--               10 salario familia, 11 adicional noturno, 12 hora extra, 13 13o salario,
--               14 ferias na rescisao, 15 falta                      (mVerbas 201-219)
--   ferias/rescisao/13sal/13sala: SIM, NAO or 12U (average of the last 12 months)
--   percentual  hour verbas: % over the hour (mVerbas 67-69); verbasbase: 4-digit codes (0001 = salary)
-- The INSS, IRRF and salario-familia brackets and the minimum wage are in Preenche_INSS_IRRF
-- (SR_Preenche.INSS_IRRF.vb) by month, so tabtab needs no rows for them.
-- =================================================================================================

-- BASE: folhafix
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (1, 'SALARIO MES', 'SALARIO', '+', 'V', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (2, 'SALARIO PROPORCIONAL (DIAS)', 'SALARIO DIAS', '+', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (3, 'HORAS NORMAIS (HORISTA)', 'HORAS NORMAIS', '+', 'H', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (10, 'SALDO DE SALARIO', 'SALDO SALARIO', '+', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '6000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (12, '13o SALARIO PROPORCIONAL', '13o PROPORCIONAL', '+', 'V', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNSNNNNNN', '0', 'A', '*', '*', 0, 0, '5001', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (13, '13o SALARIO S/ AVISO PREVIO INDENIZ', '13o S/AVISO INDEN', '+', 'V', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNSNNNNNN', '0', 'A', '*', '*', 0, 0, '6001', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (17, '13o SALARIO', '13o SALARIO', '+', 'V', 'SSSNS', 0, 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNSNNNNNN', '0', 'A', '*', '*', 0, 0, '5001', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (18, 'DESCONTO ADIANTAMENTO 13o SALARIO', 'DESC ADIANT 13o', '-', 'V', 'NNNNN', 0, 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNSNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '5504', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (24, 'REPOUSO REMUNERADO HORISTA', 'REPOUSO HORISTA', '+', 'V', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNSNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1002', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (25, 'DSR S/ HORAS EXTRAS', 'DSR S/HORAS EXTRAS', '+', 'V', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNSNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1002', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (26, 'DSR S/ ADICIONAL NOTURNO', 'DSR S/AD NOTURNO', '+', 'V', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNSNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1002', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (27, 'DSR S/ COMISSOES', 'DSR S/COMISSOES', '+', 'V', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNSNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1002', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (28, 'DSR S/ OUTRAS VERBAS', 'DSR S/OUTRAS', '+', 'V', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNSNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1002', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (30, 'ADICIONAL DE INSALUBRIDADE', 'INSALUBRIDADE', '+', 'V', 'SSSNS', 0, 'SIM', 'SIM', 'SIM', 'SIM', 'NNNNNNNNNN', 'NNNNNSNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1202', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (31, 'ADICIONAL DE PERICULOSIDADE', 'PERICULOSIDADE', '+', 'V', 'SSSNS', 0, 'SIM', 'SIM', 'SIM', 'SIM', 'NNNNNNNNNN', 'NNNNNNSNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (32, 'ADICIONAL DE RISCO DE VIDA', 'RISCO DE VIDA', '+', 'V', 'SSSNS', 0, 'SIM', 'SIM', 'SIM', 'SIM', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1099', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (42, '1/3 CONSTITUCIONAL DE FERIAS', '1/3 FERIAS', '+', 'V', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNSNNNNN', '0', 'A', '*', '*', 0, 0, '1022', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (43, 'FERIAS VENCIDAS', 'FERIAS VENCIDAS', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNSNNNNN', '0', 'A', '*', '*', 0, 0, '6007', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (44, 'FERIAS S/ AVISO PREVIO INDENIZADO', 'FERIAS S/AVISO', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNSNNNNN', '0', 'A', '*', '*', 0, 0, '6006', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (49, 'FERIAS PROPORCIONAIS', 'FERIAS PROPORC', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNSNNNNN', '0', 'A', '*', '*', 0, 0, '6006', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (56, '13o SALARIO PROPORCIONAL INTERMITENTE', '13o INTERMITENTE', '+', 'V', 'SSSNS', 0, 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNSNNNNNN', '0', 'A', '*', '*', 0, 0, '5001', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (58, 'FERIAS + 1/3 INTERMITENTE', 'FERIAS INTERMITENTE', '+', 'V', 'SSSNS', 0, 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1020', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (60, 'DESCONTO AVISO PREVIO', 'DESC AVISO PREVIO', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '0', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (61, 'AVISO PREVIO INDENIZADO', 'AVISO PREVIO INDEN', '+', 'V', 'NNSNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '6003', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (62, 'MULTA ART. 477 CLT', 'MULTA ART 477', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '6106', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (63, 'INDENIZACAO ART. 479 CLT', 'INDENIZ ART 479', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '6104', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (64, 'DESCONTO ART. 480 CLT', 'DESCONTO ART 480', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '0', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (69, 'AVISO PREVIO INDENIZADO ADICIONAL', 'AVISO PREVIO ADIC', '+', 'V', 'NNSNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '6003', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (80, 'HORAS EXTRAS 50%', 'HORAS EXTRAS 50%', '+', 'H', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNNNNSNNNNNNN', '0', 'A', '*', '*', 50, 0, '1003', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (81, 'HORAS EXTRAS 100%', 'HORAS EXTRAS 100%', '+', 'H', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNNNNSNNNNNNN', '0', 'A', '*', '*', 100, 0, '1003', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (85, 'ADICIONAL NOTURNO', 'ADICIONAL NOTURNO', '+', 'H', 'SSSNS', 0, '12U', 'SIM', '12U', '12U', 'NNNNNNNNNN', 'NNNNNNNNNNSNNNNNNNN', '0', 'A', '*', '*', 20, 0, '1205', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (90, 'FALTAS', 'FALTAS', '-', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNSNNNN', '0', 'A', '*', '*', 0, 0, '9209', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (91, 'SALARIO FAMILIA', 'SALARIO FAMILIA', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNSNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1409', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (101, 'INSS', 'INSS', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (102, 'INSS ESTAGIARIO/APRENDIZ', 'INSS 102', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (103, 'INSS FERIAS', 'INSS FERIAS', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (104, 'INSS 13o SALARIO RESCISAO', 'INSS 13o RESCISAO', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNSNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (111, 'DESCONTO VALE TRANSPORTE', 'VALE TRANSPORTE', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9216', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (120, 'IRRF', 'IRRF', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNSNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (121, 'IRRF FERIAS', 'IRRF FERIAS', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNSNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (122, 'IRRF 13o SALARIO', 'IRRF 13o SALARIO', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNSNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (139, 'PERDA DO REPOUSO REMUNERADO', 'PERDA REPOUSO', '-', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNSNNNN', '0', 'A', '*', '*', 0, 0, '9209', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (161, 'ADIANTAMENTO SALARIAL', 'ADIANTAMENTO', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9200', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (162, 'ADIANTAMENTO SALARIAL 2', 'ADIANTAMENTO 2', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9200', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (163, 'ADIANTAMENTO SALARIAL 3', 'ADIANTAMENTO 3', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9200', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (165, 'DESCONTO DE ADIANTAMENTO PAGO', 'ADIANTAMENTO PAGO', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9200', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (281, 'PENSAO ALIMENTICIA 1', 'PENSAO ALIMENT 1', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNSNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9213', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (282, 'PENSAO ALIMENTICIA 2', 'PENSAO ALIMENT 2', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNSNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9213', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (283, 'PENSAO ALIMENTICIA 3', 'PENSAO ALIMENT 3', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNSNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9213', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (284, 'PENSAO ALIMENTICIA 4', 'PENSAO ALIMENT 4', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNSNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9213', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (285, 'PENSAO ALIMENTICIA 5', 'PENSAO ALIMENT 5', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNSNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9213', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (9605, 'BASE FGTS REDUZIDA (FOLHAS 13 ANTERIOR)', 'BASE FGTS REDUZIDA', '*', 'V', 'NNNNN', 0, 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '0', 0);

-- =================================================================================================
-- eSocial tables that the first company must choose from (FrmEmpESocial; Teste_Erro_FrmEmpESocial refuses
-- the company while either label still says "Clique"): tabtabx tabela 600 + n, read by
-- Preenche_Matriz_eSocial(n) as "codigo - nome". Tabela 08: classificacao tributaria (2 digits, campotxt16
-- pos 1-2); tabela 90: natureza juridica (5 characters, campotxt16 pos 4-8).
-- =================================================================================================

-- BASE: lannelorx
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '01', 'EMPRESA DO SIMPLES NACIONAL COM TRIBUTACAO PREVIDENCIARIA SUBSTITUIDA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '02', 'EMPRESA DO SIMPLES NACIONAL COM TRIBUTACAO PREVIDENCIARIA NAO SUBSTITUIDA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '03', 'EMPRESA DO SIMPLES NACIONAL COM TRIBUTACAO PREVIDENCIARIA SUBSTITUIDA E NAO SUBSTITUIDA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '04', 'MEI - MICRO EMPREENDEDOR INDIVIDUAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '06', 'AGROINDUSTRIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '07', 'PRODUTOR RURAL PESSOA JURIDICA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '08', 'CONSORCIO SIMPLIFICADO DE PRODUTORES RURAIS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '09', 'ORGAO GESTOR DE MAO DE OBRA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '10', 'ENTIDADE SINDICAL A QUE SE REFERE A LEI 12.023/2009');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '11', 'ASSOCIACAO DESPORTIVA QUE MANTEM CLUBE DE FUTEBOL PROFISSIONAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '13', 'BANCO, CAIXA ECONOMICA, SOCIEDADE DE CREDITO, FINANCIAMENTO E INVESTIMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '14', 'SINDICATOS EM GERAL, EXCETO O DO CODIGO 10');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '21', 'PESSOA FISICA, EXCETO SEGURADO ESPECIAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '22', 'SEGURADO ESPECIAL, INCLUSIVE QUANDO FOR EMPREGADOR DOMESTICO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '60', 'MISSAO DIPLOMATICA OU REPARTICAO CONSULAR DE CARREIRA ESTRANGEIRA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '70', 'EMPRESA DE QUE TRATA O DECRETO 5.436/2005');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '80', 'ENTIDADE BENEFICENTE/ISENTA DE COTAS PATRONAIS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '85', 'ADMINISTRACAO DIRETA, AUTARQUIAS E FUNDACOES PUBLICAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 608, '99', 'PESSOAS JURIDICAS EM GERAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '201-1', 'EMPRESA PUBLICA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '203-8', 'SOCIEDADE DE ECONOMIA MISTA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '204-6', 'SOCIEDADE ANONIMA ABERTA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '205-4', 'SOCIEDADE ANONIMA FECHADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '206-2', 'SOCIEDADE EMPRESARIA LIMITADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '207-0', 'SOCIEDADE EMPRESARIA EM NOME COLETIVO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '208-9', 'SOCIEDADE EMPRESARIA EM COMANDITA SIMPLES');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '209-7', 'SOCIEDADE EMPRESARIA EM COMANDITA POR ACOES');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '212-7', 'SOCIEDADE EM CONTA DE PARTICIPACAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '213-5', 'EMPRESARIO (INDIVIDUAL)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '214-3', 'COOPERATIVA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '215-1', 'CONSORCIO DE SOCIEDADES');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '216-0', 'GRUPO DE SOCIEDADES');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '223-2', 'SOCIEDADE SIMPLES PURA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '224-0', 'SOCIEDADE SIMPLES LIMITADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '225-9', 'SOCIEDADE SIMPLES EM NOME COLETIVO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '226-7', 'SOCIEDADE SIMPLES EM COMANDITA SIMPLES');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '232-1', 'SOCIEDADE UNIPESSOAL DE ADVOCACIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '306-9', 'FUNDACAO PRIVADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 690, '399-9', 'ASSOCIACAO PRIVADA');

-- BASE: lannelorx
-- The help texts of the menu 6 options (FrmHelp through Frm400's ? button, Preenche_Help_MENU).
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-1', 'Folha de Pagamento do mes: proventos, descontos e liquido de cada funcionario, com os totais da folha.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (2, '6-1-1', 'Linhas: 1 classificacao, 5 vinculos, 6 tipo de folha (N, F, R, C), 7 bases e totais, 9 linha para assinatura.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-2', 'Resumo da Folha: totais por verba, liquidos, INSS retido e da empresa (FPAS, RAT e terceiros) e o FGTS do mes.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (2, '6-1-2', 'Linhas: 7 por centro de custo, 8 conferencia das verbas do INSS, 9 conferencia das verbas do FGTS.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-3', 'Contracheques da folha do mes (linha 10: modelo 2016); o botao eMail envia cada contracheque ao funcionario.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-4', 'Relacao dos Liquidos por banco (linha 11: 999 todos, 000 quem recebe no caixa) e tipo (linha 14: 1 folha, 2 ferias, 3 rescisao, T todos).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-5', 'Relacao de n Verbas: digite na linha 10 as verbas (0001 0101 ...) e na linha 12 os totais (01 02 ...).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-D-P', 'DARF do PIS sobre a folha do mes (1% da base do PIS das verbas com incidencia).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-D-I', 'DARF do IRRF retido dos funcionarios no mes (codigo 0561), com o vencimento.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-G-1', 'Mapa de Custo da Folha: proventos, encargos (INSS da empresa, RAT, terceiros e FGTS) e custo total por centro de custo.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-G-2', 'Relacao da Movimentacao Interna do mes.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (2, '6-1-G-2', 'Linhas: 5 filiais, 6 centros de custo, 7 locais de trabalho, 8 funcoes (as movimentacoes de cada tipo marcado no periodo da linha 4).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-9-1-1', 'Conta Corrente de emprestimo interno: mapa analitico.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-9-1-2', 'Conta Corrente de emprestimo interno: extrato de cada funcionario, com os lancamentos e o saldo.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-P', 'Pensionistas: listagem ou recibo da pensao alimenticia descontada na folha.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-1-T', 'Contracheque para o terminal de autoatendimento: banco (linha 5), data da disponibilidade (6) e numero da remessa (7) gravam o arquivo.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-2-1', 'Gerador de Relatorio: escolha um gerador na lista, ou defina um novo com os campos, e imprima.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-2-2', 'Gerador de Arquivo: os campos do gerador escolhido gravados num arquivo texto.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-3', 'Ficha Financeira do ano (linha 5) do funcionario escolhido na linha 2 ou 3: as verbas mes a mes.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-4', 'Listagem Simples dos Funcionarios (linha 5 espaco entre as linhas, 6 situacao).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-5', 'Listagens de Insalubridade, Periculosidade e Risco de Vida dos funcionarios.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-C-E', 'Listagem dos Enderecos dos funcionarios.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-C-V', 'Listagem do Vale Transporte de cada funcionario.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-1', 'Funcionarios admitidos no periodo da folha (linha 4).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-2', 'Funcionarios demitidos no periodo da folha (linha 4).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-3', 'Resumo Anual: as verbas do ano (linha 5) mes a mes.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-4', 'Funcionarios transferidos entre empresas no periodo (linha 4).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-5', 'Admitidos, demitidos, ferias e afastados no periodo da folha.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-6', 'Contratos de experiencia: primeiro vencimento e prorrogacao de cada funcionario.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-8', 'Movimentacao de funcoes, centros de custo ou filiais no periodo (linha 5).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-E-9', 'Movimentacao de filial, centro de custo e local de trabalho no periodo.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-1', 'Formulario de cadastramento do NIS (PIS) na Caixa para os funcionarios sem PIS.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-A', 'Ficha de Apontamento de Presenca: um quadro por dia do periodo para cada funcionario.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-D', 'Declaracao de Dependentes para o IRRF de cada funcionario, para assinatura.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-F', 'Termo de Responsabilidade do Salario-Familia, com os filhos do funcionario.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-V', 'Solicitacao (ou renuncia) do Vale-Transporte, para assinatura do funcionario.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-E-P', 'Etiquetas para o Cartao de Ponto dos funcionarios escolhidos (linhas 2 ou 3).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-E-C-S', 'Etiquetas de anotacao de salario na CTPS.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-E-C-F', 'Etiquetas de anotacao de ferias na CTPS.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-E-C-A', 'Etiquetas de anotacao do aviso previo na CTPS (data projetada e ultimo dia trabalhado).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-F-E-C-G', 'Etiquetas de anotacao de gorjeta na CTPS.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-L', 'LOG: os registros da utilizacao do Lannelor no periodo (linha 4), por usuario (linha 6).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-M', 'Memoria de Calculo do funcionario escolhido na linha 2 (linha 5: folha, ferias ou rescisao).');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-P-1', 'Provisao de Ferias do mes: dias e valores vencidos e proporcionais, com os encargos.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-P-2', 'Provisao do 13o Salario do mes: avos e valores, com os encargos.');
INSERT INTO tabhelpmenu (linha, menu, texto) VALUES (1, '6-R', 'Ficha de Registro do funcionario escolhido.');

-- =================================================================================================
-- eSocial: eSocial table 100 (the layouts, tabtabx 700) of the layout lists of Frm400
-- and Frm300 (FrmList ESOCIAL_100_LAYOUT: the first 4 characters are the layout the routines
-- read); table 121 (tabtabx 721, the situation of a remittance in the listing: R = with receipt);
-- table 20 (tabtabx 620, the street types of the addresses of S-2200/S-2205, numeric codes:
-- Preenche_Matriz_Logadouros pads them to 2 digits).
-- =================================================================================================

-- BASE: lannelorx
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1000', 'INFORMACOES DO EMPREGADOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1005', 'TABELA DE ESTABELECIMENTOS E OBRAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1010', 'TABELA DE RUBRICAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1020', 'TABELA DE LOTACOES TRIBUTARIAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1060', 'TABELA DE AMBIENTES DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1070', 'TABELA DE PROCESSOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1200', 'REMUNERACAO DO TRABALHADOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1210', 'PAGAMENTOS DE RENDIMENTOS DO TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1280', 'INFORMACOES COMPLEMENTARES AOS EVENTOS PERIODICOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1298', 'REABERTURA DOS EVENTOS PERIODICOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '1299', 'FECHAMENTO DOS EVENTOS PERIODICOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2190', 'REGISTRO PRELIMINAR DE TRABALHADOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2200', 'ADMISSAO DE TRABALHADOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2205', 'ALTERACAO DE DADOS CADASTRAIS DO TRABALHADOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2206', 'ALTERACAO DE CONTRATO DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2210', 'COMUNICACAO DE ACIDENTE DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2220', 'MONITORAMENTO DA SAUDE DO TRABALHADOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2230', 'AFASTAMENTO TEMPORARIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2240', 'CONDICOES AMBIENTAIS DO TRABALHO - AGENTES NOCIVOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2298', 'REINTEGRACAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2299', 'DESLIGAMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2300', 'TRABALHADOR SEM VINCULO - INICIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2306', 'TRABALHADOR SEM VINCULO - ALTERACAO CONTRATUAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2399', 'TRABALHADOR SEM VINCULO - TERMINO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2500', 'PROCESSO TRABALHISTA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '2501', 'INFORMACOES DE TRIBUTOS DECORRENTES DE PROCESSO TRABALHISTA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 700, '3000', 'EXCLUSAO DE EVENTOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 721, 'R', 'REMESSAS COM RECIBO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 721, 'T', 'TODAS AS REMESSAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '07', 'ALAMEDA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '08', 'AVENIDA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '14', 'BECO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '30', 'ESTRADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '41', 'LADEIRA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '42', 'LARGO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '60', 'PRACA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '65', 'QUADRA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '74', 'RODOVIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '81', 'RUA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '90', 'TRAVESSA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '97', 'VILA');
-- Eventuais part 1 (vacations, leave, termination): the verba of the vacation days that the vacation
-- calculation (2-1-4, CALCULO_FERIAS) pays with its third (verba 42, which the INSS, IRRF and FGTS
-- take on vacations and not on the termination: indicadort pos 14) and INSS / IRRF 103 / 121.
-- =================================================================================================

-- BASE: folhafix
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (40, 'FERIAS NORMAIS', 'FERIAS', '+', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNSNNNNN', '0', 'A', '*', '0001', 0, 0, '1016', 0);
-- =================================================================================================
-- Reference data: rows the screens read and no screen can make.
-- tabparat (folhafix): the company parameters, mPara1(codigo) by Leitura_TabParaT, listed and changed in
-- 9-1 (FrmPara); empresa 0 = every company, nivel 99 = also asked when a company is included.
-- =================================================================================================

-- BASE: folhafix
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (1, 'FILIAIS: A EMPRESA TRABALHA COM FILIAIS (S/N)', 0, 99, 'N', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (2, 'CENTROS DE CUSTO: A EMPRESA TRABALHA COM CENTROS DE CUSTO (S/N)', 0, 99, 'N', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (3, 'LOCAIS DE TRABALHO: A EMPRESA TRABALHA COM LOCAIS DE TRABALHO (S/N)', 0, 99, 'N', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (4, 'TOMADORES DE SERVICO: A EMPRESA TRABALHA COM TOMADORES (S/N)', 0, 99, 'N', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (7, 'INTEGRACAO CONTABIL: NOME DO SISTEMA CONTABIL (N = SEM INTEGRACAO)', 0, 0, 'N', 20);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (12, 'ESTRUTURA DO CODIGO DO CENTRO DE CUSTO (X E -, EX: X-XX-XXX)', 0, 0, 'XXX', 20);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (20, 'DIAS DO MES: 0 = 30 DIAS EXCETO FEVEREIRO, 2 = DIAS REAIS DO MES', 0, 0, '0', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (21, 'HORAS MENSAIS DOS FUNCIONARIOS (3 DIGITOS CADA, EX: 220)', 0, 0, '220', 30);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (22, 'HORAS SEMANAIS DOS FUNCIONARIOS (2 DIGITOS CADA, EX: 44)', 0, 0, '44', 20);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (23, 'DIA INICIAL DO PERIODO DAS FALTAS (0 = MES DA FOLHA)', 0, 0, '0', 2);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (41, 'ADIANTAMENTOS NO MES: QUANTIDADE (0 A 3, VERBAS 161 A 163)', 0, 0, '1', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (42, 'ADIANTAMENTO DO ADMITIDO NO MES: 0 ZERADO, 1 INTEGRAL, 2 DD INTEGRAL ATE O DIA DD', 0, 0, '0', 4);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (43, 'ADIANTAMENTO COM FERIAS NO MES: 0 ZERADO, 1 INTEGRAL, 2 ZERADO SE EM FERIAS HOJE', 0, 0, '0', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (44, 'ADIANTAMENTO COM AFASTAMENTO NO MES: 0 ZERADO, 1 INTEGRAL, 2 ZERADO SE AFASTADO HOJE', 0, 0, '0', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (51, 'RESCISAO: H = UM DIA DE INTERVALO NA PROJECAO DO AVISO (HORISTA)', 0, 0, 'N', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (61, 'INSALUBRIDADE: PERCENTUAL PADRAO (2 DECIMAIS, 2000 = 20%)', 0, 0, '2000', 4);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (62, 'PERICULOSIDADE: PERCENTUAL PADRAO (2 DECIMAIS, 3000 = 30%)', 0, 0, '3000', 4);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (63, 'RISCO DE VIDA: PERCENTUAL PADRAO (2 DECIMAIS, 3000 = 30%)', 0, 0, '3000', 4);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (72, 'SEFIP: PASTA DO SEFIP.RE (VAZIO = PASTA DO LANNELOR)', 0, 0, '', 60);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (203, 'VALE TRANSPORTE: VERBAS SOMADAS A BASE (4 DIGITOS CADA, 0000 = NENHUMA)', 0, 0, '0000', 40);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (204, 'IRRF MENOR QUE R$ 10,00: DESCONTAR ASSIM MESMO (S/N)', 0, 0, 'N', 1);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (301, 'TIPOS DE SALARIO: M MENSALISTA, H HORISTA, D DIARISTA (UM OU MAIS)', 0, 0, 'M', 3);
INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (401, 'CLASSIFICACAO PADRAO DOS RELATORIOS (1 = NUMERICA)', 0, 0, '1', 2);

-- tabtab tabela 8 (folhafix): the ten verba-name complements that 1-6-5 says are pre-recorded as RESERVADO
-- (EvitaDUP_Menu_FrmTab_Incluir refuses new ones; 2-ALTERAR names them).
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000001', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000002', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000003', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000004', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000005', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000006', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000007', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000008', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000009', 'RESERVADO');
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 8, '000010', 'RESERVADO');
-- tabtab tabela 3 (folhafix): a motive of salary change, the first of the table, that 2-4-1 and 2-4-3 take
-- as their default (1-7-M adds others, coded by their acesso: this row's is 12).
INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 3, '000012', 'REAJUSTE SALARIAL');

-- BASE: lannelorx
-- tabbanco: the banks (Preenche_Matriz_Bancos: Banco Pagador 1-7-P, the bank of 7-1-1 and the employee).
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (1, 'BANCO DO BRASIL S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (33, 'BANCO SANTANDER (BRASIL) S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (41, 'BANCO DO ESTADO DO RIO GRANDE DO SUL');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (70, 'BRB - BANCO DE BRASILIA S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (77, 'BANCO INTER S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (104, 'CAIXA ECONOMICA FEDERAL');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (208, 'BANCO BTG PACTUAL S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (212, 'BANCO ORIGINAL S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (237, 'BANCO BRADESCO S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (260, 'NU PAGAMENTOS S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (336, 'BANCO C6 S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (341, 'ITAU UNIBANCO S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (389, 'BANCO MERCANTIL DO BRASIL S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (422, 'BANCO SAFRA S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (745, 'BANCO CITIBANK S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (748, 'BANCO COOPERATIVO SICREDI S.A.');
INSERT INTO tabbanco (banco_numero, banco_nome) VALUES (756, 'BANCO COOPERATIVO DO BRASIL S.A. - SICOOB');
-- eSocial tabela 10 (tabtabx 610): tipos de lotacao tributaria, the two-digit code FrmCC records.
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '01', 'CLASSIFICACAO DA ATIVIDADE ECONOMICA EXERCIDA PELA PESSOA JURIDICA PARA FINS DE ATRIBUICAO DE CODIGO FPAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '02', 'OBRA DE CONSTRUCAO CIVIL - EMPREITADA PARCIAL OU SUBEMPREITADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '03', 'PESSOA FISICA TOMADORA DE SERVICOS PRESTADOS MEDIANTE CESSAO DE MAO DE OBRA, EXCETO CONTRATANTE DE COOPERATIVA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '04', 'PESSOA JURIDICA TOMADORA DE SERVICOS PRESTADOS MEDIANTE CESSAO DE MAO DE OBRA, EXCETO CONTRATANTE DE COOPERATIVA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '05', 'PESSOA JURIDICA TOMADORA DE SERVICOS PRESTADOS POR COOPERADOS POR INTERMEDIO DE COOPERATIVA DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '06', 'ENTIDADE BENEFICENTE/ISENTA TOMADORA DE SERVICOS PRESTADOS POR COOPERADOS POR INTERMEDIO DE COOPERATIVA DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '07', 'PESSOA FISICA TOMADORA DE SERVICOS PRESTADOS POR COOPERADOS POR INTERMEDIO DE COOPERATIVA DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '08', 'OPERADOR PORTUARIO TOMADOR DE SERVICOS DE TRABALHADORES AVULSOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '09', 'CONTRATANTE DE TRABALHADORES AVULSOS NAO PORTUARIOS POR INTERMEDIO DE SINDICATO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '10', 'EMBARCACAO INSCRITA NO REGISTRO ESPECIAL BRASILEIRO - REB');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '21', 'CLASSIFICACAO DA ATIVIDADE ECONOMICA OU OBRA PROPRIA DE CONSTRUCAO CIVIL DA PESSOA FISICA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '24', 'EMPREGADOR DOMESTICO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '90', 'ATIVIDADES DESENVOLVIDAS NO EXTERIOR POR TRABALHADOR VINCULADO AO REGIME GERAL DE PREVIDENCIA SOCIAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 610, '91', 'ATIVIDADES DESENVOLVIDAS POR TRABALHADOR ESTRANGEIRO VINCULADO A REGIME DE PREVIDENCIA SOCIAL ESTRANGEIRO');
-- eSocial tabela 98 (tabtabx 698): indicativo de desoneracao da folha (FrmEmpESocial, one digit).
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 698, '0', 'NÃO TEM DESONERAÇÃO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 698, '1', 'Empresa enquadrada nos Art 7 a 9 da Lei 12.546/2011');
-- eSocial tabela 101 (tabtabx 701): tpAmb, ambiente de processamento (FrmEmpESocial, one digit, campotxt16 pos 16).
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 701, '1', 'PRODUÇÃO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 701, '2', 'PRODUÇÃO RESTRITA');
-- eSocial tabelas 96 and 104 (tabtabx 696, 704): the ASO's exam type and result (S-2220), as FrmASO takes them and the ASO listing names them.
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 696, '0', 'EXAME ADMISSIONAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 696, '1', 'EXAME PERIODICO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 696, '2', 'EXAME DE RETORNO AO TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 696, '3', 'EXAME DE MUDANCA DE FUNCAO OU DE RISCO OCUPACIONAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 696, '4', 'EXAME DE MONITORACAO PONTUAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 696, '9', 'EXAME DEMISSIONAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 704, '1', 'APTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 704, '2', 'INAPTO');
-- eSocial tabelas 13, 14, 16, 17, 95, 131 and 132 (tabtabx 613, 614, 616, 617, 695, 731, 732): the CAT's lists of
-- FrmAfastaAcidente (S-2210), a short subset of each: the part of the body, the agent, the generating situation
-- and the nature of the injury (9 digits, the first 9 characters its Gravar keeps), the type of place, the
-- doctor's class body (ideOC) and the laterality (one digit).
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '706015000', 'OLHO (INCLUSIVE NERVO OTICO E VISAO)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '753015000', 'ANTEBRACO (ENTRE O PUNHO E O COTOVELO)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '753020000', 'PUNHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '753025000', 'MAO (EXCETO PUNHO OU DEDOS)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '753030000', 'DEDO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '755020000', 'ARTICULACAO DO TORNOZELO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 613, '755025000', 'PE (EXCETO ARTELHOS)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 614, '303005000', 'FERRAMENTA MANUAL SEM FORCA MOTRIZ');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 614, '303065000', 'FORNO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 614, '354000000', 'PISO, PASSAGEM, SUPERFICIE DE TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 616, '200004300', 'IMPACTO DE PESSOA CONTRA OBJETO PARADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 616, '200004600', 'IMPACTO DE PESSOA CONTRA OBJETO EM MOVIMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 616, '200008300', 'IMPACTO SOFRIDO POR PESSOA DE OBJETO QUE CAI');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 616, '200012200', 'QUEDA DE PESSOA COM DIFERENCA DE NIVEL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 616, '200016300', 'QUEDA DE PESSOA EM MESMO NIVEL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702005000', 'ESCORIACAO, ABRASAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702010000', 'CORTE, LACERACAO, FERIDA CONTUSA, PUNCTURA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702015000', 'CONTUSAO, ESMAGAMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702020000', 'DISTENSAO, TORCAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702030000', 'LUXACAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702035000', 'FRATURA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 617, '702055000', 'QUEIMADURA OU ESCALDADURA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '1', 'ESTABELECIMENTO DO EMPREGADOR NO BRASIL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '2', 'ESTABELECIMENTO DO EMPREGADOR NO EXTERIOR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '3', 'ESTABELECIMENTO DE TERCEIROS ONDE O EMPREGADOR PRESTA SERVICOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '4', 'VIA PUBLICA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '5', 'AREA RURAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '6', 'EMBARCACAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 695, '9', 'OUTROS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 731, '1', 'CONSELHO REGIONAL DE MEDICINA - CRM');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 731, '2', 'CONSELHO REGIONAL DE ODONTOLOGIA - CRO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 731, '3', 'REGISTRO DO MINISTERIO DA SAUDE - RMS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 732, '0', 'NAO APLICAVEL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 732, '1', 'ESQUERDA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 732, '2', 'DIREITA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 732, '3', 'AMBAS');
-- eSocial tabelas 126 and 127 (tabtabx 726, 727): the foreigner's screen FrmEstrang (S-2200 / S-2205), a short
-- subset: the country (paisNac, 3 digits, ref1 of tabreg 1/223) and the condition of entry (one digit, ref2).
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '063', 'ARGENTINA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '097', 'BOLIVIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '105', 'BRASIL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '158', 'CHILE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '341', 'HAITI');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '586', 'PARAGUAI');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '607', 'PORTUGAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '845', 'URUGUAI');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 726, '850', 'VENEZUELA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '1', 'REFUGIADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '2', 'SOLICITANTE DE REFUGIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '3', 'PERMANENCIA NO BRASIL EM RAZAO DE REUNIAO FAMILIAR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '4', 'BENEFICIADO PELO ACORDO ENTRE PAISES DO MERCOSUL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '5', 'DEPENDENTE DE AGENTE DIPLOMATICO E/OU CONSULAR DE PAISES COM CONVENIO DE RECIPROCIDADE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '6', 'BENEFICIADO PELO TRATADO DE AMIZADE, COOPERACAO E CONSULTA ENTRE BRASIL E PORTUGAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 727, '7', 'OUTRA CONDICAO');
-- eSocial tabela 24 (tabtabx 624): the accident's code of FrmAfastaAcidente (Gravar keeps its 6 characters;
-- Teste_Erro_FrmAfastaAcidente refuses the CAT while the label still says "Clique"), a short subset.
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 624, '1.0.01', 'LESAO CORPORAL QUE CAUSE A MORTE OU A PERDA OU REDUCAO DA CAPACIDADE PARA O TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 624, '1.0.02', 'PERTURBACAO FUNCIONAL QUE CAUSE A MORTE OU A PERDA OU REDUCAO DA CAPACIDADE PARA O TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 624, '2.0.01', 'DOENCA PROFISSIONAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 624, '2.0.02', 'DOENCA DO TRABALHO');
-- eSocial tabelas 29 and 30 (tabtabx 629, 630): the receita codes of the payments of a labour lawsuit (FrmES2500v,
-- S-2501; Incluir keeps the first 7 characters): contributions (29) and income tax (30), a short subset.
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 629, '108251', 'CP DESCONTADA DO SEGURADO EMPREGADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 629, '113851', 'CP PATRONAL A CARGO DA EMPRESA SOBRE A REMUNERACAO DO SEGURADO EMPREGADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 630, '188951', 'IRRF - RENDIMENTOS RECEBIDOS ACUMULADAMENTE - DECISAO DA JUSTICA DO TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 630, '593656', 'IRRF - DECISAO DA JUSTICA DO TRABALHO');
-- tabtabx 514: the menus a user group can be given (1-9-2, FrmGrupoUSU): nome is the menu's number, the
-- wwTimer3x that GrupoUsuario_Menu_Liberado compares with the group's menu_codigo; textomemo its path.
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000001', '1-1-1', 'Cadastro / Mês/Ano da Folha / Registrar NOVA FOLHA - Normal ou 13o.Salário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000002', '1-1-3', 'Cadastro / Mês/Ano da Folha / Alterar para Outra Folha Apenas Neste Computador (Temporariamente)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000003', '1-1-4', 'Cadastro / Mês/Ano da Folha / Alterar para Outra Folha em Todos os Computadores');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000004', '1-1-5', 'Cadastro / Mês/Ano da Folha / Fechar esta Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000005', '1-1-6', 'Cadastro / Mês/Ano da Folha / Reabrir esta Folha se já estiver Fechada');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000006', '1-1-7', 'Cadastro / Mês/Ano da Folha / Reabrir esta Folha se estiver Apenas Calculada');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000007', '1-1-8', 'Cadastro / Mês/Ano da Folha / Autenticação desta Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000008', '1-2-1', 'Cadastro / Funcionários / Inclusão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000009', '1-2-2', 'Cadastro / Funcionários / Alteração');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000010', '1-2-3', 'Cadastro / Funcionários / Registro Inicial');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000011', '1-2-4-1', 'Cadastro / Funcionários / Mudanças / Funções');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000012', '1-2-4-2', 'Cadastro / Funcionários / Mudanças / Centro de Custo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000013', '1-2-4-3', 'Cadastro / Funcionários / Mudanças / Local de Trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000014', '1-2-4-4', 'Cadastro / Funcionários / Mudanças / Periculosidade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000015', '1-2-4-5', 'Cadastro / Funcionários / Mudanças / Insalubridade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000016', '1-2-4-6', 'Cadastro / Funcionários / Mudanças / Risco de Vida');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000017', '1-2-4-7', 'Cadastro / Funcionários / Mudanças / Faixa Salarial');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000018', '1-2-4-8', 'Cadastro / Funcionários / Mudanças / Agente Nocivo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000019', '1-2-4-9', 'Cadastro / Funcionários / Mudanças / Adiantamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000020', '1-2-4-A', 'Cadastro / Funcionários / Mudanças / Aposentadoria (Registro)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000021', '1-2-4-B', 'Cadastro / Funcionários / Mudanças / Banco: Conta Crédito');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000022', '1-2-4-C', 'Cadastro / Funcionários / Mudanças / Contrato de Experiencia');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000023', '1-2-4-D', 'Cadastro / Funcionários / Mudanças / Data Admissao Especial');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000024', '1-2-4-E', 'Cadastro / Funcionários / Mudanças / Endereço');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000025', '1-2-4-F', 'Cadastro / Funcionários / Mudanças / Filial');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000026', '1-2-4-H', 'Cadastro / Funcionários / Mudanças / Horário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000027', '1-2-4-M', 'Cadastro / Funcionários / Mudanças / Horas Trab Mes');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000028', '1-2-4-P-1', 'Cadastro / Funcionários / Mudanças / Plano de Saúde / Novos Planos MANTENDO os Atuais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000029', '1-2-4-P-2', 'Cadastro / Funcionários / Mudanças / Plano de Saúde / Novos Planos PARANDO os Atuais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000030', '1-2-4-P-8', 'Cadastro / Funcionários / Mudanças / Plano de Saúde / PARANDO os Planos de Saude Atuais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000031', '1-2-4-P-9', 'Cadastro / Funcionários / Mudanças / Plano de Saúde / Listagem Planos incluindo Dependentes');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000032', '1-2-4-R', 'Cadastro / Funcionários / Mudanças / Horas Trab Semana');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000033', '1-2-4-S', 'Cadastro / Funcionários / Mudanças / Sindicato');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000034', '1-2-4-T', 'Cadastro / Funcionários / Mudanças / Tipo de Salário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000035', '1-2-4-V', 'Cadastro / Funcionários / Mudanças / Vale Transporte');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000036', '1-2-5', 'Cadastro / Funcionários / Consulta');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000037', '1-2-6', 'Cadastro / Funcionários / Sagres - Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000038', '1-3-1', 'Cadastro / Dependentes / Cadastramento: Incluir/Alterar/Excluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000039', '1-3-2-1', 'Cadastro / Dependentes / Vincular um Dependente a uma Pensionista / Registrar Vínculo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000040', '1-3-2-2', 'Cadastro / Dependentes / Vincular um Dependente a uma Pensionista / Cancelar Vinculo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000041', '1-3-4', 'Cadastro / Dependentes / Listagem dos Dependentes');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000042', '1-3-5-1', 'Cadastro / Dependentes / Vincular Dependente(s) a um Plano de Saúde / Registrar Vínculo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000043', '1-3-5-2', 'Cadastro / Dependentes / Vincular Dependente(s) a um Plano de Saúde / Cancelar Vínculo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000044', '1-3-5-5', 'Cadastro / Dependentes / Vincular Dependente(s) a um Plano de Saúde / Ficha Financeira dos Descontos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000045', '1-4-1', 'Cadastro / Pensão Alimentícia / Incluindo uma Pensionista Nova');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000046', '1-4-2', 'Cadastro / Pensão Alimentícia / Alterando o Cadastro da Pensionista');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000047', '1-4-3', 'Cadastro / Pensão Alimentícia / Alterando a Fórmula de Cálculo de uma Pensão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000048', '1-4-4', 'Cadastro / Pensão Alimentícia / Fechamento de uma Pensão Alimentícia');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000049', '1-4-5', 'Cadastro / Pensão Alimentícia / Vinculando um Dependente a Pensionista');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000050', '1-4-7', 'Cadastro / Pensão Alimentícia / Listagem das Pensionistas e Pensões');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000051', '1-5-1', 'Cadastro / Contribuinte Individual / Cadastro');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000052', '1-5-2', 'Cadastro / Contribuinte Individual / Movimento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000053', '1-5-3', 'Cadastro / Contribuinte Individual / Outras Rendas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000054', '1-5-4', 'Cadastro / Contribuinte Individual / RPA - Imprimir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000055', '1-6-1', 'Cadastro / Verbas / Cadastramento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000056', '1-6-2', 'Cadastro / Verbas / Desativando');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000057', '1-6-3', 'Cadastro / Verbas / Reativando');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000058', '1-6-4', 'Cadastro / Verbas / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000059', '1-6-5', 'Cadastro / Verbas / Complemento de Nome de Verba');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000060', '1-6-6', 'Cadastro / Verbas / Verba Informativa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000061', '1-7-2', 'Cadastro / Tabelas Auxiliares / Filiais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000062', '1-7-3', 'Cadastro / Tabelas Auxiliares / Centros de Custo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000063', '1-7-4', 'Cadastro / Tabelas Auxiliares / Funções');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000064', '1-7-5', 'Cadastro / Tabelas Auxiliares / Horários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000065', '1-7-6', 'Cadastro / Tabelas Auxiliares / Local de Trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000066', '1-7-7', 'Cadastro / Tabelas Auxiliares / Sindicatos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000067', '1-7-8', 'Cadastro / Tabelas Auxiliares / Feriados');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000068', '1-7-9-1', 'Cadastro / Tabelas Auxiliares / Mensagens no Contracheques / Inclusão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000069', '1-7-9-2', 'Cadastro / Tabelas Auxiliares / Mensagens no Contracheques / Interromper');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000070', '1-7-9-3', 'Cadastro / Tabelas Auxiliares / Mensagens no Contracheques / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000071', '1-7-B', 'Cadastro / Tabelas Auxiliares / Bairros');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000072', '1-7-C', 'Cadastro / Tabelas Auxiliares / Cidades');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000073', '1-7-F', 'Cadastro / Tabelas Auxiliares / Faixas Salariais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000074', '1-7-I', 'Cadastro / Tabelas Auxiliares / Integração Contábil');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000075', '1-7-J', 'Cadastro / Tabelas Auxiliares / Justificativas de Faltas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000076', '1-7-M', 'Cadastro / Tabelas Auxiliares / Motivo de Aumento de Salário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000077', '1-7-P', 'Cadastro / Tabelas Auxiliares / Banco Pagador (Empresa)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000078', '1-7-R', 'Cadastro / Tabelas Auxiliares / Responsável SEFIP/RAIS/DIRF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000079', '1-7-S', 'Cadastro / Tabelas Auxiliares / Plano de Saude');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000080', '1-7-T', 'Cadastro / Tabelas Auxiliares / Tomador de Serviço');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000081', '1-7-V', 'Cadastro / Tabelas Auxiliares / Vale Transporte (Tipos)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000082', '1-9-1', 'Cadastro / Usuários / Usuários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000083', '1-9-2', 'Cadastro / Usuários / Grupo de Usuários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000084', '1-C', 'Cadastro / Certificado Digital');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000085', '1-E-1', 'Cadastro / Empresas / Alterar esta Empresa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000086', '1-E-2', 'Cadastro / Empresas / Cadastrar NOVA Empresa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000087', '1-E-3', 'Cadastro / Empresas / Desativar esta Empresa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000088', '1-E-4', 'Cadastro / Empresas / Listagem das Empresas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000089', '1-E-E', 'Cadastro / Empresas / Excluir esta Empresa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000090', '2-1-1', 'Eventuais / Férias / Informando as Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000091', '2-1-2', 'Eventuais / Férias / Emissão do Aviso de Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000092', '2-1-3-1', 'Eventuais / Férias / Movimento Extra / Inclusão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000093', '2-1-3-2', 'Eventuais / Férias / Movimento Extra / Alteração/Exclusão/Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000094', '2-1-4', 'Eventuais / Férias / Cálculo das Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000095', '2-1-5', 'Eventuais / Férias / Emissão do Recibo de Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000096', '2-1-6-1', 'Eventuais / Férias / Relatórios sobre Férias / Funcionários de Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000097', '2-1-6-2', 'Eventuais / Férias / Relatórios sobre Férias / Férias Vencidas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000098', '2-1-6-3', 'Eventuais / Férias / Relatórios sobre Férias / Provisão de Ferias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000099', '2-1-6-4', 'Eventuais / Férias / Relatórios sobre Férias / Extrato de Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000100', '2-1-6-5', 'Eventuais / Férias / Relatórios sobre Férias / Escalonamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000101', '2-1-6-6', 'Eventuais / Férias / Relatórios sobre Férias / Total Dias (Aquisitivo-Gozado)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000102', '2-1-7-1', 'Eventuais / Férias / Ajustando Férias / Incluindo Férias Antigas (Datas Apenas)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000103', '2-1-7-2', 'Eventuais / Férias / Ajustando Férias / Excluindo Férias Antigas (Datas Apenas)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000104', '2-1-7-3', 'Eventuais / Férias / Ajustando Férias / Ajustando Periodo Aquisitivo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000105', '2-1-8-1', 'Eventuais / Férias / Adiantamento p/conta das Férias / Informar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000106', '2-1-8-2', 'Eventuais / Férias / Adiantamento p/conta das Férias / Cancelar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000107', '2-1-8-3', 'Eventuais / Férias / Adiantamento p/conta das Férias / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000108', '2-1-9', 'Eventuais / Férias / Cancelando umas Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000109', '2-1-A', 'Eventuais / Férias / Autenticar Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000110', '2-2-1', 'Eventuais / Afastamentos / Informando AFASTAMENTO com RETORNO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000111', '2-2-2', 'Eventuais / Afastamentos / Informando apenas AFASTAMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000112', '2-2-3', 'Eventuais / Afastamentos / Informando apenas RETORNO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000113', '2-2-4', 'Eventuais / Afastamentos / Listagem dos Afastamentos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000114', '2-2-5', 'Eventuais / Afastamentos / Cancelando AFASTAMENTO/RETORNO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000115', '2-2-6', 'Eventuais / Afastamentos / Alterar Data Retorno');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000116', '2-2-7', 'Eventuais / Afastamentos / Trocar Afastamento P3 para P1 (+15 dias)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000117', '2-3-1-1', 'Eventuais / Rescisão / Aviso Prévio / Registro do Aviso Prévio');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000118', '2-3-1-2', 'Eventuais / Rescisão / Aviso Prévio / Cancelar Aviso Prévio');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000119', '2-3-1-3', 'Eventuais / Rescisão / Aviso Prévio / Emissão do Aviso Prévio');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000120', '2-3-2', 'Eventuais / Rescisão / Informar Rescisão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000121', '2-3-3', 'Eventuais / Rescisão / Calcular Rescisão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000122', '2-3-4', 'Eventuais / Rescisão / Cancelar Rescisão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000123', '2-3-5', 'Eventuais / Rescisão / Imprimir Rescisões');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000124', '2-3-6-1', 'Eventuais / Rescisão / Rescisão Complementar / Informar/Calcular');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000125', '2-3-6-2', 'Eventuais / Rescisão / Rescisão Complementar / Apagar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000126', '2-3-6-3', 'Eventuais / Rescisão / Rescisão Complementar / Imprimir uma Complementar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000127', '2-3-6-4', 'Eventuais / Rescisão / Rescisão Complementar / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000128', '2-3-7', 'Eventuais / Rescisão / Imprimir TQRCT ou THRCT');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000129', '2-3-8', 'Eventuais / Rescisão / Emissão do Seguro Desemprego');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000130', '2-3-9', 'Eventuais / Rescisão / GRRF - Arquivo para Caixa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000131', '2-3-A', 'Eventuais / Rescisão / Autenticar Rescisão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000132', '2-3-H', 'Eventuais / Rescisão / HomologNet (em Teste)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000133', '2-3-I', 'Eventuais / Rescisão / Informações Adicional');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000134', '2-3-S', 'Eventuais / Rescisão / Simulação (Relatório)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000135', '2-3-W', 'Eventuais / Rescisão / Seguro Desemprego WEB');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000136', '2-4-1', 'Eventuais / Salários / Alteração Individual');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000137', '2-4-3', 'Eventuais / Salários / Alteração Valor - Valor');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000138', '2-4-4', 'Eventuais / Salários / Alteração pela CBO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000139', '2-4-5', 'Eventuais / Salários / Informação Apenas para Ficha de Registro');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000140', '2-4-6', 'Eventuais / Salários / Listagem dos Salários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000141', '2-4-7', 'Eventuais / Salários / Guardar Salários Atuais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000142', '2-4-8', 'Eventuais / Salários / Voltar Salários Guardados');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000143', '2-5-1', 'Eventuais / Cipa / Informar Mandato');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000144', '2-5-2', 'Eventuais / Cipa / Cancelar Mandato');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000145', '2-5-3', 'Eventuais / Cipa / Listagem CIPA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000146', '2-6-1', 'Eventuais / Faltas / Informar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000147', '2-6-2-1', 'Eventuais / Faltas / Cancelar / Apagar Falta');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000148', '2-6-2-2', 'Eventuais / Faltas / Cancelar / Justificar Falta Lançada');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000149', '2-6-3', 'Eventuais / Faltas / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000150', '2-7-1', 'Eventuais / Advertencias / Informar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000151', '2-7-2', 'Eventuais / Advertencias / Cancelar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000152', '2-7-3', 'Eventuais / Advertencias / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000153', '2-7-4', 'Eventuais / Advertencias / Imprimir 1 Advertencia');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000154', '2-8-1', 'Eventuais / Suspensões / Informar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000155', '2-8-2', 'Eventuais / Suspensões / Cancelar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000156', '2-8-3', 'Eventuais / Suspensões / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000157', '2-8-4', 'Eventuais / Suspensões / Imprimir 1 Suspensão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000158', '2-9-1', 'Eventuais / Condições Diferenciadas de Trabalho / Incluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000159', '2-9-2', 'Eventuais / Condições Diferenciadas de Trabalho / Finalizar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000160', '2-9-3', 'Eventuais / Condições Diferenciadas de Trabalho / Excluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000161', '2-9-4', 'Eventuais / Condições Diferenciadas de Trabalho / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000162', '2-A', 'Eventuais / ASO = Atestado de Saude Ocupacional');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000163', '2-A-1', 'Eventuais / ASO = Atestado de Saude Ocupacional / Incluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000164', '2-A-3', 'Eventuais / ASO = Atestado de Saude Ocupacional / Excluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000165', '2-A-4', 'Eventuais / ASO = Atestado de Saude Ocupacional / Listagem dos Exames');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000166', '2-A-5', 'Eventuais / ASO = Atestado de Saude Ocupacional / Listagem dos Vencimentos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000167', '2-C-1', 'Eventuais / Contratos / Textos / Incluir um novo Contrato/Texto');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000168', '2-C-2', 'Eventuais / Contratos / Textos / Alterar um Contrato/Texto Existente');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000169', '2-C-3', 'Eventuais / Contratos / Textos / Excluir um Contrato/Texto Existente');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000170', '2-C-7', 'Eventuais / Contratos / Textos / Copiar um Texto Existente para um Novo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000171', '2-C-9', 'Eventuais / Contratos / Textos / Imprimir um Contrato/Texto');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000172', '2-D-T', 'Eventuais / Diversos / Trocar a Matricula de um Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000173', '2-E-1', 'Eventuais / Estabilidade / Incluir Estabilidade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000174', '2-E-2', 'Eventuais / Estabilidade / Finalizar Estabilidade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000175', '2-E-3', 'Eventuais / Estabilidade / Excluir uma Estabilidade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000176', '2-E-5', 'Eventuais / Estabilidade / Listagem das Estabilidades');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000177', '2-F-1', 'Eventuais / Processos / Incluir Processo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000178', '2-F-2', 'Eventuais / Processos / Alterar um Processo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000179', '2-F-3', 'Eventuais / Processos / Excluir Processos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000180', '2-F-4', 'Eventuais / Processos / Listagem dos Processos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000181', '2-I-1', 'Eventuais / Trabalho Intermitente / Registro da Convocação');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000182', '2-I-5', 'Eventuais / Trabalho Intermitente / Listagem das Convocações');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000183', '2-L-1', 'Eventuais / Agentes Nocivos (eSocial) - Local Trabalho / Incluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000184', '2-L-2', 'Eventuais / Agentes Nocivos (eSocial) - Local Trabalho / Fechar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000185', '2-L-3', 'Eventuais / Agentes Nocivos (eSocial) - Local Trabalho / Excluir');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000186', '2-L-5', 'Eventuais / Agentes Nocivos (eSocial) - Local Trabalho / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000187', '2-P-1', 'Eventuais / PPP / Informações do PPP sobre o Local de Trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000188', '2-P-2', 'Eventuais / PPP / Informações do PPP sobre Responsável Tecnico');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000189', '2-Q-2-1', 'Eventuais / EPI - Equipamentos de Proteção Individual / Registro da Entrega de EPI / Registro da Entrega');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000190', '2-Q-2-2', 'Eventuais / EPI - Equipamentos de Proteção Individual / Registro da Entrega de EPI / Cancelamento da Entrega');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000191', '2-Q-2-3', 'Eventuais / EPI - Equipamentos de Proteção Individual / Registro da Entrega de EPI / Devolução do EPI');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000192', '2-Q-2-5', 'Eventuais / EPI - Equipamentos de Proteção Individual / Registro da Entrega de EPI / Recibo da Entrega');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000193', '2-Q-3-1', 'Eventuais / EPI - Equipamentos de Proteção Individual / Relatórios / EPIs por Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000194', '2-R-1', 'Eventuais / Treinamentos / Cadastro dos Cursos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000195', '2-R-2', 'Eventuais / Treinamentos / Registro de Treinamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000196', '2-R-3', 'Eventuais / Treinamentos / Relatórios');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000197', '2-S-1', 'Eventuais / Seleção de Funcionários / Limpar Todas as Seleções');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000198', '2-S-2', 'Eventuais / Seleção de Funcionários / Selecionar Funcionários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000199', '2-T-1', 'Eventuais / Tunel do Tempo / Voltar para HOJE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000200', '2-T-2', 'Eventuais / Tunel do Tempo / Ir para Final desta Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000201', '2-V', 'Eventuais / Vale Transporte (Valores)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000202', '2-X', 'Eventuais / Transferencia de Funcionários entre Empresas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000203', '2-Z-1', 'Eventuais / Rotinas Anuais / DIRF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000204', '2-Z-2-1', 'Eventuais / Rotinas Anuais / RAIS / Gravação do Arquivo para o GDRAIS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000205', '2-Z-2-2', 'Eventuais / Rotinas Anuais / RAIS / Multa Rescisória - Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000206', '2-Z-3', 'Eventuais / Rotinas Anuais / Ficha Anual do IRRF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000207', '3-1', 'Movimento / Inclusão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000208', '3-2', 'Movimento / Alteração/Exclusão/Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000209', '3-3', 'Movimento / Transferencia');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000210', '3-4', 'Movimento / Outras Fontes');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000211', '3-5', 'Movimento / Gerador de Movimento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000212', '3-6-1', 'Movimento / NF de Tomadores / Inclusão dos Valores');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000213', '3-6-2', 'Movimento / NF de Tomadores / Valor a Compensar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000214', '3-6-5', 'Movimento / NF de Tomadores / Listagem dos Valores');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000215', '3-6-6', 'Movimento / NF de Tomadores / Importar Prefeitura');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000216', '3-7-1', 'Movimento / Adiantamento por Conta 13 Salario / Informar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000217', '3-7-2', 'Movimento / Adiantamento por Conta 13 Salario / Cancelar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000218', '3-7-3', 'Movimento / Adiantamento por Conta 13 Salario / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000219', '3-D', 'Movimento / Dissídio - Diferença');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000220', '3-E-1', 'Movimento / Importações Especiais / Refeitório Madis');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000221', '3-E-2', 'Movimento / Importações Especiais / Escala MP');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000222', '3-E-3', 'Movimento / Importações Especiais / Pelo CPF (Comissão/Farmacia)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000223', '3-E-4', 'Movimento / Importações Especiais / Ponto Palas 2021');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000224', '3-E-5', 'Movimento / Importações Especiais / PontoMais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000225', '3-E-6', 'Movimento / Importações Especiais / Mov CI');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000226', '3-E-7', 'Movimento / Importações Especiais / Mov HBR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000227', '3-E-8', 'Movimento / Importações Especiais / PE - Cesta Básica');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000228', '3-I-1', 'Movimento / Importar Movimento / Importar');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000229', '4-1', 'Mov Fixo / Inclusão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000230', '4-2', 'Mov Fixo / Exclusão');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000231', '4-3', 'Mov Fixo / Interromper');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000232', '4-3-1', 'Mov Fixo / Interromper / Interromper');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000233', '4-3-2', 'Mov Fixo / Interromper / Cancelar Interrupção');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000234', '4-4', 'Mov Fixo / Alterar Valor');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000235', '4-5', 'Mov Fixo / Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000236', '5-1-1', 'Cálculo / Adiantamentos / Informação sobre Adiantamentos Calculados');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000237', '5-1-2', 'Cálculo / Adiantamentos / Calcular Novo Adiantamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000238', '5-1-3', 'Cálculo / Adiantamentos / Apagar um Adiantamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000239', '5-1-4', 'Cálculo / Adiantamentos / Lacrar um Adiantamento Pago');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000240', '5-1-5', 'Cálculo / Adiantamentos / Deslacrar um Adiantamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000241', '5-1-6', 'Cálculo / Adiantamentos / Listagem do(s) Adiantamento(s)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000242', '5-1-7', 'Cálculo / Adiantamentos / Recibo do Adiantamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000243', '5-1-A', 'Cálculo / Adiantamentos / Autenticar Adiantamento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000244', '5-2', 'Cálculo / Cálculo da Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000245', '5-3', 'Cálculo / Visualiza o Cálculo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000246', '5-4', 'Cálculo / Calculo da Folha de 1 Registro');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000247', '5-5', 'Cálculo / Data do Pagamento desta Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000248', '6-1-3', 'Relatórios / Folha do Mes / Contracheque');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000249', '6-1-4', 'Relatórios / Folha do Mes / Relação dos Líquidos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000250', '6-1-5', 'Relatórios / Folha do Mes / Relação de n Verbas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000251', '6-1-9-1-1', 'Relatórios / Folha do Mes / Outros Relatórios / Conta Corrente de Emprestímo Interno / Mapa Analítico');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000252', '6-1-9-1-2', 'Relatórios / Folha do Mes / Outros Relatórios / Conta Corrente de Emprestímo Interno / Extrato');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000253', '6-1-D-I', 'Relatórios / Folha do Mes / DARFs / IRRF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000254', '6-1-D-P', 'Relatórios / Folha do Mes / DARFs / PIS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000255', '6-1-E', 'Relatórios / Folha do Mes / eMail (Contracheque)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000256', '6-1-G-1', 'Relatórios / Folha do Mes / Gerenciais / Mapa Custo da Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000257', '6-1-G-2', 'Relatórios / Folha do Mes / Gerenciais / Relação da Movimentação Interna');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000258', '6-1-P', 'Relatórios / Folha do Mes / Pensionista: Listagem ou Recibo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000259', '6-1-T', 'Relatórios / Folha do Mes / Contracheque Terminal AutoAtendimento');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000260', '6-2-1', 'Relatórios / Gerador Relatório/Arquivo / Gerador de Relatório');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000261', '6-2-2', 'Relatórios / Gerador Relatório/Arquivo / Gerador de Arquivo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000262', '6-3', 'Relatórios / Ficha Financeira');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000263', '6-4', 'Relatórios / Listagem Simples dos Funcionários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000264', '6-5', 'Relatórios / Listagens de Insalubridade/Periculosidade/Risco');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000265', '6-C-E', 'Relatórios / Listagem dos Cadastros / Listagem dos Endereços');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000266', '6-C-V', 'Relatórios / Listagem dos Cadastros / Listagem do Vale Transporte por Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000267', '6-E-1', 'Relatórios / Relatórios Eventuais / Admitidos nesta Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000268', '6-E-2', 'Relatórios / Relatórios Eventuais / Demitidos nesta Folha');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000269', '6-E-3', 'Relatórios / Relatórios Eventuais / Resumo Anual');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000270', '6-E-4', 'Relatórios / Relatórios Eventuais / Transferidos entre Empresas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000271', '6-E-5', 'Relatórios / Relatórios Eventuais / Admitidos+Demitidos+Ferias+Afastados');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000272', '6-E-6', 'Relatórios / Relatórios Eventuais / Contratos de Experiencia');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000273', '6-E-7', 'Relatórios / Relatórios Eventuais / 1/3 Ferias (Covid19) Mes 12/2021 Listagem');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000274', '6-E-8', 'Relatórios / Relatórios Eventuais / Movimentação (Função/CC etc)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000275', '6-E-9', 'Relatórios / Relatórios Eventuais / Movimentação(Filial+CC+LT)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000276', '6-F-1', 'Relatórios / Formulários / Declarações / Etiqueta / Cadastro NIS (PIS) para Caixa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000277', '6-F-A', 'Relatórios / Formulários / Declarações / Etiqueta / Ficha de Apontamento de Presença');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000278', '6-F-D', 'Relatórios / Formulários / Declarações / Etiqueta / Declaração de Dependentes para IRRF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000279', '6-F-E-C-A', 'Relatórios / Formulários / Declarações / Etiqueta / Etiquetas / Carteira de Trabalho / Aviso Previo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000280', '6-F-E-C-F', 'Relatórios / Formulários / Declarações / Etiqueta / Etiquetas / Carteira de Trabalho / Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000281', '6-F-E-C-G', 'Relatórios / Formulários / Declarações / Etiqueta / Etiquetas / Carteira de Trabalho / Gorjeta');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000282', '6-F-E-C-S', 'Relatórios / Formulários / Declarações / Etiqueta / Etiquetas / Carteira de Trabalho / Salário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000283', '6-F-E-E', 'Relatórios / Formulários / Declarações / Etiqueta / Etiquetas / Especiais');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000284', '6-F-E-P', 'Relatórios / Formulários / Declarações / Etiqueta / Etiquetas / Cartão de Ponto');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000285', '6-F-F', 'Relatórios / Formulários / Declarações / Etiqueta / Salário Familia - Termo de Responsabilidade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000286', '6-F-V', 'Relatórios / Formulários / Declarações / Etiqueta / Vale Transporte - Solicitação');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000287', '6-L', 'Relatórios / LOG - Registros da Utilização');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000288', '6-M', 'Relatórios / Memória de Cálculo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000289', '6-P-1', 'Relatórios / Provisões / Provisão de Férias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000290', '6-P-2', 'Relatórios / Provisões / Provisão do 13o. Salário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000291', '6-R', 'Relatórios / Ficha de Registro');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000292', '7-1-1', 'Conexões / Bancos / Crédito na Conta');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000293', '7-2-1', 'Conexões / Fgts / Inss / SEFIP');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000294', '7-2-2', 'Conexões / Fgts / Inss / Emissão da GPS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000295', '7-3', 'Conexões / Caged');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000296', '7-9-5', 'Conexões / Especiais / Mega Agricola Faltas');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000297', '7-9-6', 'Conexões / Especiais / Mega Exportação Ferias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000298', '7-9-7', 'Conexões / Especiais / Mega Exportar Rescisões');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000299', '7-9-8', 'Conexões / Especiais / Mega Exportar Afastamentos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000300', '7-9-B-1', 'Conexões / Especiais / Banco Mentore / Cadastro de Funcionários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000301', '7-9-I', 'Conexões / Especiais / IndexMed');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000302', '7-9-P', 'Conexões / Especiais / Palas Cadastro');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000303', '7-9-Q', 'Conexões / Especiais / Quality Financeiro');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000304', '7-9-V', 'Conexões / Especiais / VR  ou Comprocard');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000305', '7-I', 'Conexões / Integração Contábil');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000306', '7-M', 'Conexões / Manad');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000307', '7-N', 'Conexões / NIS - Caixa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000308', '7-V-R', 'Conexões / Vale Transporte - Pedido / Recife (VEM)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000309', '8-1', 'Verificações / Qtd Estagiários/Deficientes');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000310', '8-2', 'Verificações / Verifica Totais de cada Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000311', '8-3', 'Verificações / Compara Bases FGTS com INSS de cada Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000312', '8-4', 'Verificações / Avisos Importantes');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000313', '8-9', 'Verificações / Ajustes Diversos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000314', '9-1', 'Diversos / Parametros');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000315', '9-2-1', 'Diversos / Limpeza / Limpar Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000316', '9-2-2', 'Diversos / Limpeza / Limpar Empresa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000317', '9-2-3', 'Diversos / Limpeza / Limpar Folha (Mes/Ano)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000318', '9-2-4-1', 'Diversos / Limpeza / Limpar Eventos / Afastamentos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000319', '9-2-4-C', 'Diversos / Limpeza / Limpar Eventos / Centro de Custo');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000320', '9-2-4-F', 'Diversos / Limpeza / Limpar Eventos / Funções');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000321', '9-2-4-L', 'Diversos / Limpeza / Limpar Eventos / Local de Trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000322', '9-2-4-S', 'Diversos / Limpeza / Limpar Eventos / Salários');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000323', '9-3', 'Diversos / Copia de Segurança');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000324', '9-4', 'Diversos / Desfazer Ações');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000325', '9-9-1', 'Diversos / Especiais / Liberando o Lannelor');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000326', '9-9-2', 'Diversos / Especiais / Verificação de Campos Nulos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000327', '9-9-3', 'Diversos / Especiais / Nome do Cliente Lannelor');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000328', '9-9-4', 'Diversos / Especiais / Código Definitivo do Cliente no Lannelor');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000329', '9-9-5', 'Diversos / Especiais / Regravando os Tomadores');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000330', '9-9-E-1', 'Diversos / Especiais / Exclusivo Lannelor / Senha de Liberação');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000331', '9-9-E-2', 'Diversos / Especiais / Exclusivo Lannelor / Leitura do Código de Compra');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000332', '9-9-S-1', 'Diversos / Especiais / Suporte / Lacrar Folha Aberta (NÃO Calculada)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000333', '9-C', 'Diversos / CONTRATAR Licença Lannelor ou Apenas Consultar Preços');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000334', '9-E', 'Diversos / Especial Cliente = Apenas com Suporte');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000335', 'E', 'eSocial');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000336', 'E-X-A-1', 'eSocial / Apenas com Suporte / Ajustes Provisórios / Datas RG/CTPS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000337', 'E-X-A-2', 'eSocial / Apenas com Suporte / Ajustes Provisórios / Dependentes sem CPF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000338', 'E-X-C-5', 'eSocial / Apenas com Suporte / Correçoes / Gera Registros para S1050');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000339', 'E-X-C-D', 'eSocial / Apenas com Suporte / Correçoes / Dependentes CPF');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000340', 'E-X-C-E', 'eSocial / Apenas com Suporte / Correçoes / Endereço Funcionário');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000341', 'E-X-C-H', 'eSocial / Apenas com Suporte / Correçoes / Novo Horario');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000342', 'E-X-C-V', 'eSocial / Apenas com Suporte / Correçoes / Verbas - Código eSocial <1000');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000343', 'E-X-L', 'eSocial / Apenas com Suporte / Limpar Remessas Gravadas no Servidor do eSocial (Testes)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000344', 'E-X-Q', 'eSocial / Apenas com Suporte / Qualificação Cadastral');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000345', 'E-X-R', 'eSocial / Apenas com Suporte / Recomeçar Testes Deixando Base do Lannelor na Posição Inicial');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000346', 'E-X-T', 'eSocial / Apenas com Suporte / Teste Dados para Caixa');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 514, '000347', 'E-X-V', 'eSocial / Apenas com Suporte / Gerar S1010 exceto Recibo OK');
-- =================================================================================================
-- Cadastro de funcionarios: the lists of the employee's screens, tabtabx in lannelorx ("codigo - nome").
-- 504 nacionalidade and 505 grau de instrucao (2 digits, tabcad nacionalidade/grauinstrucao; 10 = brasileira,
-- as the eSocial events read it); 509 vinculo (3 digits, tabcad vinculo; the codes EvitaDUP_Qual_Categoria
-- knows, textomemo as SR_Folha reads it); 601 eSocial tabela 01, categoria do trabalhador (3 digits, tabcad
-- esocial_tab01_categoria); 607 agente nocivo (1 digit, tabcad agentenocivo: the SEFIP ocorrencia, 2-4 and 6-8
-- the special retirement at 15, 20, 25 years); 502 parentesco of the dependants (Preenche_Matriz_TabTabX:
-- codigo, tabdep relacao, and textomemo, the eSocial tpDep); 501 the same rows, taken from 502, that the
-- S-2200 and S-2205 look the dependant's relacao up in.
-- =================================================================================================

-- BASE: lannelorx
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '10', 'BRASILEIRA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '20', 'NATURALIZADO BRASILEIRO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '21', 'ARGENTINA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '22', 'BOLIVIANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '23', 'CHILENA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '24', 'PARAGUAIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '25', 'URUGUAIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '26', 'VENEZUELANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '27', 'COLOMBIANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '28', 'PERUANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '30', 'ALEMA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '35', 'ESPANHOLA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '36', 'NORTE-AMERICANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '37', 'FRANCESA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '39', 'ITALIANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '40', 'HAITIANA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '41', 'JAPONESA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '42', 'CHINESA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '45', 'PORTUGUESA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 504, '50', 'OUTRAS NACIONALIDADES');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '01', 'ANALFABETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '02', 'ATE O 5O. ANO INCOMPLETO DO ENSINO FUNDAMENTAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '03', '5O. ANO COMPLETO DO ENSINO FUNDAMENTAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '04', 'DO 6O. AO 9O. ANO DO ENSINO FUNDAMENTAL INCOMPLETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '05', 'ENSINO FUNDAMENTAL COMPLETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '06', 'ENSINO MEDIO INCOMPLETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '07', 'ENSINO MEDIO COMPLETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '08', 'EDUCACAO SUPERIOR INCOMPLETA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '09', 'EDUCACAO SUPERIOR COMPLETA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '10', 'POS-GRADUACAO COMPLETA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '11', 'MESTRADO COMPLETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 505, '12', 'DOUTORADO COMPLETO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '010', 'EMPREGADO CLT - EMPREGADOR PESSOA JURIDICA - PRAZO INDETERMINADO', '010');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '012', 'MENOR APRENDIZ', '012');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '014', 'EMPREGADO DOMESTICO', '014');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '015', 'EMPREGADO CLT - EMPREGADOR PESSOA FISICA - PRAZO INDETERMINADO', '015');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '020', 'TRABALHADOR RURAL CLT - EMPREGADOR PESSOA JURIDICA', '020');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '025', 'TRABALHADOR RURAL CLT - EMPREGADOR PESSOA FISICA', '025');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '040', 'TRABALHADOR AVULSO', '040');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '050', 'TRABALHADOR TEMPORARIO', '050');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '060', 'EMPREGADO CLT - PRAZO DETERMINADO', '060');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '080', 'DIRETOR SEM VINCULO EMPREGATICIO COM FGTS', '080');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '081', 'DIRETOR SEM VINCULO EMPREGATICIO SEM FGTS', '081');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 509, '102', 'ESTAGIARIO', '102');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '101', 'EMPREGADO - GERAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '102', 'EMPREGADO - TRABALHADOR RURAL POR PEQUENO PRAZO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '103', 'EMPREGADO - APRENDIZ');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '104', 'EMPREGADO - DOMESTICO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '105', 'EMPREGADO - CONTRATO A TERMO FIRMADO NOS TERMOS DA LEI 9.601/1998');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '106', 'TRABALHADOR TEMPORARIO - CONTRATO NOS TERMOS DA LEI 6.019/1974');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '111', 'EMPREGADO - CONTRATO DE TRABALHO INTERMITENTE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '201', 'TRABALHADOR AVULSO PORTUARIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '202', 'TRABALHADOR AVULSO NAO PORTUARIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '701', 'CONTRIBUINTE INDIVIDUAL - AUTONOMO EM GERAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '711', 'CONTRIBUINTE INDIVIDUAL - TRANSPORTADOR AUTONOMO DE PASSAGEIROS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '712', 'CONTRIBUINTE INDIVIDUAL - TRANSPORTADOR AUTONOMO DE CARGA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '721', 'CONTRIBUINTE INDIVIDUAL - DIRETOR NAO EMPREGADO, COM FGTS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '722', 'CONTRIBUINTE INDIVIDUAL - DIRETOR NAO EMPREGADO, SEM FGTS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '723', 'CONTRIBUINTE INDIVIDUAL - EMPRESARIO, SOCIO E MEMBRO DE CONSELHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '731', 'CONTRIBUINTE INDIVIDUAL - COOPERADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '741', 'CONTRIBUINTE INDIVIDUAL - MICROEMPREENDEDOR INDIVIDUAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '781', 'MINISTRO DE CONFISSAO RELIGIOSA OU MEMBRO DE VIDA CONSAGRADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '901', 'ESTAGIARIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '902', 'MEDICO RESIDENTE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 601, '903', 'BOLSISTA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '1', 'NAO EXPOSICAO A AGENTE NOCIVO - JA ESTEVE EXPOSTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '2', 'EXPOSICAO A AGENTE NOCIVO - APOSENTADORIA ESPECIAL AOS 15 ANOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '3', 'EXPOSICAO A AGENTE NOCIVO - APOSENTADORIA ESPECIAL AOS 20 ANOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '4', 'EXPOSICAO A AGENTE NOCIVO - APOSENTADORIA ESPECIAL AOS 25 ANOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '5', 'MAIS DE UM VINCULO - NAO EXPOSICAO A AGENTE NOCIVO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '6', 'MAIS DE UM VINCULO - APOSENTADORIA ESPECIAL AOS 15 ANOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '7', 'MAIS DE UM VINCULO - APOSENTADORIA ESPECIAL AOS 20 ANOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 607, '8', 'MAIS DE UM VINCULO - APOSENTADORIA ESPECIAL AOS 25 ANOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '11', 'CONJUGE', '01');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '12', 'COMPANHEIRO(A) COM FILHO OU COM VIDA EM COMUM HA MAIS DE 5 ANOS', '02');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '21', 'FILHO(A) OU ENTEADO(A)', '03');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '22', 'FILHO(A) OU ENTEADO(A) UNIVERSITARIO(A) ATE 24 ANOS', '04');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '31', 'IRMAO(A), NETO(A) OU BISNETO(A) SOB GUARDA JUDICIAL', '06');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '41', 'PAIS, AVOS E BISAVOS', '09');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '51', 'MENOR POBRE SOB GUARDA JUDICIAL', '10');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '61', 'PESSOA ABSOLUTAMENTE INCAPAZ SOB TUTELA OU CURATELA', '11');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 502, '71', 'EX-CONJUGE', '12');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) SELECT situacao, 501, codigo, nome, textomemo FROM tabtabx WHERE tabela = 502;

-- The leave motives (tabtabx 503, chosen in 2-2-1 / 2-2-2: "codigo - textomemo", the SEFIP code in
-- codigo, as the leave records it in campotxt16), their eSocial motive (table 18: tabtabx 618, that
-- the leave requires and records in campotxt24) and the dismissal motives (tabtabx 508, chosen in
-- 2-3-2: "codigo - nome", the RAIS cause in codigo; textomemo is the TRCT's field 22).
-- BASE: lannelorx
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'O1', 'ACIDENTE TRABALHO > 15 DIAS', 'Acidente do trabalho por periodo superior a 15 dias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'O2', 'NOVO ACIDENTE TRABALHO', 'Novo afastamento em decorrencia do mesmo acidente do trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'O3', 'ACIDENTE TRABALHO ATE 15 DIAS', 'Acidente do trabalho por periodo igual ou inferior a 15 dias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'P1', 'DOENCA > 15 DIAS', 'Doenca por periodo superior a 15 dias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'P2', 'NOVA DOENCA EM 60 DIAS', 'Novo afastamento pela mesma doenca dentro de 60 dias do retorno');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'P3', 'DOENCA ATE 15 DIAS', 'Doenca por periodo igual ou inferior a 15 dias');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Q1', 'LICENCA MATERNIDADE', 'Licenca-maternidade (120 dias)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Q2', 'PRORROGACAO MATERNIDADE', 'Prorrogacao da licenca-maternidade');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Q3', 'ABORTO NAO CRIMINOSO', 'Aborto nao criminoso');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Q4', 'ADOCAO ATE 1 ANO', 'Licenca-maternidade por adocao ou guarda de crianca ate 1 ano (120 dias)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Q5', 'ADOCAO DE 1 A 4 ANOS', 'Licenca-maternidade por adocao ou guarda de crianca de 1 a 4 anos (60 dias)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Q6', 'ADOCAO DE 4 A 8 ANOS', 'Licenca-maternidade por adocao ou guarda de crianca de 4 a 8 anos (30 dias)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'R', 'SERVICO MILITAR', 'Prestacao de servico militar obrigatorio');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'U1', 'APOSENTADORIA INVALIDEZ', 'Aposentadoria por invalidez');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'W', 'MANDATO SINDICAL', 'Exercicio de mandato sindical');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'X', 'LICENCA SEM VENCIMENTOS', 'Licenca sem vencimentos');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 503, 'Y', 'OUTROS MOTIVOS', 'Outros motivos de afastamento temporario');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '10', 'JUSTA CAUSA', 'Despedida por justa causa, pelo empregador');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '11', 'SEM JUSTA CAUSA PELO EMPREGADOR', 'Despedida sem justa causa, pelo empregador');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '12', 'TERMINO CONTRATO A PRAZO', 'Extincao normal do contrato de trabalho por prazo determinado');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '13', 'RESCISAO ANTECIPADA PELO EMPREGADOR', 'Rescisao antecipada, pelo empregador, do contrato de trabalho por prazo determinado');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '14', 'RESCISAO ANTECIPADA PELO EMPREGADO', 'Rescisao antecipada, pelo empregado, do contrato de trabalho por prazo determinado');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '17', 'CULPA RECIPROCA', 'Rescisao por culpa reciproca');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '20', 'RESCISAO INDIRETA', 'Rescisao indireta, com justa causa, por iniciativa do empregado');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '21', 'PEDIDO DE DEMISSAO', 'Rescisao contratual a pedido do empregado');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '30', 'TRANSFERENCIA COM ONUS', 'Transferencia de empregado com onus para a cedente');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '31', 'TRANSFERENCIA SEM ONUS', 'Transferencia de empregado sem onus para a cedente');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '60', 'FALECIMENTO', 'Falecimento do empregado');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '62', 'FALECIMENTO ACIDENTE TRABALHO', 'Falecimento do empregado decorrente de acidente do trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '64', 'FALECIMENTO DOENCA PROFISSIONAL', 'Falecimento do empregado decorrente de doenca profissional');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '70', 'APOSENTADORIA TEMPO CONTRIBUICAO', 'Aposentadoria por tempo de contribuicao, com rescisao contratual');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '72', 'APOSENTADORIA POR IDADE', 'Aposentadoria por idade, com rescisao contratual');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '73', 'INVALIDEZ ACIDENTE TRABALHO', 'Aposentadoria por invalidez decorrente de acidente do trabalho');
INSERT INTO tabtabx (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 508, '74', 'INVALIDEZ DOENCA PROFISSIONAL', 'Aposentadoria por invalidez decorrente de doenca profissional');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '01', 'ACIDENTE/DOENCA DO TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '03', 'ACIDENTE/DOENCA NAO RELACIONADA AO TRABALHO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '06', 'APOSENTADORIA POR INVALIDEZ');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '07', 'LICENCA PARA ACOMPANHAMENTO DE MEMBRO DA FAMILIA ENFERMO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '11', 'CARCERE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '14', 'GOZO DE FERIAS OU RECESSO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '15', 'LICENCA REMUNERADA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '17', 'LICENCA MATERNIDADE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '18', 'LICENCA MATERNIDADE - PRORROGACAO 60 DIAS (LEI 11.770/2008)');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '19', 'LICENCA MATERNIDADE - ABORTO NAO CRIMINOSO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '20', 'LICENCA MATERNIDADE - ADOCAO OU GUARDA JUDICIAL DE CRIANCA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '21', 'LICENCA NAO REMUNERADA OU SEM VENCIMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '22', 'MANDATO ELEITORAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '24', 'MANDATO SINDICAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '29', 'SERVICO MILITAR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '30', 'SUSPENSAO DISCIPLINAR');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 618, '33', 'LICENCA MATERNIDADE - 180 DIAS (LEI 13.301/2016)');

-- =================================================================================================
-- Cadastro: eSocial tabela 03 (tabtabx 603), the nature of the verbas' pay items that
-- FrmVerba's yellow button lists (check 30 of Teste_Erro_FrmVerba asks for it): the codes the seeded
-- verbas carry in esocial_tab03.
-- =================================================================================================

-- BASE: lannelorx
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1000', 'SALARIO, VENCIMENTO, SOLDO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1002', 'DESCANSO SEMANAL REMUNERADO - DSR E FERIADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1003', 'HORAS EXTRAORDINARIAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1016', 'FERIAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1020', 'FERIAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1022', 'FERIAS - ABONO OU GRATIFICACAO DE FERIAS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1099', 'OUTRAS VERBAS SALARIAIS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1202', 'ADICIONAL DE INSALUBRIDADE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1203', 'ADICIONAL DE PERICULOSIDADE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1205', 'ADICIONAL NOTURNO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1409', 'SALARIO-FAMILIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '5001', '13o SALARIO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '5504', '13o SALARIO - ADIANTAMENTO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6000', 'SALDO DE SALARIOS NA RESCISAO CONTRATUAL');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6001', '13o SALARIO RELATIVO AO AVISO PREVIO INDENIZADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6003', 'AVISO PREVIO INDENIZADO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6006', 'FERIAS PROPORCIONAIS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6007', 'FERIAS VENCIDAS NA RESCISAO');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6104', 'INDENIZACAO DO ART. 479 DA CLT');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '6106', 'MULTA DO ART. 477 DA CLT');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '9200', 'DESCONTO DE ADIANTAMENTOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '9201', 'CONTRIBUICAO PREVIDENCIARIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '9203', 'IMPOSTO DE RENDA RETIDO NA FONTE');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '9209', 'FALTAS OU ATRASOS');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '9213', 'PENSAO ALIMENTICIA');
INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '9216', 'DESCONTO DE VALE-TRANSPORTE');
