-- Billing rule tables read by the A-C repositories (repositorioCip, Composicao, ConsfatIlumPublica,
-- CadrevDados, CadrevMensagens, CaduniDados, CaduniCronograma, CaduniGruposMensagens).
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `cip`;
CREATE TABLE `cip` (
  `id`                               INT           NOT NULL AUTO_INCREMENT,
  `cidade`                           INT           NOT NULL,
  `classe`                           INT           NOT NULL,
  `grupo`                            VARCHAR(5)    NULL,
  `data`                             DATE          NOT NULL,
  `faixa_ini`                        DECIMAL(15,4) NOT NULL DEFAULT 0,
  `faixa_fim`                        DECIMAL(15,4) NOT NULL DEFAULT 0,
  `tipo`                             VARCHAR(1)    NULL,
  `valor`                            DECIMAL(15,6) NULL,
  `valor_consumo`                    DECIMAL(15,6) NULL,
  `valor_teto_fixo`                  DECIMAL(15,6) NULL,
  `regra_consumo_maior_limite`       INT           NULL,
  `regra_consumo_menor_igual_limite` INT           NULL,
  `tarifa_residencial`               DECIMAL(15,6) NULL,
  `base_tarifa_b4`                   DECIMAL(15,6) NULL,
  `baixa_renda`                      VARCHAR(1)    NULL,
  `tpcons`                           VARCHAR(5)    NULL,
  `tpfaixa`                          VARCHAR(5)    NULL,
  PRIMARY KEY (`id`),
  KEY (`cidade`, `classe`, `data`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `composicao`;
CREATE TABLE `composicao` (
  `ta`            VARCHAR(10)   NOT NULL,
  `referencia`    INT           NOT NULL,
  `mesano`        VARCHAR(7)    NULL,
  `codigo`        VARCHAR(10)   NOT NULL,
  `energia`       DECIMAL(15,6) NULL,
  `transmissao`   DECIMAL(15,6) NULL,
  `distribuicao`  DECIMAL(15,6) NULL,
  `enc_setoriais` DECIMAL(15,6) NULL,
  PRIMARY KEY (`ta`, `referencia`, `codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `consfat_ilum_publica`;
CREATE TABLE `consfat_ilum_publica` (
  `zona`            VARCHAR(10)  NOT NULL,
  `livro`           VARCHAR(10)  NOT NULL,
  `conta`           VARCHAR(10)  NOT NULL,
  `vinte_oito_dias` VARCHAR(20) NULL,
  `vinte_nove_dias` VARCHAR(20) NULL,
  `trinta_dias`     VARCHAR(20) NULL,
  `trinta_um_dias`  VARCHAR(20) NULL,
  PRIMARY KEY (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `cadrev_dados`;
CREATE TABLE `cadrev_dados` (
  `id`         INT        NOT NULL AUTO_INCREMENT,
  `zona`       VARCHAR(10) NOT NULL,
  `livro`      VARCHAR(10) NOT NULL,
  `conta`      VARCHAR(10) NOT NULL,
  `data_final` DATE       NULL,
  `revisado`   VARCHAR(1) NOT NULL DEFAULT 'N',
  `cancelado`  VARCHAR(1) NULL,
  PRIMARY KEY (`id`),
  KEY (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `cadrev_mensagens`;
CREATE TABLE `cadrev_mensagens` (
  `id`                        INT          NOT NULL AUTO_INCREMENT,
  `descricao_tipos_mensagens` VARCHAR(50)  NOT NULL,
  `descricao`                 TEXT         NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `caduni_dados`;
CREATE TABLE `caduni_dados` (
  `id`                                  INT          NOT NULL AUTO_INCREMENT,
  `ano_mes`                             INT          NOT NULL,
  `zona`                                VARCHAR(10)   NOT NULL,
  `livro`                               VARCHAR(10)   NOT NULL,
  `conta`                               VARCHAR(10)   NOT NULL,
  `id_caduni_grupos`                    INT          NULL,
  `descricao_caduni_motivos_validacoes` VARCHAR(255) NULL,
  `descricao_caduni_estados_cadastrais` VARCHAR(255) NULL,
  `data_inicio_mensagem`                DATE         NULL,
  `data_limite_atualizacao`             DATE         NULL,
  PRIMARY KEY (`id`),
  KEY (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `caduni_cronograma`;
CREATE TABLE `caduni_cronograma` (
  `id`                        INT  NOT NULL AUTO_INCREMENT,
  `ano`                       INT  NOT NULL,
  `id_caduni_grupos`          INT  NOT NULL,
  `id_caduni_processos`       INT  NULL,
  `dt_anomes_inicio_mensagem` DATE NULL,
  `dt_limite_atualizacao`     DATE NULL,
  `dt_anomes_cancelamento`    DATE NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `caduni_grupos_mensagens`;
CREATE TABLE `caduni_grupos_mensagens` (
  `id`                         INT  NOT NULL AUTO_INCREMENT,
  `ano`                        INT  NOT NULL,
  `id_caduni_grupos`           INT  NOT NULL,
  `id_caduni_processos`        INT  NULL,
  `id_caduni_tipos_mensagens`  INT  NULL,
  `descricao_caduni_mensagens` TEXT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `bxrenda_faturamento`;
CREATE TABLE `bxrenda_faturamento` (
  `cpf`    VARCHAR(20) NOT NULL,
  `zona`   VARCHAR(10) NOT NULL,
  `livro`  VARCHAR(10) NOT NULL,
  `conta`  VARCHAR(10) NOT NULL,
  `classe` VARCHAR(10) NULL,
  PRIMARY KEY (`cpf`, `zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `auto_leitura`;
CREATE TABLE `auto_leitura` (
  `id`         INT         NOT NULL AUTO_INCREMENT,
  `zona`       VARCHAR(10) NOT NULL,
  `livro`      VARCHAR(10) NOT NULL,
  `conta`      VARCHAR(10) NOT NULL,
  `cons_id`    INT         NULL,
  `unid_id`    INT         NULL,
  `dt_leitura` DATETIME    NULL,
  `vl_leitura` DOUBLE      NULL,
  PRIMARY KEY (`id`),
  KEY (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `contrato`;
CREATE TABLE `contrato` (
  `cons_id`    INT          NOT NULL,
  `unid_id`    INT          NOT NULL,
  `referencia` DATE         NOT NULL,
  `codigo`     VARCHAR(10)  NOT NULL,
  `descri`     VARCHAR(100) NULL,
  `valor`      DOUBLE       NULL,
  `ta`         VARCHAR(10)  NULL,
  PRIMARY KEY (`cons_id`, `unid_id`, `referencia`, `codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Payments and cancellations that the bank return and write-off jobs record (repositorioArrecadacaoAutomatica,
-- 003's classGlobalArrecadacaoAutomatica): tipo L settled, D duplicate, B written off.
DROP TABLE IF EXISTS `arrecadacao_automatica`;
CREATE TABLE `arrecadacao_automatica` (
  `id`                BIGINT        NOT NULL AUTO_INCREMENT,
  `numnf`             DOUBLE        NOT NULL,
  `mesano`            VARCHAR(7)    NOT NULL,
  `zona`              VARCHAR(10)   NULL,
  `livro`             VARCHAR(10)   NULL,
  `conta`             VARCHAR(10)   NULL,
  `valor`             DECIMAL(15,2) NULL,
  `data`              DATETIME      NULL,
  `tipo`              VARCHAR(1)    NOT NULL,
  `banarrec`          INT           NULL,
  `banident`          VARCHAR(100)  NULL,
  `uf`                VARCHAR(2)    NULL,
  `executado_sistema` VARCHAR(10)   NULL,
  `id_servico`        BIGINT        NULL,
  `ref`               VARCHAR(255)  NULL,
  PRIMARY KEY (`id`),
  KEY (`numnf`, `mesano`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Tariff flags in force from `vigencia` (repositorioBandeira).
DROP TABLE IF EXISTS `bandeiras`;
CREATE TABLE `bandeiras` (
  `id`              INT         NOT NULL AUTO_INCREMENT,
  `idtipo_bandeira` INT         NOT NULL,
  `vigencia`        DATE        NOT NULL,
  `valor`           DOUBLE      NULL,
  `aprovacao`       TINYINT(1)  NOT NULL DEFAULT 1,
  `situacao`        VARCHAR(20) NULL DEFAULT 'Ativo',
  `idusuarios`      INT         NULL,
  PRIMARY KEY (`id`),
  KEY (`vigencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Billing item codes (repositorioCodigo): agreements 9030..., fees 9040..., sundries 9080..., refunds 9070...,
-- occurrences 9041..., taxes 40... (one row per date). valor keeps the text as typed.
DROP TABLE IF EXISTS `codigos`;
CREATE TABLE `codigos` (
  `id`                   INT          NOT NULL AUTO_INCREMENT,
  `num`                  VARCHAR(20)  NOT NULL,
  `descri`               VARCHAR(150) NULL,
  `valor`                VARCHAR(30)  NULL,
  `un`                   VARCHAR(10)  NULL,
  `datanova`             DATE         NULL,
  `situacao`             VARCHAR(20)  NULL,
  `flgcasc`              VARCHAR(1)   NULL,
  `flgconv115`           VARCHAR(1)   NULL,
  `flgmedidor`           VARCHAR(1)   NULL,
  `flgpiscof`            VARCHAR(1)   NULL,
  `flgproc`              VARCHAR(1)   NULL,
  `flgsituc`             VARCHAR(1)   NULL,
  `codclass`             VARCHAR(10)  NULL,
  `limitkwh`             DOUBLE       NULL,
  `regra_especial`       VARCHAR(10)  NULL,
  `cancelada`            VARCHAR(1)   NULL,
  `cta_cred_rec_ass`     VARCHAR(30)  NULL,
  `cta_cred_rec_nass`    VARCHAR(30)  NULL,
  `cta_cre_arre`         VARCHAR(30)  NULL,
  `cta_deb_arre`         VARCHAR(30)  NULL,
  `cta_deb_fat`          VARCHAR(30)  NULL,
  `id_cta_cred_rec_ass`  VARCHAR(30)  NULL,
  `id_cta_cred_rec_nass` VARCHAR(30)  NULL,
  `id_cta_cre_arre`      VARCHAR(30)  NULL,
  `id_cta_deb_arre`      VARCHAR(30)  NULL,
  `id_cta_deb_fat`       VARCHAR(30)  NULL,
  PRIMARY KEY (`id`),
  KEY (`num`, `datanova`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `controle_utrp_devol`;
CREATE TABLE `controle_utrp_devol` (
  `cons_id`    INT         NOT NULL,
  `unid_id`    INT         NOT NULL,
  `referencia` DATE        NOT NULL,
  `codigo`     VARCHAR(20) NOT NULL,
  `valor`      DOUBLE      NULL,
  `ta`         VARCHAR(10) NULL,
  PRIMARY KEY (`cons_id`, `unid_id`, `referencia`, `codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Overdue-invoice notices and cuts (repositorioConcorte): the overdue invoice (numnf, mesano) of an account and
-- the invoice that carries the notice (fat_numnf, fat_anomes_fat).
DROP TABLE IF EXISTS `concorte`;
CREATE TABLE `concorte` (
  `id`             INT           NOT NULL AUTO_INCREMENT,
  `cons_id`        INT           NULL,
  `unid_id`        INT           NULL,
  `zona`           VARCHAR(10)   NOT NULL,
  `livro`          VARCHAR(10)   NOT NULL,
  `conta`          VARCHAR(10)   NOT NULL,
  `numnf`          DOUBLE        NOT NULL,
  `mesano`         VARCHAR(7)    NOT NULL,
  `valor`          DOUBLE        NULL,
  `datavenc`       DATE          NULL,
  `datapag`        DATE          NULL,
  `dataprazo`      DATE          NULL,
  `datareav`       DATE          NULL,
  `datacorte`      DATE          NULL,
  `dataentrega`    DATE          NULL,
  `prazoreav`      DATE          NULL,
  `sit`            VARCHAR(1)    NULL,
  `situacao`       VARCHAR(20)   NULL,
  `impressao`      INT           NULL,
  `fat_numnf`      DOUBLE        NULL,
  `fat_anomes_fat` INT           NULL,
  `nome`           VARCHAR(100)  NULL,
  `endereco`       VARCHAR(150)  NULL,
  `codclas`        VARCHAR(10)   NULL,
  `ta`             VARCHAR(10)   NULL,
  `rota`           VARCHAR(10)   NULL,
  `rotagrupo`      VARCHAR(10)   NULL,
  `medidor`        VARCHAR(30)   NULL,
  `leitura`        VARCHAR(20)   NULL,
  `codbarra`       VARCHAR(60)   NULL,
  `dvcodbarra`     VARCHAR(10)   NULL,
  `regnum`         VARCHAR(20)   NULL,
  `ordimp`         INT           NULL,
  `grafica`        VARCHAR(1)    NULL,
  `ap_saude`       VARCHAR(1)    NULL,
  `concorte`       VARCHAR(1)    NULL,
  PRIMARY KEY (`id`),
  KEY (`zona`, `livro`, `conta`, `numnf`),
  KEY (`fat_numnf`, `fat_anomes_fat`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Consumers (repositorioConsum): consreg is the register number.
DROP TABLE IF EXISTS `consum`;
CREATE TABLE `consum` (
  `consreg`         INT          NOT NULL AUTO_INCREMENT,
  `matricula`       INT          NULL,
  `nome`            VARCHAR(150) NULL,
  `cgc`             VARCHAR(20)  NULL,
  `cpf_cnpj`        VARCHAR(20)  NULL,
  `rg`              VARCHAR(30)  NULL,
  `insc`            VARCHAR(30)  NULL,
  `ctps`            VARCHAR(30)  NULL,
  `titulo_eleitor`  VARCHAR(30)  NULL,
  `end`             VARCHAR(150) NULL,
  `numero`          VARCHAR(20)  NULL,
  `complement`      VARCHAR(100) NULL,
  `lote`            VARCHAR(20)  NULL,
  `quadra`          VARCHAR(20)  NULL,
  `bairro`          VARCHAR(100) NULL,
  `distrito`        VARCHAR(100) NULL,
  `cidade`          VARCHAR(100) NULL,
  `uf`              VARCHAR(2)   NULL,
  `cep`             VARCHAR(10)  NULL,
  `codend`          VARCHAR(30)  NULL,
  `cod_bairro`      VARCHAR(20)  NULL,
  `cod_cidade`      VARCHAR(20)  NULL,
  `dddtel`          VARCHAR(4)   NULL,
  `telefone`        VARCHAR(20)  NULL,
  `dddcel`          VARCHAR(4)   NULL,
  `cel`             VARCHAR(20)  NULL,
  `dddfax`          VARCHAR(4)   NULL,
  `fax`             VARCHAR(20)  NULL,
  `email`           VARCHAR(150) NULL,
  `nomecontato`     VARCHAR(100) NULL,
  `telcontato`      VARCHAR(20)  NULL,
  `dt_nascto`       DATE         NULL,
  `dt_cadastro`     DATE         NULL,
  `estado_civil`    VARCHAR(1)   NULL,
  `profissao`       VARCHAR(60)  NULL,
  `nome_conjuge`    VARCHAR(150) NULL,
  `nomepai`         VARCHAR(150) NULL,
  `nomemae`         VARCHAR(150) NULL,
  `observacao`      TEXT         NULL,
  `f600retfonte`    VARCHAR(1)   NULL,
  `cip`             VARCHAR(1)   NULL,
  `icms`            VARCHAR(1)   NULL,
  `itenshist`       TEXT         NULL,
  `preco_medio_mwh` DOUBLE       NULL,
  PRIMARY KEY (`consreg`),
  KEY (`codend`),
  KEY (`nome`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
