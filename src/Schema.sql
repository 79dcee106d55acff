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
    faixasal INTEGER DEFAULT 0,
    faixasalw INTEGER DEFAULT 0,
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
-- (SR_Preenche.9.vb) by month, so tabtab needs no rows for them.
-- =================================================================================================

-- BASE: folhafix
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (1, 'SALARIO MES', 'SALARIO', '+', 'V', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (2, 'SALARIO PROPORCIONAL (DIAS)', 'SALARIO DIAS', '+', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '0001', 0, 0, '1000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (3, 'HORAS NORMAIS (HORISTA)', 'HORAS NORMAIS', '+', 'H', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1000', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (10, 'SALDO DE SALARIO', 'SALDO SALARIO', '+', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '0001', 0, 0, '6000', 0);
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
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (90, 'FALTAS', 'FALTAS', '-', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNSNNNN', '0', 'A', '*', '0001', 0, 0, '9209', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (91, 'SALARIO FAMILIA', 'SALARIO FAMILIA', '+', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNSNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '1409', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (101, 'INSS', 'INSS', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (102, 'INSS ESTAGIARIO/APRENDIZ', 'INSS 102', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (103, 'INSS FERIAS', 'INSS FERIAS', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (104, 'INSS 13o SALARIO RESCISAO', 'INSS 13o RESCISAO', '-', 'V', 'NSNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'SNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9201', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (111, 'DESCONTO VALE TRANSPORTE', 'VALE TRANSPORTE', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9216', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (120, 'IRRF', 'IRRF', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNSNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (121, 'IRRF FERIAS', 'IRRF FERIAS', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNSNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (122, 'IRRF 13o SALARIO', 'IRRF 13o SALARIO', '-', 'V', 'NNNNN', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNSNNNN', 'NNNNNNNNNNNNNNNNNNN', '0', 'A', '*', '*', 0, 0, '9203', 0);
INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, empresa, ferias, rescisao, [13sal], [13sala], receita, indicadort, alteracao, situacao, formula, verbasbase, percentual, familia, esocial_tab03, codigoantigo) VALUES (139, 'PERDA DO REPOUSO REMUNERADO', 'PERDA REPOUSO', '-', 'D', 'SSSNS', 0, 'NAO', 'SIM', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNSNNNN', '0', 'A', '*', '0001', 0, 0, '9209', 0);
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
-- eSocial (issue 26): eSocial table 100 (the layouts, tabtabx 700) of the layout lists of Frm400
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
