-- Logs and declarations (D-M): routes sent to readers, invoice actions, e-mailed invoices, and the yearly
-- debt declarations (the columns as frmDeclaracaoQuitacao creates the tables when they are missing).
USE `fatf_pritavex`;

DROP TABLE IF EXISTS `log_leiturista_rota`;
CREATE TABLE `log_leiturista_rota` (
  `IdLeiturista` INT NULL,
  `Rota` VARCHAR(100) NULL,
  `DataEnvio` DATETIME NULL,
  KEY `ix_log_leiturista_rota` (`DataEnvio`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `log_nf`;
CREATE TABLE `log_nf` (
  `Tela` VARCHAR(100) NULL,
  `Zona` VARCHAR(100) NULL,
  `Livro` VARCHAR(100) NULL,
  `Conta` VARCHAR(100) NULL,
  `Usuario` VARCHAR(100) NULL,
  `NumeroNota` DECIMAL(17,4) NULL,
  `ValorNota` DECIMAL(17,4) NULL,
  `AnoMes` INT NULL,
  `Grupo` VARCHAR(100) NULL,
  `Observacao` TEXT NULL,
  `Tipo` VARCHAR(100) NULL,
  `DataHora` DATETIME NULL,
  KEY `ix_log_nf` (`Zona`, `Livro`, `Conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `envio_email_faturas`;
CREATE TABLE `envio_email_faturas` (
  `zona` VARCHAR(100) NULL,
  `livro` VARCHAR(100) NULL,
  `conta` VARCHAR(100) NULL,
  `rota` VARCHAR(100) NULL,
  `numnf` BIGINT NULL,
  `email` VARCHAR(100) NULL,
  `envioemail` VARCHAR(100) NULL,
  `dataenvio` DATETIME NULL,
  KEY `ix_envio_email_faturas` (`zona`, `livro`, `conta`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `declaracao_debito`;
CREATE TABLE IF NOT EXISTS `declaracao_debito` (
 `ano`           INTEGER(4)   DEFAULT '0',
 `cons_id`       INTEGER      DEFAULT '0',
 `zona`          CHAR(3)      DEFAULT NULL,
 `livro`         CHAR(2)      DEFAULT NULL,
 `conta`         VARCHAR(6)   DEFAULT NULL,
 `rota`          VARCHAR(9)   DEFAULT NULL,
 `nome`          VARCHAR(70)  DEFAULT NULL,
 `uf`            CHAR(2)      DEFAULT NULL,
 `cep`           VARCHAR(15)  DEFAULT NULL,
 `cidade`        VARCHAR(60)  DEFAULT NULL,
 `distrito`      VARCHAR(60)  DEFAULT NULL,
 `bairro`        VARCHAR(60)  DEFAULT NULL,
 `end`           VARCHAR(70)  DEFAULT NULL,
 `numero`        VARCHAR(10)  DEFAULT NULL,
 `comple`        VARCHAR(100) DEFAULT NULL,
 `quadra`        VARCHAR(10)  DEFAULT NULL,
 `lote`          VARCHAR(10)  DEFAULT NULL,
 `uf_entrega`    CHAR(2)      DEFAULT NULL,
 `cep_entrega`   VARCHAR(15)  DEFAULT NULL,
 `cid_entrega`   VARCHAR(60)  DEFAULT NULL,
 `dis_entrega`   VARCHAR(60)  DEFAULT NULL,
 `bai_entrega`   VARCHAR(60)  DEFAULT NULL,
 `end_entrega`   VARCHAR(70)  DEFAULT NULL,
 `num_entrega`   VARCHAR(10)  DEFAULT NULL,
 `compl_entrega` VARCHAR(100) DEFAULT NULL,
 `qua_entrega`   VARCHAR(10)  DEFAULT NULL,
 `lot_entrega`   VARCHAR(10)  DEFAULT NULL,
 `cpf`           VARCHAR(20)  DEFAULT NULL,
 `rg`            VARCHAR(25)  DEFAULT NULL,
 `insc`          VARCHAR(25)  DEFAULT NULL,
 `fase`          CHAR(1)      DEFAULT NULL,
 `tensao`        VARCHAR(10)  DEFAULT NULL,
 `medidor`       VARCHAR(18)  DEFAULT NULL,
 `agrupa`        VARCHAR(5)  DEFAULT NULL,
 -- first and last due date of the declared invoices: written by frmDeclaracaoQuitacao.Impressao.vb
 -- AjustaDeclaracaoDebito, read by the bills of frmEnvioGrafica.BuscaFiltros.vb:520 (1900-01-01 as its "none")
 `datavenc_menor` DATE        DEFAULT '1900-01-01',
 `datavenc_maior` DATE        DEFAULT '1900-01-01',
  PRIMARY KEY  (`ano`,`cons_id`,`zona`,`livro`,`conta`)
) ENGINE=InnoDB DEFAULT CHARSET=latin1;

DROP TABLE IF EXISTS `declaracao_debito_faturas`;
CREATE TABLE IF NOT EXISTS `declaracao_debito_faturas` (
 `numnf`         DOUBLE        NOT NULL DEFAULT '0',
 `mesano`        INTEGER(6)    NOT NULL DEFAULT '0',
 `ano`           INTEGER(4)    NOT NULL DEFAULT '0',
 `datavenc`      DATE          DEFAULT '1900-01-01',
 `datapag`       DATE          DEFAULT '1900-01-01',
 `valor`         DECIMAL(14,2) DEFAULT NULL,
 `cons_id`       INTEGER       DEFAULT '0',
 `zona`          CHAR(3)       DEFAULT NULL,
 `livro`         CHAR(2)       DEFAULT NULL,
 `conta`         VARCHAR(6)    DEFAULT NULL,
  PRIMARY KEY  (`numnf`,`mesano`, `ano`),
          KEY `keyano`   (`ano`),
          KEY `keycons`  (`cons_id`),
          KEY `keyzona`  (`zona`),
          KEY `keylivro` (`livro`),
          KEY `keyconta` (`conta`)
) ENGINE=InnoDB DEFAULT CHARSET=latin1;
