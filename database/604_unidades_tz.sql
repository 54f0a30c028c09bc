-- 604: consumer unit tables of range T-Z: generation plant codes (unidade_consumidora_ceg), dated events
-- (unidade_consumidora_datas_controle), the metering register's units (unidade_consumidora), the states (uf), and the
-- units of the Link Center database (uc, in the database of the setting table_lc).
USE `fatf_pritavex`;
DROP TABLE IF EXISTS `unidade_consumidora_ceg`;
CREATE TABLE `unidade_consumidora_ceg` (
  `id`                       BIGINT        NOT NULL AUTO_INCREMENT,
  `grupo`                    VARCHAR(5)    NULL,
  `zona`                     VARCHAR(10)   NULL,
  `livro`                    VARCHAR(10)   NULL,
  `conta`                    VARCHAR(10)   NULL,
  `cons_id`                  INT           NULL,
  `unid_id`                  INT           NULL,
  `nome`                     VARCHAR(100)  NULL,
  `cpf_cnpj`                 VARCHAR(20)   NULL,
  `ta`                       VARCHAR(10)   NULL,
  `clas`                     VARCHAR(10)   NULL,
  `descricao_clas`           VARCHAR(100)  NULL,
  `ceg`                      VARCHAR(50)   NULL,
  `descricao`                VARCHAR(100)  NULL,
  `sigla`                    VARCHAR(20)   NULL,
  `dt_conexao`               DATETIME      NULL,
  `potencia`                 DECIMAL(15,3) NULL,
  `id_ceg_modalidade`        INT           NULL,
  `sigla_ceg_modalidade`     VARCHAR(20)   NULL,
  `descricao_ceg_modalidade` VARCHAR(100)  NULL,
  `id_ceg_tipos`             INT           NULL,
  `sigla_ceg_tipos`          VARCHAR(20)   NULL,
  `descricao_ceg_tipos`      VARCHAR(100)  NULL,
  `id_ceg_situacao`          INT           NULL,
  `sigla_ceg_situacao`       VARCHAR(20)   NULL,
  `descricao_ceg_situacao`   VARCHAR(100)  NULL,
  `dt_situacao`              DATETIME      NULL,
  `ativo`                    TINYINT(1)    NOT NULL DEFAULT 1,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `unidade_consumidora_datas_controle`;
CREATE TABLE `unidade_consumidora_datas_controle` (
  `zona`        VARCHAR(10)  NULL,
  `livro`       VARCHAR(10)  NULL,
  `conta`       VARCHAR(10)  NULL,
  `cons_id`     INT          NULL,
  `unid_id`     INT          NULL,
  `grupo`       VARCHAR(5)   NULL,
  `ta`          VARCHAR(10)  NULL,
  `nome`        VARCHAR(100) NULL,
  `id_classe`   VARCHAR(10)  NULL,
  `ds_classe`   VARCHAR(100) NULL,
  `id_tipos`    INT          NULL,
  `ds_tipos`    VARCHAR(100) NULL,
  `id_vigencia` INT          NULL,
  `ds_vigencia` VARCHAR(20)  NULL,
  `dt_movto`    DATETIME     NULL,
  KEY (`cons_id`, `unid_id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `unidade_consumidora`;
CREATE TABLE `unidade_consumidora` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `unid_id`   INT          NULL,
  `cons_id`   INT          NULL,
  `zona`      VARCHAR(100) NULL,
  `livro`     VARCHAR(100) NULL,
  `conta`     VARCHAR(100) NULL,
  `grupo`     VARCHAR(100) NULL,
  `nome`      VARCHAR(100) NULL,
  `situacao`  VARCHAR(100) NULL,
  `idmedidor` INT          NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `uf`;
CREATE TABLE `uf` (
  `codnum` INT          NOT NULL,
  `uf`     VARCHAR(2)   NOT NULL,
  `cod`    VARCHAR(10)  NULL,
  `descr`  VARCHAR(100) NULL,
  PRIMARY KEY (`codnum`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

USE `solvilio_pritavex`;
DROP TABLE IF EXISTS `uc`;
CREATE TABLE `uc` (
  `id`                    INT          NOT NULL AUTO_INCREMENT,
  `unid_id_fatwin`        INT          NULL,
  `id_fatwin`             INT          NULL,
  `grupo`                 VARCHAR(5)   NULL,
  `regiao`                VARCHAR(5)   NULL,
  `tipo`                  VARCHAR(100) NULL,
  `tipo_fase`             VARCHAR(100) NULL,
  `data_cadastro`         DATETIME     NULL,
  `data_contrato_demanda` DATETIME     NULL,
  `data_corte`            DATETIME     NULL,
  `data_desligamento`     DATETIME     NULL,
  `data_hora_usuario`     DATETIME     NULL,
  PRIMARY KEY (`id`),
  KEY (`unid_id_fatwin`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
