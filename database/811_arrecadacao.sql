-- Collection tables that the screens' SQL names and no other file makes: manual write-off prints, the runs of the
-- automatic jobs, double payments and manual refunds, bank slip numbers, the print shop and subsidy registers, and
-- the work tables of the debt-clearance declaration, the website's invoices. Columns as the statements write and read
-- them. Re-runnable.
USE `fatf_pritavex`;

-- Baixa manual (frmRecMan): each write-off batch of a payment date and bank gets the next index_impressao, which
-- Reimpressão lists and reprints.
CREATE TABLE IF NOT EXISTS `reimpressaobaixamanual` (
  `id`              INT          NOT NULL AUTO_INCREMENT,
  `id_banco`        INT          NULL,
  `motivo`          VARCHAR(255) NULL,
  `datapagto`       DATE         NULL,
  `nf`              BIGINT       NULL,
  `mesano`          VARCHAR(7)   NULL,
  `datahora_etapa`  DATETIME     NULL,
  `index_impressao` INT          NULL,
  PRIMARY KEY (`id`),
  KEY (`datapagto`, `id_banco`, `index_impressao`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The automatic notice run (frmPrincipal, frmRecArq) and the monthly jobs (execucao_automatica: frmEntregaReaviso).
CREATE TABLE IF NOT EXISTS `log_execucao_automatica_reaviso` (
  `id`            INT          NOT NULL AUTO_INCREMENT,
  `data_execucao` DATETIME     NULL,
  `descricao`     VARCHAR(100) NULL,
  `id_usuario`    INT          NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `execucao_automatica` (
  `id`            INT         NOT NULL AUTO_INCREMENT,
  `funcao`        VARCHAR(50) NULL,
  `data_execucao` DATETIME    NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Relatórios > Arrecadação > Duplicidade (frmRelDuplicidadePagto): the movements of the double payments (refunds,
-- billed and collected items) with the running balances, and the refunds entered by hand. Its columns in the order of
-- AUX_DUPLICIDADE_PAGAMENTO, which the screen fills with INSERT ... SELECT *.
CREATE TABLE IF NOT EXISTS `duplicidade_pagamento` (
  `anomes`         INT           NULL,
  `id`             INT           NOT NULL AUTO_INCREMENT,
  `movto`          DATE          NULL,
  `lancado`        DECIMAL(15,2) NULL,
  `cobranca`       DECIMAL(15,2) NULL,
  `faturado`       DECIMAL(15,2) NULL,
  `arrecadado`     DECIMAL(15,2) NULL,
  `saldo_aberto`   DECIMAL(15,2) NULL,
  `manual`         DECIMAL(15,2) NULL,
  `saldo_contabil` DECIMAL(15,2) NULL,
  `numnf`          BIGINT        NULL,
  `mesano`         VARCHAR(7)    NULL,
  `referencia`     VARCHAR(100)  NULL,
  `grupo`          VARCHAR(1)    NULL,
  `zona`           VARCHAR(10)   NULL,
  `livro`          VARCHAR(10)   NULL,
  `conta`          VARCHAR(10)   NULL,
  `cons_id`        INT           NULL,
  `unid_id`        INT           NULL,
  `nome`           VARCHAR(100)  NULL,
  PRIMARY KEY (`id`),
  KEY (`anomes`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `devolucao_manual` (
  `id`                  INT           NOT NULL AUTO_INCREMENT,
  `numnf`               BIGINT        NULL,
  `mesano`              VARCHAR(7)    NULL,
  `valor`               DECIMAL(15,2) NULL,
  `devolucao`           DATE          NULL,
  `devolvido`           DECIMAL(15,2) NULL,
  `zona`                VARCHAR(10)   NULL,
  `livro`               VARCHAR(10)   NULL,
  `conta`               VARCHAR(10)   NULL,
  `nome`                VARCHAR(100)  NULL,
  `anomes`              INT           NULL,
  `cons_id`             INT           NULL,
  `unid_id`             INT           NULL,
  `vecto`               DATE          NULL,
  `pagto`               DATE          NULL,
  `grupo`               VARCHAR(1)    NULL,
  `cancelado`           TINYINT       NULL DEFAULT 0,
  `dt_cancelamento`     DATE          NULL,
  `motivo_cancelamento` VARCHAR(255)  NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The bank's slip number of an invoice (frmRecArq: returns that carry the slip number instead of the invoice's).
CREATE TABLE IF NOT EXISTS `nosso_numero` (
  `nosso_numero`  VARCHAR(30)   NOT NULL,
  `numero_fatura` BIGINT        NULL,
  `numnf`         BIGINT        NULL,
  `datavenc`      DATE          NULL,
  `valorliq`      DECIMAL(15,2) NULL,
  PRIMARY KEY (`nosso_numero`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Arquivos > Gráfica: the lines of the print shop file (emptied when the screen closes).
CREATE TABLE IF NOT EXISTS `grafica` (
  `id`    INT  NOT NULL AUTO_INCREMENT,
  `linha` TEXT NULL,
  PRIMARY KEY (`id`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Controle Subvenções (frmEmissaoSubvencao): the operations registered (tpoperacao U unit / C consumer, tpacao
-- R registered / A changed) of an identifier.
CREATE TABLE IF NOT EXISTS `scs` (
  `id`            INT          NOT NULL AUTO_INCREMENT,
  `tpoperacao`    VARCHAR(1)   NULL,
  `tpacao`        VARCHAR(1)   NULL,
  `identificador` VARCHAR(30)  NULL,
  `dtregistro`    DATE         NULL,
  `desc`          VARCHAR(255) NULL,
  PRIMARY KEY (`id`),
  KEY (`tpoperacao`, `tpacao`, `identificador`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Declaração de Quitação: the report's work tables, which the screen rebuilds on opening (frmDeclaracaoQuitacao.TabelaAuxiliar),
-- in the same shape.
CREATE TABLE IF NOT EXISTS `aux_rel_declaracao_debito` (
  `nm_usuario` VARCHAR(20)  NULL,
  `cons_id`    VARCHAR(10)  NULL,
  `zona`       VARCHAR(10)  NULL,
  `livro`      VARCHAR(10)  NULL,
  `conta`      VARCHAR(10)  NULL,
  `ano`        VARCHAR(10)  NULL,
  `rota`       VARCHAR(10)  NULL,
  `nome`       VARCHAR(100) NULL,
  `uf`         VARCHAR(10)  NULL,
  `cep`        VARCHAR(10)  NULL,
  `cidade`     VARCHAR(100) NULL,
  `distrito`   VARCHAR(100) NULL,
  `bairro`     VARCHAR(100) NULL,
  `end`        VARCHAR(100) NULL,
  `numero`     VARCHAR(10)  NULL,
  `comple`     VARCHAR(50)  NULL,
  `quadra`     VARCHAR(30)  NULL,
  `lote`       VARCHAR(20)  NULL,
  `cpf`        VARCHAR(20)  NULL,
  `rg`         VARCHAR(20)  NULL,
  `inscr`      VARCHAR(20)  NULL,
  `fase`       VARCHAR(20)  NULL,
  `tensao`     VARCHAR(20)  NULL,
  `medidor`    VARCHAR(20)  NULL,
  `agrupa`     VARCHAR(20)  NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `aux_rel_declaracao_debito_faturas` (
  `nm_usuario` VARCHAR(20)  NULL,
  `numnf`      VARCHAR(10)  NULL,
  `mesano`     VARCHAR(10)  NULL,
  `ano`        VARCHAR(10)  NULL,
  `datavenc`   VARCHAR(100) NULL,
  `datapag`    VARCHAR(100) NULL,
  `valor`      VARCHAR(10)  NULL,
  `cons_id`    VARCHAR(10)  NULL,
  `zona`       VARCHAR(10)  NULL,
  `livro`      VARCHAR(10)  NULL,
  `conta`      VARCHAR(12)  NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The company's website database: the invoices published there, which Voltar Fatura takes off (by numnf and the
-- month; id_numero_fiscal and id_ano_mes as the Grupo A / IP screen names them in the database of site.database).
CREATE DATABASE IF NOT EXISTS `pritavex` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE TABLE IF NOT EXISTS `pritavex`.`selteza_faturasnet` (
  `numnf`            BIGINT        NULL,
  `mesano`           INT           NULL,
  `id_numero_fiscal` BIGINT        NULL,
  `id_ano_mes`       INT           NULL,
  KEY (`numnf`, `mesano`),
  KEY (`id_numero_fiscal`, `id_ano_mes`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- The bank return files registered (Retorno: frmRecArq), collection and direct debit, with their items: the screen
-- creates them IF NOT EXISTS in an older shape, so they are made here with the columns its inserts write (who
-- registered the file and when).
CREATE TABLE IF NOT EXISTS `bxarqbco_arr` (
  `banid` INT NOT NULL DEFAULT 0, `datarquivo` DATE NOT NULL DEFAULT '0000-00-00', `seqarquivo` INT NOT NULL DEFAULT 0,
  `arquivo` VARCHAR(255) NULL, `usuario_baixa` VARCHAR(100) NULL, `id_usuario_baixa` INT NULL, `data_hora_baixa` DATETIME NULL,
  `pre_reg` INT DEFAULT 0, `pre_vlr` DECIMAL(14,2) NULL, `pre_tax` DECIMAL(14,2) NULL,
  `rec_reg` INT DEFAULT 0, `rec_vlr` DECIMAL(14,2) NULL, `rec_tax` DECIMAL(14,2) NULL,
  `res_reg` INT DEFAULT 0, `res_vlr` DECIMAL(14,2) NULL, `res_tax` DECIMAL(14,2) NULL,
  `dub_reg` INT DEFAULT 0, `dub_vlr` DECIMAL(14,2) NULL, `dub_tax` DECIMAL(14,2) NULL,
  `efe_reg` INT DEFAULT 0, `efe_vlr` DECIMAL(14,2) NULL, `efe_tax` DECIMAL(14,2) NULL,
  `est_nec` INT DEFAULT 0, `est_rec` INT DEFAULT 0, `est_dev` INT DEFAULT 0,
  PRIMARY KEY (`banid`, `datarquivo`, `seqarquivo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `bxarqbco_arr_itens` (
  `banid` INT NOT NULL DEFAULT 0, `datarquivo` DATE NOT NULL DEFAULT '0000-00-00', `seqarquivo` INT NOT NULL DEFAULT 0,
  `seqreg` INT NOT NULL DEFAULT 0, `zona` CHAR(3) NULL, `livro` CHAR(2) NULL, `conta` CHAR(6) NULL,
  `numnf` DOUBLE NOT NULL DEFAULT 0, `mesano` VARCHAR(7) NOT NULL DEFAULT '', `datapgto` DATE DEFAULT '0000-00-00',
  `datacred` DATE DEFAULT '0000-00-00', `datavcto` DATE DEFAULT '0000-00-00', `recebido` DECIMAL(14,2) NULL,
  `tarifa` DECIMAL(14,2) NULL, `nrbco` CHAR(3) NULL, `nrag` VARCHAR(7) NULL, `formaarr` VARCHAR(255) NULL,
  `avisos` VARCHAR(255) NULL, `grupo` CHAR(1) NULL, `diferenca` DOUBLE NOT NULL DEFAULT 0,
  `unid_id` INT NOT NULL DEFAULT 0, `cons_id` INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`banid`, `datarquivo`, `seqarquivo`, `seqreg`),
  KEY `keyzona` (`zona`), KEY `keylivro` (`livro`), KEY `keyconta` (`conta`), KEY `keygrupo` (`grupo`), KEY `keynumnf` (`numnf`), KEY `keymesano` (`mesano`),
  CONSTRAINT `fk_itens_bxarqbco_arr` FOREIGN KEY (`banid`, `datarquivo`, `seqarquivo`) REFERENCES `bxarqbco_arr` (`banid`, `datarquivo`, `seqarquivo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `bxarqbco_deb` (
  `banid` INT NOT NULL DEFAULT 0, `datarquivo` DATE NOT NULL DEFAULT '0000-00-00', `seqarquivo` INT NOT NULL DEFAULT 0,
  `arquivo` VARCHAR(255) NULL, `usuario_baixa` VARCHAR(100) NULL, `id_usuario_baixa` INT NULL, `data_hora_baixa` DATETIME NULL,
  `pre_reg` INT DEFAULT 0, `pre_vlr` DECIMAL(14,2) NULL, `pre_tax` DECIMAL(14,2) NULL,
  `deb_reg` INT DEFAULT 0, `deb_vlr` DECIMAL(14,2) NULL, `deb_tax` DECIMAL(14,2) NULL,
  `ndb_reg` INT DEFAULT 0, `ndb_vlr` DECIMAL(14,2) NULL, `ndb_tax` DECIMAL(14,2) NULL,
  `dub_reg` INT DEFAULT 0, `dub_vlr` DECIMAL(14,2) NULL, `dub_tax` DECIMAL(14,2) NULL,
  `efe_reg` INT DEFAULT 0, `efe_vlr` DECIMAL(14,2) NULL, `efe_tax` DECIMAL(14,2) NULL,
  `est_nec` INT DEFAULT 0, `est_rec` INT DEFAULT 0, `est_dev` INT DEFAULT 0,
  PRIMARY KEY (`banid`, `datarquivo`, `seqarquivo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS `bxarqbco_deb_itens` (
  `banid` INT NOT NULL DEFAULT 0, `datarquivo` DATE NOT NULL DEFAULT '0000-00-00', `seqarquivo` INT NOT NULL DEFAULT 0,
  `seqreg` INT NOT NULL DEFAULT 0, `zona` CHAR(3) NULL, `livro` CHAR(2) NULL, `conta` CHAR(6) NULL,
  `numnf` DOUBLE NOT NULL DEFAULT 0, `mesano` VARCHAR(7) NOT NULL DEFAULT '', `datadbto` DATE DEFAULT '0000-00-00',
  `datavcto` DATE DEFAULT '0000-00-00', `debitado` DECIMAL(14,2) NULL, `tarifa` DECIMAL(14,2) NULL, `nrbco` CHAR(3) NULL,
  `nrag` VARCHAR(10) NULL, `formadeb` VARCHAR(255) NULL, `movimento` VARCHAR(255) NULL, `avisos` VARCHAR(255) NULL,
  `grupo` CHAR(1) NULL, `diferenca` DOUBLE NOT NULL DEFAULT 0, `unid_id` INT NOT NULL DEFAULT 0, `cons_id` INT NOT NULL DEFAULT 0,
  PRIMARY KEY (`banid`, `datarquivo`, `seqarquivo`, `seqreg`),
  KEY `keyzona` (`zona`), KEY `keylivro` (`livro`), KEY `keyconta` (`conta`), KEY `keygrupo` (`grupo`), KEY `keynumnf` (`numnf`), KEY `keymesano` (`mesano`),
  CONSTRAINT `fk_itens_bxarqbco_deb` FOREIGN KEY (`banid`, `datarquivo`, `seqarquivo`) REFERENCES `bxarqbco_deb` (`banid`, `datarquivo`, `seqarquivo`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
