-- The views that the screens' SQL reads: the exports of the invoices and of the instalments, the tariffs of the
-- SIASE file side by side, the units of each group as the grouping report names them, and the audit trail of the
-- consumer and unit registers that Consulta Alterações lists (vw<table>_auditoria). Re-runnable.
USE `fatf_pritavex`;

-- Exporta Faturas (frmExportaFaturamento): one line an invoice, its columns the file's header.
CREATE OR REPLACE VIEW `vwexporta_faturamento` AS
SELECT `nf`.`numnf`          AS `numero_fatura`,
       `nf`.`mesano`         AS `mesano_fatura`,
       `nf`.`mesano_ref`     AS `mesano_referencia`,
       `nf`.`anomes_fat`     AS `anomes_faturamento`,
       `nf`.`zona`, `nf`.`livro`, `nf`.`conta`,
       `uc`.`nome`           AS `nome`,
       `uc`.`cpf_cnpj`       AS `cpf_cnpj`,
       `nf`.`grupo`, `nf`.`ta`,
       `nf`.`codclas`        AS `classe`,
       `nf`.`rota`,
       `nf`.`dataleitant`    AS `data_leitura_anterior`,
       `nf`.`dataleit`       AS `data_leitura`,
       `nf`.`dataem`         AS `data_emissao`,
       `nf`.`datavenc`       AS `data_vencimento`,
       `nf`.`datapag`        AS `data_pagamento`,
       `nf`.`flgst`, `nf`.`datast`,
       `nf`.`banarrec`       AS `banco_arrecadador`,
       `nf`.`valortot`       AS `valor_total`,
       `nf`.`valorliq`       AS `valor_liquido`
  FROM `nf`
  LEFT JOIN `uc_faturamento` `uc` ON `uc`.`id` = `nf`.`unid_id`;

-- Exporta Relatórios Fechamento (frmExportaRelatorios): the invoices with the names the filters and the Diversos
-- sheets use for the payment date, class and reference month.
CREATE OR REPLACE VIEW `vwexporta_faturamento_nf` AS
SELECT `nf`.*,
       `nf`.`datapag`    AS `data_pagamento`,
       `nf`.`codclas`    AS `codigo_classe`,
       `nf`.`mesano_ref` AS `mesano_referencia`
  FROM `nf`;

-- Impressão de Faturas (frmImpressaoFaturas_v2, frmFaturamentoGrupoA, frmArrec): the invoices of both tables, read
-- when the ones picked lie some in nf and some still in nftransicao.
CREATE OR REPLACE VIEW `vw_faturas` AS
SELECT * FROM `nf`
UNION ALL
SELECT * FROM `nftransicao`;

-- The instalments of the units (Parcelamento): those still to bill (flg '') and those billed with their invoice's
-- state (flgst '' open, P paid).
CREATE OR REPLACE VIEW `vwexporta_parcelamento_faturado` AS
SELECT `p`.`id`, `p`.`codigo`, `p`.`zona`, `p`.`livro`, `p`.`conta`, `p`.`cons_id`, `p`.`unid_id`, `uc`.`nome`, `uc`.`grupo`,
       `p`.`id_parcela`, `p`.`numero_parcela`, `p`.`referencia`, `p`.`valor`, `p`.`data_referencia`, `p`.`dt_cadastro`,
       `p`.`anomes_fat`, `p`.`flg`
  FROM `parcelamento` `p`
  LEFT JOIN `uc_faturamento` `uc` ON `uc`.`id` = `p`.`unid_id`;

CREATE OR REPLACE VIEW `vwexporta_parcelamento_pago` AS
SELECT `p`.`id`, `p`.`codigo`, `p`.`zona`, `p`.`livro`, `p`.`conta`, `p`.`cons_id`, `p`.`unid_id`, `uc`.`nome`, `uc`.`grupo`,
       `p`.`id_parcela`, `p`.`numero_parcela`, `p`.`referencia`, `p`.`valor`, `p`.`data_referencia`, `p`.`anomes_fat`,
       `nf`.`numnf` AS `numero_fatura`, `nf`.`mesano` AS `mesano_fatura`, `nf`.`flgst`, `nf`.`datapag` AS `data_pagamento`
  FROM `parcelamento` `p`
  LEFT JOIN `uc_faturamento` `uc` ON `uc`.`id` = `p`.`unid_id`
  JOIN `nf` ON `nf`.`unid_id` = `p`.`unid_id` AND `nf`.`anomes_fat` = `p`.`anomes_fat` AND `nf`.`flgst` <> 'C';

