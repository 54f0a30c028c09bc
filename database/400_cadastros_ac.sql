-- Lookup and register tables of the billing database read and written by the A-C repositories
-- (repositorioAgrupa, Alimentador, AlimentadorLigacao, Condutor, Conjunto, Corrente, Classes, Cnae, Ceg*,
-- BobinaCorrente, BobinaTensao, AtendComClaGru, AtendComClaDet): columns as the SQL text and the entities name them.
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `agrupa`;
CREATE TABLE `agrupa` (
  `codigo`    INT          NOT NULL,
  `descricao` VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `alimentador`;
CREATE TABLE `alimentador` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `descricao` VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `alimentador_ligacao`;
CREATE TABLE `alimentador_ligacao` (
  `idrota`        VARCHAR(4) NOT NULL,
  `idalimentador` INT        NULL,
  PRIMARY KEY (`idrota`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `condutor`;
CREATE TABLE `condutor` LIKE `alimentador`;

DROP TABLE IF EXISTS `corrente`;
CREATE TABLE `corrente` LIKE `alimentador`;

DROP TABLE IF EXISTS `conjunto`;
CREATE TABLE `conjunto` (
  `id_conjunto` INT          NOT NULL AUTO_INCREMENT,
  `nome`        VARCHAR(100) NOT NULL DEFAULT '',
  `codigo`      VARCHAR(20)  NULL,
  `descricao`   VARCHAR(100) NULL,
  PRIMARY KEY (`id_conjunto`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `classes`;
CREATE TABLE `classes` (
  `id`        INT          NOT NULL,
  `descri`    VARCHAR(100) NULL,
  `descricao` VARCHAR(100) NULL,
  `situacao`  VARCHAR(20)  NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `cnae`;
CREATE TABLE `cnae` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `codigo`    VARCHAR(20)  NOT NULL DEFAULT '',
  `descricao` VARCHAR(255) NULL,
  `controle`  VARCHAR(20)  NULL,
  `secao`     VARCHAR(2)   NULL,
  `divisao`   VARCHAR(2)   NULL,
  `grupo`     VARCHAR(3)   NULL,
  `classe`    VARCHAR(5)   NULL,
  `subclasse` VARCHAR(7)   NULL,
  PRIMARY KEY (`id`),
  KEY (`codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `ceg_modalidade`;
CREATE TABLE `ceg_modalidade` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `sigla`     VARCHAR(10)  NULL,
  `descricao` VARCHAR(100) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `ceg_situacao`;
CREATE TABLE `ceg_situacao` LIKE `ceg_modalidade`;
DROP TABLE IF EXISTS `ceg_tipos`;
CREATE TABLE `ceg_tipos` LIKE `ceg_modalidade`;

DROP TABLE IF EXISTS `bobina_corrente`;
CREATE TABLE `bobina_corrente` (
  `id`         INT          NOT NULL AUTO_INCREMENT,
  `descricao`  VARCHAR(100) NOT NULL DEFAULT '',
  `situacao`   VARCHAR(20)  NULL DEFAULT 'Ativo',
  `idusuarios` INT          NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `bobina_tensao`;
CREATE TABLE `bobina_tensao` LIKE `bobina_corrente`;
DROP TABLE IF EXISTS `atend_com_cla_gru`;
CREATE TABLE `atend_com_cla_gru` LIKE `bobina_corrente`;

DROP TABLE IF EXISTS `atend_com_cla_det`;
CREATE TABLE `atend_com_cla_det` (
  `id`                             INT          NOT NULL AUTO_INCREMENT,
  `idatend_com_cla_gru`            INT          NOT NULL,
  `descricao`                      VARCHAR(100) NOT NULL DEFAULT '',
  `prazo_horas_urbano`             DOUBLE       NULL,
  `prazo_horas_nao_urbano`         DOUBLE       NULL,
  `prazo_horas_urgente_urbano`     DOUBLE       NULL,
  `prazo_horas_urgente_nao_urbano` DOUBLE       NULL,
  `dias_horas_uteis`               INT          NULL,
  `nivel_gravidade`                INT          NULL,
  `regra_situacao`                 VARCHAR(10)  NULL,
  `regra_croqui`                   INT          NULL,
  `regra_medidor`                  INT          NULL,
  `regra_ramal`                    INT          NULL,
  `regra_verificamedidor`          INT          NULL,
  `situacao`                       VARCHAR(20)  NULL DEFAULT 'Ativo',
  `idusuarios`                     INT          NULL,
  PRIMARY KEY (`id`),
  KEY (`idatend_com_cla_gru`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `classe`;
CREATE TABLE `classe` (
  `id`                     INT          NOT NULL AUTO_INCREMENT,
  `codigo`                 VARCHAR(10)  NOT NULL,
  `descricao`              VARCHAR(100) NULL,
  `conta_faturamento`      VARCHAR(30)  NULL,
  `conta_faturamento_parc` VARCHAR(30)  NULL,
  `id_banco`               INT          NULL,
  PRIMARY KEY (`id`),
  UNIQUE KEY (`codigo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `cargaequip`;
CREATE TABLE `cargaequip` (
  `cod_equipamento` INT          NOT NULL AUTO_INCREMENT,
  `equipamento`     VARCHAR(100) NOT NULL DEFAULT '',
  `carga`           DOUBLE       NULL,
  PRIMARY KEY (`cod_equipamento`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `cargaunid`;
CREATE TABLE `cargaunid` (
  `unid_id`         INT         NOT NULL,
  `grupo`           VARCHAR(5)  NOT NULL DEFAULT '',
  `cod_equipamento` INT         NOT NULL,
  `qtd`             INT         NULL,
  KEY (`unid_id`, `grupo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Neighbourhoods: cod is UF (2) city (4) district (2) neighbourhood (3).
DROP TABLE IF EXISTS `bairro`;
CREATE TABLE `bairro` (
  `cod`      VARCHAR(11)  NOT NULL,
  `codnum`   INT          NOT NULL,
  `nome`     VARCHAR(100) NOT NULL DEFAULT '',
  `coddist`  VARCHAR(10)  NULL,
  `livro`    VARCHAR(2)   NULL,
  PRIMARY KEY (`cod`),
  KEY (`coddist`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `bancos`;
CREATE TABLE `bancos` (
  `ban_id`                      INT          NOT NULL AUTO_INCREMENT,
  `nrbco`                       VARCHAR(3)   NOT NULL,
  `nmbco`                       VARCHAR(100) NULL,
  `tpmovto`                     VARCHAR(1)   NULL,
  `nrag`                        VARCHAR(20)  NULL,
  `ender`                       VARCHAR(100) NULL,
  `bairro`                      VARCHAR(60)  NULL,
  `cidade`                      VARCHAR(60)  NULL,
  `uf`                          VARCHAR(2)   NULL,
  `cep`                         VARCHAR(10)  NULL,
  `dddtel`                      VARCHAR(4)   NULL,
  `tel`                         VARCHAR(12)  NULL,
  `tipo`                        VARCHAR(20)  NULL,
  `convenio`                    VARCHAR(30)  NULL,
  `sequencial`                  BIGINT       NULL,
  `sequencialboleto`            BIGINT       NULL,
  `nmarquivo`                   VARCHAR(60)  NULL,
  `nmarqextesao`                VARCHAR(10)  NULL,
  `grupo`                       VARCHAR(1)   NULL,
  `masc_conta`                  VARCHAR(30)  NULL,
  `conta_debito`                VARCHAR(30)  NULL,
  `conta_credito`               VARCHAR(30)  NULL,
  `id_conta_debito`             BIGINT       NULL,
  `id_conta_credito`            BIGINT       NULL,
  `ativo`                       VARCHAR(1)   NULL DEFAULT 'S',
  `comercio`                    VARCHAR(1)   NULL,
  `contabiliza`                 VARCHAR(1)   NULL,
  `carteira`                    VARCHAR(10)  NULL,
  `agencia_codigo_beneficiario` VARCHAR(30)  NULL,
  `descricao`                   VARCHAR(100) NULL,
  `logotipo`                    LONGBLOB     NULL,
  PRIMARY KEY (`ban_id`),
  KEY (`nrbco`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
