-- Collection tables that the screens' SQL names and no other file makes: manual write-off prints, the runs of the
-- automatic jobs, double payments and manual refunds, bank slip numbers, the print shop and subsidy registers, and
-- the work tables of the debt-clearance declaration. Columns as the statements write and read them. Re-runnable.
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

-- Declaração de Quitação: the report's work tables, which the screen rebuilds on opening (frmDeclaracaoQuitacao.5),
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
