-- Schema of bdccp.mdb, the database of CYDEVEX, for the SQLite file that stands in for the Access (Jet 4.0) database.
-- The OleDb stand-in (stubs/OleDb) makes bdccp.mdb from this file when the program finds none beside it.
-- Types: text columns compare without regard to case or trailing spaces, as in Jet (the stand-in gives NOCASE that
-- meaning); dates are stored as 'yyyy-MM-dd HH:mm:ss' text, which sorts and compares in date order; CURRENCY, INT
-- and BLOB are read back as Decimal, Integer and Byte().

CREATE TABLE cantos (
    cantos VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE doencas (
    Código     INTEGER PRIMARY KEY AUTOINCREMENT,
    nomedoenca VARCHAR(50) COLLATE NOCASE,
    causa      TEXT COLLATE NOCASE,
    sintomas   TEXT COLLATE NOCASE,
    tratamento TEXT COLLATE NOCASE,
    prevencao  TEXT COLLATE NOCASE
);

CREATE TABLE pessoas (
    reg_ctf  VARCHAR(7) COLLATE NOCASE NOT NULL PRIMARY KEY,
    nome     VARCHAR(50) COLLATE NOCASE,
    cpf      VARCHAR(20) COLLATE NOCASE,
    endereco VARCHAR(50) COLLATE NOCASE,
    bairro   VARCHAR(50) COLLATE NOCASE,
    cidade   VARCHAR(50) COLLATE NOCASE,
    estado   VARCHAR(2) COLLATE NOCASE,
    cep      VARCHAR(9) COLLATE NOCASE,
    ddd1     VARCHAR(2) COLLATE NOCASE,
    fone1    VARCHAR(9) COLLATE NOCASE,
    ddd2     VARCHAR(2) COLLATE NOCASE,
    fone2    VARCHAR(9) COLLATE NOCASE,
    email    TEXT COLLATE NOCASE,
    site     TEXT COLLATE NOCASE,
    obs      TEXT COLLATE NOCASE
);

CREATE TABLE plantel (
    anilha              VARCHAR(11) COLLATE NOCASE NOT NULL PRIMARY KEY,
    nome                VARCHAR(50) COLLATE NOCASE,
    sexo                VARCHAR(1) COLLATE NOCASE,
    dt_nascimento       DATETIME,
    subespecie          VARCHAR(50) COLLATE NOCASE,
    genetica            VARCHAR(2) COLLATE NOCASE,
    porte               VARCHAR(3) COLLATE NOCASE,
    pai_anilha          VARCHAR(11) COLLATE NOCASE,
    pai_nome            VARCHAR(50) COLLATE NOCASE,
    mae_anilha          VARCHAR(11) COLLATE NOCASE,
    mae_nome            VARCHAR(50) COLLATE NOCASE,
    adquirido_data      DATETIME,
    adquirido_nome      VARCHAR(50) COLLATE NOCASE,
    adquirido_valor     CURRENCY,
    cedido_data         DATETIME,
    cedido_nome         VARCHAR(50) COLLATE NOCASE,
    cedido_valor        CURRENCY,
    f_temperamento      VARCHAR(2) COLLATE NOCASE,
    f_aptidao_materna   VARCHAR(2) COLLATE NOCASE,
    f_facilidade_copula VARCHAR(2) COLLATE NOCASE,
    m_canto             VARCHAR(50) COLLATE NOCASE,
    m_voz               VARCHAR(2) COLLATE NOCASE,
    m_andamento         VARCHAR(2) COLLATE NOCASE,
    m_melodia           VARCHAR(2) COLLATE NOCASE,
    repeticao           VARCHAR(3) COLLATE NOCASE,
    fibra               VARCHAR(3) COLLATE NOCASE,
    obs                 TEXT COLLATE NOCASE,
    saida_data          DATETIME,
    saida_motivo        VARCHAR(50) COLLATE NOCASE,
    foto                BLOB,
    seg                 VARCHAR(2) COLLATE NOCASE
);

CREATE TABLE reproducao (
    n_registro            INT NOT NULL PRIMARY KEY,
    rep_anilha_pai        VARCHAR(11) COLLATE NOCASE,
    rep_anilha_mae        VARCHAR(11) COLLATE NOCASE,
    gala_data1            DATETIME,
    gala_hora1            DATETIME,
    gala_data2            DATETIME,
    gala_hora2            DATETIME,
    gala_data3            DATETIME,
    gala_hora3            DATETIME,
    gala_data4            DATETIME,
    gala_hora4            DATETIME,
    qtde_totovos          INT,
    qtde_cascamole        INT,
    qtde_quebrados        INT,
    qtde_inferteis        INT,
    data_pri_ovo          DATETIME,
    data_nascimento       DATETIME,
    data_saida_ninho      DATETIME,
    data_sep_pais         DATETIME,
    arrancapenas_ninho    VARCHAR(3) COLLATE NOCASE,
    arrancapenas_filhotes VARCHAR(3) COLLATE NOCASE,
    bota_foraninho        VARCHAR(3) COLLATE NOCASE,
    choca_corretamente    VARCHAR(3) COLLATE NOCASE,
    trata_corretamente    VARCHAR(3) COLLATE NOCASE,
    agressiva_filhotes    VARCHAR(3) COLLATE NOCASE,
    filhote_anilha1       VARCHAR(11) COLLATE NOCASE,
    filhote_anilha2       VARCHAR(11) COLLATE NOCASE,
    filhote_anilha3       VARCHAR(11) COLLATE NOCASE,
    obs                   TEXT COLLATE NOCASE,
    filhote_anilha4       VARCHAR(11) COLLATE NOCASE,
    filhote_anilha5       VARCHAR(11) COLLATE NOCASE,
    filhote_anilha6       VARCHAR(11) COLLATE NOCASE
);

CREATE TABLE subespecies (
    nome_cientifico VARCHAR(50) COLLATE NOCASE,
    nome_comum      VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE caracteristicas (
    sigla     VARCHAR(3) COLLATE NOCASE,
    descricao VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE despesas (
    data      DATETIME,
    descricao VARCHAR(50) COLLATE NOCASE,
    tipo      VARCHAR(7) COLLATE NOCASE,
    valor     CURRENCY
);

CREATE TABLE outrocriatorio (
    anilha     VARCHAR(11) COLLATE NOCASE NOT NULL PRIMARY KEY,
    nome       VARCHAR(50) COLLATE NOCASE,
    sexo       VARCHAR(1) COLLATE NOCASE,
    pai_anilha VARCHAR(11) COLLATE NOCASE,
    pai_nome   VARCHAR(50) COLLATE NOCASE,
    mae_anilha VARCHAR(11) COLLATE NOCASE,
    mae_nome   VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE nf (
    nf          VARCHAR(7) COLLATE NOCASE NOT NULL PRIMARY KEY,
    nome        VARCHAR(50) COLLATE NOCASE,
    cpf_cnpj    VARCHAR(50) COLLATE NOCASE,
    ie_rg       VARCHAR(50) COLLATE NOCASE,
    dataemissao DATETIME,
    valortotal  CURRENCY,
    endereco    VARCHAR(50) COLLATE NOCASE,
    bairro      VARCHAR(50) COLLATE NOCASE,
    cidade      VARCHAR(50) COLLATE NOCASE,
    estado      VARCHAR(2) COLLATE NOCASE,
    cep         VARCHAR(9) COLLATE NOCASE,
    ddd1        VARCHAR(2) COLLATE NOCASE,
    fone1       VARCHAR(9) COLLATE NOCASE,
    ddd2        VARCHAR(2) COLLATE NOCASE,
    fone2       VARCHAR(9) COLLATE NOCASE,
    email       TEXT COLLATE NOCASE,
    site        TEXT COLLATE NOCASE,
    obs         TEXT COLLATE NOCASE
);

-- Jet's saved queries: EXECUTE <name> runs the SQL stored here, with the command's parameters in the place of each ?.
CREATE TABLE saved_queries (
    name VARCHAR(64) COLLATE NOCASE NOT NULL PRIMARY KEY,
    sql  TEXT NOT NULL
);

-- The parents of a bird: its own record in plantel or, for a parent from another breeder, in outrocriatorio.
CREATE VIEW parentes AS
SELECT anilha, pai_anilha, pai_nome, mae_anilha, mae_nome FROM plantel
UNION ALL
SELECT anilha, pai_anilha, pai_nome, mae_anilha, mae_nome FROM outrocriatorio o
WHERE NOT EXISTS (SELECT 1 FROM plantel p WHERE p.anilha = o.anilha);

-- One row a bird, 63 columns: its name, ring and sex, then name and ring of father, mother, the 4 grandparents,
-- the 8 great-grandparents and the 16 great-great-grandparents, each father before his mate (the order the
-- family-tree reports read).
CREATE VIEW arvore AS
SELECT b.nome AS nome,
       b.anilha AS anilha,
       b.sexo AS sexo,
       b.pai_nome AS pai_nome, b.pai_anilha AS pai_anilha,
       b.mae_nome AS mae_nome, b.mae_anilha AS mae_anilha,
       p.pai_nome AS avo1_nome, p.pai_anilha AS avo1_anilha,
       p.mae_nome AS avo2_nome, p.mae_anilha AS avo2_anilha,
       m.pai_nome AS avo3_nome, m.pai_anilha AS avo3_anilha,
       m.mae_nome AS avo4_nome, m.mae_anilha AS avo4_anilha,
       pp.pai_nome AS bisavo1_nome, pp.pai_anilha AS bisavo1_anilha,
       pp.mae_nome AS bisavo2_nome, pp.mae_anilha AS bisavo2_anilha,
       pm.pai_nome AS bisavo3_nome, pm.pai_anilha AS bisavo3_anilha,
       pm.mae_nome AS bisavo4_nome, pm.mae_anilha AS bisavo4_anilha,
       mp.pai_nome AS bisavo5_nome, mp.pai_anilha AS bisavo5_anilha,
       mp.mae_nome AS bisavo6_nome, mp.mae_anilha AS bisavo6_anilha,
       mm.pai_nome AS bisavo7_nome, mm.pai_anilha AS bisavo7_anilha,
       mm.mae_nome AS bisavo8_nome, mm.mae_anilha AS bisavo8_anilha,
       ppp.pai_nome AS trisavo1_nome, ppp.pai_anilha AS trisavo1_anilha,
       ppp.mae_nome AS trisavo2_nome, ppp.mae_anilha AS trisavo2_anilha,
       ppm.pai_nome AS trisavo3_nome, ppm.pai_anilha AS trisavo3_anilha,
       ppm.mae_nome AS trisavo4_nome, ppm.mae_anilha AS trisavo4_anilha,
       pmp.pai_nome AS trisavo5_nome, pmp.pai_anilha AS trisavo5_anilha,
       pmp.mae_nome AS trisavo6_nome, pmp.mae_anilha AS trisavo6_anilha,
       pmm.pai_nome AS trisavo7_nome, pmm.pai_anilha AS trisavo7_anilha,
       pmm.mae_nome AS trisavo8_nome, pmm.mae_anilha AS trisavo8_anilha,
       mpp.pai_nome AS trisavo9_nome, mpp.pai_anilha AS trisavo9_anilha,
       mpp.mae_nome AS trisavo10_nome, mpp.mae_anilha AS trisavo10_anilha,
       mpm.pai_nome AS trisavo11_nome, mpm.pai_anilha AS trisavo11_anilha,
       mpm.mae_nome AS trisavo12_nome, mpm.mae_anilha AS trisavo12_anilha,
       mmp.pai_nome AS trisavo13_nome, mmp.pai_anilha AS trisavo13_anilha,
       mmp.mae_nome AS trisavo14_nome, mmp.mae_anilha AS trisavo14_anilha,
       mmm.pai_nome AS trisavo15_nome, mmm.pai_anilha AS trisavo15_anilha,
       mmm.mae_nome AS trisavo16_nome, mmm.mae_anilha AS trisavo16_anilha
FROM plantel b
LEFT JOIN parentes p ON p.anilha = b.pai_anilha
LEFT JOIN parentes m ON m.anilha = b.mae_anilha
LEFT JOIN parentes pp ON pp.anilha = p.pai_anilha
LEFT JOIN parentes pm ON pm.anilha = p.mae_anilha
LEFT JOIN parentes mp ON mp.anilha = m.pai_anilha
LEFT JOIN parentes mm ON mm.anilha = m.mae_anilha
LEFT JOIN parentes ppp ON ppp.anilha = pp.pai_anilha
LEFT JOIN parentes ppm ON ppm.anilha = pp.mae_anilha
LEFT JOIN parentes pmp ON pmp.anilha = pm.pai_anilha
LEFT JOIN parentes pmm ON pmm.anilha = pm.mae_anilha
LEFT JOIN parentes mpp ON mpp.anilha = mp.pai_anilha
LEFT JOIN parentes mpm ON mpm.anilha = mp.mae_anilha
LEFT JOIN parentes mmp ON mmp.anilha = mm.pai_anilha
LEFT JOIN parentes mmm ON mmm.anilha = mm.mae_anilha;

INSERT INTO saved_queries (name, sql) VALUES ('PROCARVGEN', 'SELECT * FROM arvore WHERE anilha = ?');
INSERT INTO saved_queries (name, sql) VALUES ('PROCARVGEN2', 'SELECT * FROM arvore WHERE nome = ?');
