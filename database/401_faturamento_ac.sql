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
  `faixa_ini`                        INT           NOT NULL DEFAULT 0,
  `faixa_fim`                        INT           NOT NULL DEFAULT 0,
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
  `descricao_caduni_grupos`    VARCHAR(255) NULL,
  `descricao_caduni_processos` VARCHAR(255) NULL,
  `ativo`                     TINYINT NOT NULL DEFAULT 1,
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
  `clasconv115`          VARCHAR(4)   NULL,
  `flgmedidor`           VARCHAR(1)   NULL,
  `flgpiscof`            VARCHAR(1)   NULL,
  `flgproc`              VARCHAR(1)   NULL,
  `flgsituc`             VARCHAR(1)   NULL,
  `codclass`             VARCHAR(10)  NULL,
  `limitkwh`             DOUBLE       NULL,
  `regra_especial`       VARCHAR(10)  NULL,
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
-- the invoice that carries the notice (fat_numnf, fat_anomes_fat); each notice numbered by regnum, the key by which
-- the cut screens (frmCortes, frmConfirmaCorteEspecial) pick it.
DROP TABLE IF EXISTS `concorte`;
CREATE TABLE `concorte` (
  `regnum`         INT           NOT NULL AUTO_INCREMENT,
  `cons_id`        INT           NULL,
  `unid_id`        INT           NULL,
  `zona`           VARCHAR(10)   NOT NULL,
  `livro`          VARCHAR(10)   NOT NULL,
  `conta`          VARCHAR(10)   NOT NULL,
  `numnf`          DOUBLE        NOT NULL,
  `mesano`         VARCHAR(7)    NOT NULL,
  `valor`          DECIMAL(15,2) NULL,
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
  `ordimp`         INT           NULL,
  `grafica`        VARCHAR(1)    NULL,
  `ap_saude`       VARCHAR(1)    NULL,
  `concorte`       VARCHAR(1)    NULL,
  PRIMARY KEY (`regnum`),
  KEY (`zona`, `livro`, `conta`, `numnf`),
  KEY (`fat_numnf`, `fat_anomes_fat`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Consumers (repositorioConsum): consreg is the register number.
DROP TABLE IF EXISTS `consum`;
CREATE TABLE `consum` (
  `consreg`         INT          NOT NULL AUTO_INCREMENT,
  `matricula`       INT          NULL,
  `id_antigo`       INT          NULL,
  `idestado_civil`  INT          NULL,
  `nome`            VARCHAR(150) NULL,
  `cgc`             VARCHAR(20)  NULL,
  `cpf_cnpj`        VARCHAR(20)  NULL,
  `rg`              VARCHAR(30)  NULL,
  `insc`            VARCHAR(30)  NULL,
  `ie`              VARCHAR(30)  NULL,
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
  `idprofissao`     INT          NULL,
  `idnacionalidade` INT          NULL,
  `et`              INT          NULL DEFAULT 0,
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

-- Consumption history (repositorioConsumos): twelve monthly slots per unit, 11 the latest; the month close moves
-- them one back and writes slot 11, and keeps a copy of every history tagged with the closed month.
DROP TABLE IF EXISTS `consumos`;
CREATE TABLE `consumos` (
  `zona`    VARCHAR(10) NOT NULL,
  `livro`   VARCHAR(10) NOT NULL,
  `conta`   VARCHAR(10) NOT NULL,
  `cons_id` INT         NULL,
  `unid_id` INT         NOT NULL,
  `consumo0`    VARCHAR(20) NULL,
  `leit0`       VARCHAR(20) NULL,
  `dias0`       INT         NULL,
  `media0`      DOUBLE      NULL,
  `mesano0`     VARCHAR(7)  NULL,
  `ocorrencia0` VARCHAR(10) NULL,
  `valor0`      DOUBLE      NULL,
  `datapag0`    DATE        NULL,
  `consumo1`    VARCHAR(20) NULL,
  `leit1`       VARCHAR(20) NULL,
  `dias1`       INT         NULL,
  `media1`      DOUBLE      NULL,
  `mesano1`     VARCHAR(7)  NULL,
  `ocorrencia1` VARCHAR(10) NULL,
  `valor1`      DOUBLE      NULL,
  `datapag1`    DATE        NULL,
  `consumo2`    VARCHAR(20) NULL,
  `leit2`       VARCHAR(20) NULL,
  `dias2`       INT         NULL,
  `media2`      DOUBLE      NULL,
  `mesano2`     VARCHAR(7)  NULL,
  `ocorrencia2` VARCHAR(10) NULL,
  `valor2`      DOUBLE      NULL,
  `datapag2`    DATE        NULL,
  `consumo3`    VARCHAR(20) NULL,
  `leit3`       VARCHAR(20) NULL,
  `dias3`       INT         NULL,
  `media3`      DOUBLE      NULL,
  `mesano3`     VARCHAR(7)  NULL,
  `ocorrencia3` VARCHAR(10) NULL,
  `valor3`      DOUBLE      NULL,
  `datapag3`    DATE        NULL,
  `consumo4`    VARCHAR(20) NULL,
  `leit4`       VARCHAR(20) NULL,
  `dias4`       INT         NULL,
  `media4`      DOUBLE      NULL,
  `mesano4`     VARCHAR(7)  NULL,
  `ocorrencia4` VARCHAR(10) NULL,
  `valor4`      DOUBLE      NULL,
  `datapag4`    DATE        NULL,
  `consumo5`    VARCHAR(20) NULL,
  `leit5`       VARCHAR(20) NULL,
  `dias5`       INT         NULL,
  `media5`      DOUBLE      NULL,
  `mesano5`     VARCHAR(7)  NULL,
  `ocorrencia5` VARCHAR(10) NULL,
  `valor5`      DOUBLE      NULL,
  `datapag5`    DATE        NULL,
  `consumo6`    VARCHAR(20) NULL,
  `leit6`       VARCHAR(20) NULL,
  `dias6`       INT         NULL,
  `media6`      DOUBLE      NULL,
  `mesano6`     VARCHAR(7)  NULL,
  `ocorrencia6` VARCHAR(10) NULL,
  `valor6`      DOUBLE      NULL,
  `datapag6`    DATE        NULL,
  `consumo7`    VARCHAR(20) NULL,
  `leit7`       VARCHAR(20) NULL,
  `dias7`       INT         NULL,
  `media7`      DOUBLE      NULL,
  `mesano7`     VARCHAR(7)  NULL,
  `ocorrencia7` VARCHAR(10) NULL,
  `valor7`      DOUBLE      NULL,
  `datapag7`    DATE        NULL,
  `consumo8`    VARCHAR(20) NULL,
  `leit8`       VARCHAR(20) NULL,
  `dias8`       INT         NULL,
  `media8`      DOUBLE      NULL,
  `mesano8`     VARCHAR(7)  NULL,
  `ocorrencia8` VARCHAR(10) NULL,
  `valor8`      DOUBLE      NULL,
  `datapag8`    DATE        NULL,
  `consumo9`    VARCHAR(20) NULL,
  `leit9`       VARCHAR(20) NULL,
  `dias9`       INT         NULL,
  `media9`      DOUBLE      NULL,
  `mesano9`     VARCHAR(7)  NULL,
  `ocorrencia9` VARCHAR(10) NULL,
  `valor9`      DOUBLE      NULL,
  `datapag9`    DATE        NULL,
  `consumo10`    VARCHAR(20) NULL,
  `leit10`       VARCHAR(20) NULL,
  `dias10`       INT         NULL,
  `media10`      DOUBLE      NULL,
  `mesano10`     VARCHAR(7)  NULL,
  `ocorrencia10` VARCHAR(10) NULL,
  `valor10`      DOUBLE      NULL,
  `datapag10`    DATE        NULL,
  `consumo11`    VARCHAR(20) NULL,
  `leit11`       VARCHAR(20) NULL,
  `dias11`       INT         NULL,
  `media11`      DOUBLE      NULL,
  `mesano11`     VARCHAR(7)  NULL,
  `ocorrencia11` VARCHAR(10) NULL,
  `valor11`      DOUBLE      NULL,
  `datapag11`    DATE        NULL,
  PRIMARY KEY (`unid_id`),
  KEY (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `consumos_historico`;
CREATE TABLE `consumos_historico` LIKE `consumos`;
ALTER TABLE `consumos_historico` DROP PRIMARY KEY,
  ADD `anomes_fechamento` INT NOT NULL FIRST,
  ADD `data_fechamento` DATE NULL AFTER `anomes_fechamento`,
  ADD KEY (`anomes_fechamento`, `unid_id`);

-- Amounts billed or credited to the accounts over a period (repositorioConvenios): convenio is the item code
-- (codigos.num), sit Novo, Alterado, Pago, Cancelado or Removido; numnf_gerou/anomes_fat_gerou the invoice it came from,
-- read as numnf/anomes_fat by the group A billing's SQL.
DROP TABLE IF EXISTS `convenios`;
CREATE TABLE `convenios` (
  `id`                INT           NOT NULL AUTO_INCREMENT,
  `id_antigo`         INT           NULL,
  `zona`              VARCHAR(10)   NOT NULL,
  `livro`             VARCHAR(10)   NOT NULL,
  `conta`             VARCHAR(10)   NOT NULL,
  `cons_id`           INT           NULL,
  `unid_id`           INT           NULL,
  `convenio`          VARCHAR(20)   NOT NULL,
  `valor`             DECIMAL(15,2) NULL,
  `ref`               VARCHAR(255)  NULL,
  `sit`               VARCHAR(20)   NULL,
  `dt_ini`            DATE          NULL,
  `dt_fim`            DATE          NULL,
  `dt_cadastro`       DATETIME      NULL,
  `dt_alteracao`      DATETIME      NULL,
  `dt_cancelado`      DATETIME      NULL,
  `dt_removido`       DATETIME      NULL,
  `usuario_cadastro`  VARCHAR(50)   NULL,
  `usuario_alteracao` VARCHAR(50)   NULL,
  `usuario_cancelado` VARCHAR(50)   NULL,
  `usuario_removido`  VARCHAR(50)   NULL,
  `motivo`            VARCHAR(255)  NULL,
  `numnf_gerou`       DOUBLE        NULL,
  `anomes_fat_gerou`  VARCHAR(7)    NULL,
  `numnf`             DOUBLE        AS (`numnf_gerou`) VIRTUAL,
  `anomes_fat`        VARCHAR(7)    AS (`anomes_fat_gerou`) VIRTUAL,
  `banarrec`          INT           NULL,
  `banident`          VARCHAR(100)  NULL,
  PRIMARY KEY (`id`),
  KEY (`zona`, `livro`, `conta`),
  KEY (`unid_id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Readings staged for and returned by the handheld readers (repositorioConsumiPalm).
DROP TABLE IF EXISTS `consumipalm`;
CREATE TABLE `consumipalm` (
  `uniqueid`   INT          NULL,
  `category`   INT          NULL,
  `dirty`      INT          NULL,
  `secret`     INT          NULL,
  `status`     INT          NULL,
  `rota`       VARCHAR(10)  NULL,
  `seq`        VARCHAR(10)  NULL,
  `setor`      VARCHAR(10)  NULL,
  `zona`       VARCHAR(10)  NULL,
  `livro`      VARCHAR(10)  NULL,
  `conta`      VARCHAR(10)  NULL,
  `medidor`    VARCHAR(30)  NULL,
  `leit_ant`   VARCHAR(20)  NULL,
  `leit_atual` VARCHAR(20)  NULL,
  `ocorrenc`   VARCHAR(10)  NULL,
  `medkvarh`   VARCHAR(20)  NULL,
  `kvarh`      VARCHAR(20)  NULL,
  `kvarhatual` VARCHAR(20)  NULL,
  `endereco`   VARCHAR(100) NULL,
  `municip`    VARCHAR(30)  NULL,
  `data`       DATE         NULL,
  `nome`       VARCHAR(60)  NULL,
  `media`      VARCHAR(20)  NULL,
  `situacao`   VARCHAR(1)   NULL,
  KEY (`rota`, `seq`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
