-- 603: tariffs (tarifa, tarifa_antiga, tarifa_ajustes, tarifas_composicao, tarifagrbp) and fees (taxas), range T-Z.
-- tarifa.datanova holds the date in force as "dd/mm/yyyy" text, as the screens' SQL reads it (STR_TO_DATE).
USE `fatf_pritavex`;
DROP TABLE IF EXISTS `tarifa`;
CREATE TABLE `tarifa` (
  `num`                  VARCHAR(20)   NOT NULL,
  `referencia`           DATE          NOT NULL,
  `limitkwh`             VARCHAR(20)   NULL,
  `descri`               VARCHAR(100)  NULL,
  `valor`                DECIMAL(18,8) NULL,
  `datanova`             VARCHAR(10)   NULL,
  `valor_base_economica` DECIMAL(18,8) NULL,
  `valor_sem_subsidio`   DECIMAL(18,8) NULL,
  `valor_amarela`        DECIMAL(18,8) NULL,
  `valor_vermelha`       DECIMAL(18,8) NULL,
  `valor_tusd_fio_b`     DECIMAL(18,8) NULL,
  `un`                   VARCHAR(10)   NULL,
  `num_oito`             VARCHAR(20)   NULL,
  `flgcasc`              VARCHAR(10)   NULL,
  PRIMARY KEY (`num`, `referencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `tarifa_antiga`;
CREATE TABLE `tarifa_antiga` (
  `num`                  VARCHAR(20)   NOT NULL,
  `referencia`           DATE          NOT NULL,
  `datanova`             DATE          NULL,
  `valor`                DECIMAL(18,8) NULL,
  `valor_base_economica` DECIMAL(18,8) NULL,
  `valor_sem_subsidio`   DECIMAL(18,8) NULL,
  PRIMARY KEY (`num`, `referencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `tarifa_ajustes`;
CREATE TABLE `tarifa_ajustes` (
  `id`             INT           NOT NULL AUTO_INCREMENT,
  `grupo`          VARCHAR(5)    NOT NULL,
  `classe_ini`     INT           NOT NULL,
  `classe_fim`     INT           NULL,
  `referencia_ini` DATE          NOT NULL,
  `referencia_fim` DATE          NULL,
  `valor`          DECIMAL(18,8) NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `tarifas_composicao`;
CREATE TABLE `tarifas_composicao` (
  `referencia`          DATE          NOT NULL,
  `descricao`           VARCHAR(100)  NULL,
  `energia`             DECIMAL(18,8) NULL,
  `energia_real`        DECIMAL(18,8) NULL,
  `transmissao`         DECIMAL(18,8) NULL,
  `distribuicao`        DECIMAL(18,8) NULL,
  `enc_setoriais`       DECIMAL(18,8) NULL,
  `perdas`              DECIMAL(18,8) NULL,
  `tributos_icms`       DECIMAL(18,8) NULL,
  `tributos_pis_cofins` DECIMAL(18,8) NULL,
  KEY (`referencia`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `tarifagrbp`;
CREATE TABLE `tarifagrbp` (
  `tipo`    VARCHAR(20)   NULL,
  `codigo`  VARCHAR(20)   NULL,
  `faixa`   VARCHAR(20)   NULL,
  `valorta` DECIMAL(18,8) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `taxas`;
CREATE TABLE `taxas` (
  `id`                INT           NOT NULL AUTO_INCREMENT,
  `zona`              VARCHAR(10)   NOT NULL,
  `livro`             VARCHAR(10)   NOT NULL,
  `conta`             VARCHAR(10)   NOT NULL,
  `cons_id`           INT           NULL,
  `unid_id`           INT           NULL,
  `codigo`            VARCHAR(20)   NULL,
  `descricao`         VARCHAR(100)  NULL,
  `codclass`          INT           NULL,
  `convenio`          VARCHAR(20)   NULL,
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
  PRIMARY KEY (`id`),
  KEY (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