-- SIASE (frmGerarDadosSiase): the tariffs in force from each date (referencia), one column a tariff code.
CREATE OR REPLACE VIEW `vw_tarifas` AS
SELECT `referencia`,
       MAX(IF(`num` = '01B1011101', `valor`, NULL)) AS `01B1011101`, MAX(IF(`num` = '01B1011201', `valor`, NULL)) AS `01B1011201`,
       MAX(IF(`num` = '01B1011301', `valor`, NULL)) AS `01B1011301`, MAX(IF(`num` = '01B1021104', `valor`, NULL)) AS `01B1021104`,
       MAX(IF(`num` = '01B1021201', `valor`, NULL)) AS `01B1021201`, MAX(IF(`num` = '01B1021202', `valor`, NULL)) AS `01B1021202`,
       MAX(IF(`num` = '01B1021203', `valor`, NULL)) AS `01B1021203`, MAX(IF(`num` = '01B1021204', `valor`, NULL)) AS `01B1021204`,
       MAX(IF(`num` = '01B1021301', `valor`, NULL)) AS `01B1021301`, MAX(IF(`num` = '01B1021302', `valor`, NULL)) AS `01B1021302`,
       MAX(IF(`num` = '01B1021303', `valor`, NULL)) AS `01B1021303`, MAX(IF(`num` = '01B1021304', `valor`, NULL)) AS `01B1021304`,
       MAX(IF(`num` = '01B1911201', `valor`, NULL)) AS `01B1911201`, MAX(IF(`num` = '01B1911202', `valor`, NULL)) AS `01B1911202`,
       MAX(IF(`num` = '01B1911203', `valor`, NULL)) AS `01B1911203`, MAX(IF(`num` = '01B1911301', `valor`, NULL)) AS `01B1911301`,
       MAX(IF(`num` = '01B1911302', `valor`, NULL)) AS `01B1911302`, MAX(IF(`num` = '01B1911303', `valor`, NULL)) AS `01B1911303`,
       MAX(IF(`num` = '01B2011101', `valor`, NULL)) AS `01B2011101`, MAX(IF(`num` = '01B2011201', `valor`, NULL)) AS `01B2011201`,
       MAX(IF(`num` = '01B2011301', `valor`, NULL)) AS `01B2011301`, MAX(IF(`num` = '01B2911201', `valor`, NULL)) AS `01B2911201`,
       MAX(IF(`num` = '01B2911202', `valor`, NULL)) AS `01B2911202`, MAX(IF(`num` = '01B2911203', `valor`, NULL)) AS `01B2911203`,
       MAX(IF(`num` = '01B2911301', `valor`, NULL)) AS `01B2911301`, MAX(IF(`num` = '01B2911302', `valor`, NULL)) AS `01B2911302`,
       MAX(IF(`num` = '01B2911303', `valor`, NULL)) AS `01B2911303`, MAX(IF(`num` = '01B3911201', `valor`, NULL)) AS `01B3911201`,
       MAX(IF(`num` = '01B3911202', `valor`, NULL)) AS `01B3911202`, MAX(IF(`num` = '01B3911203', `valor`, NULL)) AS `01B3911203`,
       MAX(IF(`num` = '01B3911301', `valor`, NULL)) AS `01B3911301`, MAX(IF(`num` = '01B3911302', `valor`, NULL)) AS `01B3911302`,
       MAX(IF(`num` = '01B3911303', `valor`, NULL)) AS `01B3911303`, MAX(IF(`num` = '01B4011201', `valor`, NULL)) AS `01B4011201`,
       MAX(IF(`num` = '01B4011301', `valor`, NULL)) AS `01B4011301`
  FROM `tarifa`
 GROUP BY `referencia`;

-- The units of group A and of group B (Rel. Faturas por Agrupamento joins each by the invoice's group).
CREATE OR REPLACE VIEW `unida` AS
SELECT `id` AS `unid_id`, `cons_id`, `nome`, `zona`, `livro`, `conta`, `grupo` FROM `uc_faturamento` WHERE `grupo` = 'A';
CREATE OR REPLACE VIEW `unidb` AS
SELECT `id` AS `unid_id`, `cons_id`, `nome`, `zona`, `livro`, `conta`, `grupo` FROM `uc_faturamento` WHERE `grupo` = 'B';

-- The audit trail of the consumer and unit registers: each insert, change or removal with its key, the database
-- user and the time; Consulta Alterações lists the vw<table>_auditoria views and filters them by a column.
CREATE TABLE IF NOT EXISTS `auditoria` (
  `id`        INT          NOT NULL AUTO_INCREMENT,
  `tabela`    VARCHAR(64)  NOT NULL,
  `chave`     VARCHAR(30)  NULL,
  `operacao`  VARCHAR(10)  NULL,
  `usuario`   VARCHAR(100) NULL,
  `data_hora` DATETIME     NULL,
  `zona`      VARCHAR(10)  NULL,
  `livro`     VARCHAR(10)  NULL,
  `conta`     VARCHAR(10)  NULL,
  `nome`      VARCHAR(100) NULL,
  `situacao`  VARCHAR(10)  NULL,
  PRIMARY KEY (`id`),
  KEY (`tabela`, `chave`)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DROP TRIGGER IF EXISTS `consum_auditoria_i`;
DROP TRIGGER IF EXISTS `consum_auditoria_u`;
DROP TRIGGER IF EXISTS `consum_auditoria_d`;
DROP TRIGGER IF EXISTS `uc_faturamento_auditoria_i`;
DROP TRIGGER IF EXISTS `uc_faturamento_auditoria_u`;
DROP TRIGGER IF EXISTS `uc_faturamento_auditoria_d`;
CREATE TRIGGER `consum_auditoria_i` AFTER INSERT ON `consum` FOR EACH ROW
  INSERT INTO `auditoria` (`tabela`, `chave`, `operacao`, `usuario`, `data_hora`, `nome`)
  VALUES ('consum', NEW.`consreg`, 'INCLUSAO', CURRENT_USER(), NOW(), NEW.`nome`);
CREATE TRIGGER `consum_auditoria_u` AFTER UPDATE ON `consum` FOR EACH ROW
  INSERT INTO `auditoria` (`tabela`, `chave`, `operacao`, `usuario`, `data_hora`, `nome`)
  VALUES ('consum', NEW.`consreg`, 'ALTERACAO', CURRENT_USER(), NOW(), NEW.`nome`);
CREATE TRIGGER `consum_auditoria_d` AFTER DELETE ON `consum` FOR EACH ROW
  INSERT INTO `auditoria` (`tabela`, `chave`, `operacao`, `usuario`, `data_hora`, `nome`)
  VALUES ('consum', OLD.`consreg`, 'EXCLUSAO', CURRENT_USER(), NOW(), OLD.`nome`);
CREATE TRIGGER `uc_faturamento_auditoria_i` AFTER INSERT ON `uc_faturamento` FOR EACH ROW
  INSERT INTO `auditoria` (`tabela`, `chave`, `operacao`, `usuario`, `data_hora`, `zona`, `livro`, `conta`, `nome`, `situacao`)
  VALUES ('uc_faturamento', NEW.`id`, 'INCLUSAO', CURRENT_USER(), NOW(), NEW.`zona`, NEW.`livro`, NEW.`conta`, NEW.`nome`, NEW.`situacao`);
CREATE TRIGGER `uc_faturamento_auditoria_u` AFTER UPDATE ON `uc_faturamento` FOR EACH ROW
  INSERT INTO `auditoria` (`tabela`, `chave`, `operacao`, `usuario`, `data_hora`, `zona`, `livro`, `conta`, `nome`, `situacao`)
  VALUES ('uc_faturamento', NEW.`id`, 'ALTERACAO', CURRENT_USER(), NOW(), NEW.`zona`, NEW.`livro`, NEW.`conta`, NEW.`nome`, NEW.`situacao`);
CREATE TRIGGER `uc_faturamento_auditoria_d` AFTER DELETE ON `uc_faturamento` FOR EACH ROW
  INSERT INTO `auditoria` (`tabela`, `chave`, `operacao`, `usuario`, `data_hora`, `zona`, `livro`, `conta`, `nome`, `situacao`)
  VALUES ('uc_faturamento', OLD.`id`, 'EXCLUSAO', CURRENT_USER(), NOW(), OLD.`zona`, OLD.`livro`, OLD.`conta`, OLD.`nome`, OLD.`situacao`);

CREATE OR REPLACE VIEW `vwconsum_auditoria` AS
SELECT `id`, `chave` AS `consreg`, `operacao`, `usuario`, `data_hora`, `nome` FROM `auditoria` WHERE `tabela` = 'consum';
CREATE OR REPLACE VIEW `vwuc_faturamento_auditoria` AS
SELECT `id`, `chave` AS `unid_id`, `operacao`, `usuario`, `data_hora`, `zona`, `livro`, `conta`, `nome`, `situacao`
  FROM `auditoria` WHERE `tabela` = 'uc_faturamento';
