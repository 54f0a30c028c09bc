-- What 011's calls (dalmera.Util.API.ClassFaturaController) need beside the data-layer files: the helpers that the
-- invoice print (006's clsImpressaoFaturas_v2) names in its SQL and no other file defines (the number table
-- `numbers_aux`, the functions BUSCAVALORITEM and MontaItensImpA, the register of consumers `consumidor` of the
-- database `table_lc`), and one seeded unit: its consumer, its reading, its open invoice of 12/2026 charged at the
-- bank 756 (Sicoob, whose settings in 100_bancos.sql point at the bank stand-in on 127.0.0.1:18081; movement type N,
-- no debit, as the bank register writes it).
USE `fatf_pritavex`;

-- The numbers 1..200: the print splits an invoice's item lines (one a line) by joining them.
DROP TABLE IF EXISTS `numbers_aux`;
CREATE TABLE `numbers_aux` (`n` INT NOT NULL PRIMARY KEY);
INSERT INTO `numbers_aux` (`n`) WITH RECURSIVE `s` (`n`) AS (SELECT 1 UNION ALL SELECT `n` + 1 FROM `s` WHERE `n` < 200) SELECT `n` FROM `s`;

DELIMITER //

-- The value of the item `codigo` in an invoice's items (`itensserv`: entries `code?value$...;`, the value with a
-- decimal point): the sum over the entries whose code begins with `codigo` (0302080099 left out), as moduleGlobal's
-- BuscaValorItem reads them; 0 when there is none. A DOUBLE, as the Samp report reads it.
DROP FUNCTION IF EXISTS `BUSCAVALORITEM`//
CREATE FUNCTION `BUSCAVALORITEM`(`itens` TEXT, `codigo` VARCHAR(20)) RETURNS DOUBLE DETERMINISTIC
BEGIN
  DECLARE `total` DECIMAL(18,6) DEFAULT 0;
  DECLARE `i` INT DEFAULT 1;
  DECLARE `entrada` TEXT;
  WHILE `i` <= CHAR_LENGTH(IFNULL(`itens`, '')) - CHAR_LENGTH(REPLACE(IFNULL(`itens`, ''), ';', '')) DO
    SET `entrada` = TRIM(SUBSTRING_INDEX(SUBSTRING_INDEX(`itens`, ';', `i`), ';', -1));
    IF LOCATE('?', `entrada`) > 0 AND LEFT(`entrada`, CHAR_LENGTH(`codigo`)) = `codigo`
       AND SUBSTRING_INDEX(`entrada`, '?', 1) <> '0302080099' THEN
      SET `total` = `total` + IFNULL(CAST(NULLIF(SUBSTRING_INDEX(SUBSTRING_INDEX(`entrada`, '?', -1), '$', 1), '') AS DECIMAL(18,6)), 0);
    END IF;
    SET `i` = `i` + 1;
  END WHILE;
  RETURN `total`;
END//

-- The printed item lines of an invoice that has no `itensImp` (one a line: the item's description from `codigos`,
-- a space, its value with a decimal comma), from the items of the invoice `numnf` of `mesano`.
DROP FUNCTION IF EXISTS `MontaItensImpA`//
CREATE FUNCTION `MontaItensImpA`(`p_numnf` BIGINT, `p_anomes_fat` INT, `p_mesano` VARCHAR(10)) RETURNS TEXT READS SQL DATA
BEGIN
  DECLARE `itens` TEXT;
  DECLARE `linhas` TEXT DEFAULT NULL;
  DECLARE `i` INT DEFAULT 1;
  DECLARE `entrada` TEXT;
  SELECT `itensserv` INTO `itens` FROM `nf` WHERE `numnf` = `p_numnf` AND `mesano` = `p_mesano` LIMIT 1;
  WHILE `i` <= CHAR_LENGTH(IFNULL(`itens`, '')) - CHAR_LENGTH(REPLACE(IFNULL(`itens`, ''), ';', '')) DO
    SET `entrada` = TRIM(SUBSTRING_INDEX(SUBSTRING_INDEX(`itens`, ';', `i`), ';', -1));
    IF LOCATE('?', `entrada`) > 0 THEN
      SET `linhas` = CONCAT_WS('\n', `linhas`, CONCAT(
        IFNULL((SELECT `descri` FROM `codigos` WHERE `num` = SUBSTRING_INDEX(`entrada`, '?', 1) LIMIT 1), SUBSTRING_INDEX(`entrada`, '?', 1)), ' ',
        REPLACE(SUBSTRING_INDEX(SUBSTRING_INDEX(`entrada`, '?', -1), '$', 1), '.', ',')));
    END IF;
    SET `i` = `i` + 1;
  END WHILE;
  RETURN IFNULL(`linhas`, '');
END//

DELIMITER ;

-- The settings that the group B calculation (classAPIAnalizeProcessamentoFaturas.CalcularFaturaNormal) reads and
-- no other file holds, at their plainest: no limits, rounding, discounts, grouping or mail charges; invoice and NSU
-- numbers from 0.
INSERT IGNORE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('agrupa.cobrar.correio', 'String', 'N', 'N', NULL, 1),
  ('arredondar.total.nf', 'String', 'N', 'N', NULL, 1),
  ('atualizar.conv.antigos', 'String', 'N', 'N', NULL, 1),
  ('calcular.cip.pela.tarifa.ip', 'String', 'False', 'False', NULL, 1),
  ('calcular.unidades.desligadas', 'String', 'False', 'False', NULL, 1),
  ('codigo.agrupamento.correio', 'String', '0', '0', NULL, 1),
  ('desc.icms.te.sp', 'String', '0', '0', NULL, 1),
  ('desconto.agua.esgoto.sane', 'String', '0', '0', NULL, 1),
  ('fatura.Calculo.GD.Irrigante.Medidor3Canais', 'String', 'N', 'N', NULL, 1),
  ('limite.residencial', 'String', '0', '0', NULL, 1),
  ('limite.rural', 'String', '0', '0', NULL, 1),
  ('nao.faturar.menor.15.dias', 'String', 'N', 'N', NULL, 1),
  ('percentual.media', 'String', '0', '0', NULL, 1),
  ('ultimo.nr.fiscal', 'String', '0', '0', NULL, 1),
  ('ultimo.nr.fiscal.mg', 'String', '0', '0', NULL, 1),
  ('ultimo.nr.fiscal.rj', 'String', '0', '0', NULL, 1),
  ('ultimo.nr.nsu', 'String', '0', '0', NULL, 1);

-- The size in pixels of the PIX QR code that the invoice print draws (clsImpressaoFaturas_v2.GeraImagemPixNovo).
INSERT IGNORE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES
  ('resize.image.qrcode.pix.width', 'Número Inteiro', '200', '200', NULL, 1),
  ('resize.image.qrcode.pix.height', 'Número Inteiro', '200', '200', NULL, 1);

-- The calculation's own settings (GetConfigGeral("config_calculo", ...)), as `configuracoes`; absent keys take the
-- defaults the code gives.
DROP TABLE IF EXISTS `config_calculo`;
CREATE TABLE `config_calculo` (
  `nome` VARCHAR(255) NOT NULL PRIMARY KEY,
  `tipo` VARCHAR(50) NOT NULL DEFAULT 'String',
  `valor` TEXT NULL,
  `descricao` TEXT NULL
);

-- `tarifa_gd`: the compensated energy's discount percentages (TUSD, TE) of each GD group (0: none), by tariff code and period (dd/MM/yyyy text).
DROP TABLE IF EXISTS `tarifa_gd`;
CREATE TABLE `tarifa_gd` (
  `id` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `num` VARCHAR(20) NULL,
  `unidade` VARCHAR(10) NULL,
  `valor_gd0_tusd` DECIMAL(18,8) NULL,
  `valor_gd0_te` DECIMAL(18,8) NULL,
  `valor_gd1_tusd` DECIMAL(18,8) NULL,
  `valor_gd1_te` DECIMAL(18,8) NULL,
  `valor_gd2_tusd` DECIMAL(18,8) NULL,
  `valor_gd2_te` DECIMAL(18,8) NULL,
  `valor_gd3_tusd` DECIMAL(18,8) NULL,
  `valor_gd3_te` DECIMAL(18,8) NULL,
  `data_inicio` VARCHAR(10) NULL,
  `data_final` VARCHAR(10) NULL,
  KEY (`num`)
);

-- `tarifa_gd_scee`: the compensated energy's tariffs (TUSD, TE) of each GD group (0: none), by tariff code and period (dd/MM/yyyy text).
DROP TABLE IF EXISTS `tarifa_gd_scee`;
CREATE TABLE `tarifa_gd_scee` LIKE `tarifa_gd`;

-- `tarifa_antiga_gd_scee`: the former compensated energy tariffs, for readings that span a tariff change, by tariff code and period (dd/MM/yyyy text).
DROP TABLE IF EXISTS `tarifa_antiga_gd_scee`;
CREATE TABLE `tarifa_antiga_gd_scee` LIKE `tarifa_gd`;

-- The seeded unit 071.01.000001 (zone, book and account as the screens type and pad them: 3, 2 and 6 digits): its consumer, the unit, the Sicoob bank row and the open invoice 710001 of 12/2026.
DELETE FROM `consum` WHERE `consreg` = 710001;
INSERT INTO `consum` (`consreg`, `nome`, `cpf_cnpj`, `rg`, `end`, `numero`, `bairro`, `cidade`, `uf`, `cep`)
  VALUES (710001, 'MARIA DAS DORES', '12345678909', '1234567', 'RUA DAS PALMEIRAS', '71', 'CENTRO', 'PRITAVEX', 'SP', '13000000');

DELETE FROM `uc_faturamento` WHERE `id` = 710001;
INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `clas`, `nome`, `cpf_cnpj`,
  `end`, `numero`, `bairro`, `cidade`, `uf`, `cep`, `end_entrega`, `num_entrega`, `bai_entrega`, `cid_entrega`, `uf_entrega`, `cep_entrega`,
  `rota`, `sequencia`, `fase`, `situacao`, `diavenc`, `banco`, `const`)
  VALUES (710001, 710001, 710001, '071', '01', '000001', 'B', '01B100', '9100', 'MARIA DAS DORES', '12345678909',
  'RUA DAS PALMEIRAS', '71', 'CENTRO', 'PRITAVEX', 'SP', '13000000', 'RUA DAS PALMEIRAS', '71', 'CENTRO', 'PRITAVEX', 'SP', '13000000',
  '0710', '010', 'M', 'L', 10, '756', 1);

DELETE FROM `bancos` WHERE `ban_id` = 756;
INSERT INTO `bancos` (`ban_id`, `nrbco`, `nmbco`, `tpmovto`, `ativo`, `carteira`, `agencia_codigo_beneficiario`)
  VALUES (756, '756', 'SICOOB', 'N', 'S', '1', '3069/123456');
-- A second bank, Caixa's collection (group A), as its return files name it: the bank lists read past the first row
-- (frmReaviso's automatic run, on closing Faturas Pagas, reads lsvBancos.Items(1)).
REPLACE INTO `bancos` (`ban_id`, `nrbco`, `nmbco`, `tpmovto`, `grupo`, `ativo`) VALUES (104, '104', 'CAIXA ECONOMICA', 'A', 'A', 'S');

DELETE FROM `nf` WHERE `numnf` = 710001;
INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`,
  `itensserv`, `valortot`, `valorliq`, `flgst`, `codclas`, `dataleit`, `dataleitant`, `datavenc`, `dataem`, `uf`, `fase`, `banco_fatur`,
  `agencia`, `conta_corrente`, `cfop`, `cpf_cnpj`, `dias`, `caderno`, `rota_quatro`)
  VALUES (710001, '12/2026', 202612, 202612, '071', '01', '000001', 710001, 710001, '0710', 'B', '01B100',
  '0302010009?150$;9902010010?123.45$12/2026;', 123.45, 123.45, '', '9100', '2026-12-01', '2026-11-01', '2026-12-28', '2026-12-05', 'SP', 'M', '756',
  '', '', '5.258', '12345678909', 30, '0710', '0710');
UPDATE `nf` SET `num_med` = '710001' WHERE `numnf` = 710001;
-- The unit's reading of the billing month (`mes.ano.faturamento`, 11/2026), read and ready to bill (status 5).
DELETE FROM `leitmensal` WHERE `unid_id` = 710001;
INSERT INTO `leitmensal` (`zona`, `livro`, `conta`, `rota`, `seq`, `unid_id`, `cons_id`, `leit_ant`, `leit_atual`, `consumo`, `consumofat`,
  `dt_leitant`, `dt_leit`, `dt_aprest`, `dt_proxima_leit`, `status`, `sit`, `ocorrenc`, `classe`, `ta`, `fase`, `const`, `diavenc`, `int_micro_geracao`, `nome`)
  VALUES ('071', '01', '000001', '0710', '010', 710001, 710001, 1000, 1150, 150, 150,
  '2026-10-31', '2026-11-30', '2026-12-01', '2026-12-31', 5, 'L', NULL, '9100', '01B100', 'M', 1, 10, 0, 'MARIA DAS DORES');

-- The energy tariff of the unit's kind (TA 01B1..: the code 01B1011101), R$ 800.00 a MWh from 01/01/2026, with its
-- parts TUSD (01B1011201) and TE (01B1011301) as the Tarifas screen stores a tariff (it shows the total as their sum);
-- the same under 01B1021101 (01B1021201, 01B1021301), the code Fatura Avulsa's class-9 rule reads for class 9100.
DELETE FROM `tarifa` WHERE `num` IN ('01B1011101', '01B1011201', '01B1011301', '01B1021101', '01B1021201', '01B1021301');
INSERT INTO `tarifa` (`num`, `referencia`, `limitkwh`, `descri`, `valor`, `datanova`, `valor_base_economica`, `valor_sem_subsidio`,
  `valor_amarela`, `valor_vermelha`, `valor_tusd_fio_b`)
  VALUES ('01B1011101', '2026-01-01', '999999', 'CONSUMO B1', 800, '01/01/2026', 800, 800, 0, 0, 0),
         ('01B1011201', '2026-01-01', '999999', 'CONSUMO B1 TUSD', 300, '01/01/2026', 300, 300, 0, 0, 0),
         ('01B1011301', '2026-01-01', '999999', 'CONSUMO B1 TE', 500, '01/01/2026', 500, 500, 0, 0, 0),
         ('01B1021101', '2026-01-01', '999999', 'CONSUMO B1 RESIDENCIAL', 800, '01/01/2026', 800, 800, 0, 0, 0),
         ('01B1021201', '2026-01-01', '999999', 'CONSUMO B1 RESIDENCIAL TUSD', 300, '01/01/2026', 300, 300, 0, 0, 0),
         ('01B1021301', '2026-01-01', '999999', 'CONSUMO B1 RESIDENCIAL TE', 500, '01/01/2026', 500, 500, 0, 0, 0);

-- A second invoice of the unit, account 071.01.000002, charged at a bank that 011 does not register slips with (341):
-- 100 kWh at the tariff above, its items as billing writes them.
DELETE FROM `nf` WHERE `numnf` = 710002;
INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`,
  `valortot`, `valorliq`, `flgst`, `datavenc`, `banco_fatur`, `uf`, `ta`, `itensserv`, `caderno`, `rota_quatro`)
  VALUES (710002, '12/2026', 202612, 202612, '071', '01', '000002', 710001, 710001, '0710', 'B', 80.00, 80.00, '', '2026-12-28', '341', 'SP', '01B100',
  '0302010080?100;0302020080?80$ ( 100 x 0,80000 ) ;0302010090?100;0302020090?80$ ( 100 x 0,80000 ) ;0302020009?80;', '0710', '0710');
DELETE FROM `nfpix` WHERE `numnf` IN (710001, 710002);

CREATE DATABASE IF NOT EXISTS `solvilio_pritavex`;
USE `solvilio_pritavex`;

-- The register of consumers (`table_lc`) that the print joins for the consumer's kind (F, J) and CPF/CNPJ; the
-- start of billing (Iniciar Faturamento) copies its name and documents to billing's consum.
DROP TABLE IF EXISTS `consumidor`;
CREATE TABLE `consumidor` (
  `id` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `consreg_fatwin` INT NULL,
  `tipo` VARCHAR(1) NULL,
  `cpf_cnpj` VARCHAR(20) NULL,
  `id_antigo` INT NULL,
  `nome` VARCHAR(100) NULL,
  `associado` TINYINT NULL,
  `matricula` VARCHAR(20) NULL,
  `rg` VARCHAR(20) NULL,
  `ie` VARCHAR(20) NULL,
  `telefone` VARCHAR(20) NULL,
  `celular` VARCHAR(20) NULL,
  `fax` VARCHAR(20) NULL,
  `email` VARCHAR(100) NULL,
  `nome_pai` VARCHAR(100) NULL,
  `nome_mae` VARCHAR(100) NULL,
  `conjuge` VARCHAR(100) NULL,
  `estado_civil` VARCHAR(30) NULL,
  `profissao` VARCHAR(60) NULL,
  `data_cadastro` DATETIME NULL,
  `data_nascimento` DATE NULL,
  `uf_nascimento` VARCHAR(2) NULL,
  `id_endereco` INT NULL,
  `endereco` VARCHAR(100) NULL,
  `numero` VARCHAR(10) NULL,
  `complemento` VARCHAR(50) NULL,
  `quadra` VARCHAR(30) NULL,
  `lote` VARCHAR(20) NULL,
  `bairro` VARCHAR(100) NULL,
  `distrito` VARCHAR(100) NULL,
  `municipio` VARCHAR(100) NULL,
  `uf` VARCHAR(2) NULL,
  `cep` VARCHAR(10) NULL,
  `id_banco` INT NULL,
  `descricao_banco` VARCHAR(100) NULL,
  `agencia` VARCHAR(20) NULL,
  `conta_corrente` VARCHAR(20) NULL,
  `observacao` TEXT NULL,
  KEY (`consreg_fatwin`)
);
INSERT INTO `consumidor` (`consreg_fatwin`, `tipo`, `cpf_cnpj`, `nome`, `rg`, `numero`, `uf`, `cep`)
  VALUES (710001, 'F', '123.456.789-09', 'MARIA DAS DORES', '1234567', '71', 'SP', '13000000');

-- The company's set of units (`conjunto`: code and name) that the print shows with the continuity indicators.
DROP TABLE IF EXISTS `conjunto`;
CREATE TABLE `conjunto` (
  `id_conjunto` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `codigo` VARCHAR(20) NULL,
  `nome` VARCHAR(100) NULL
);
INSERT INTO `conjunto` (`codigo`, `nome`) VALUES ('00001', 'PRITAVEX');

CREATE DATABASE IF NOT EXISTS `medicaopritavex`;
USE `medicaopritavex`;

-- The meters of the metering database (`table_medicao_lc`): number and constants, which the print's technical data reads.
DROP TABLE IF EXISTS `medidor`;
CREATE TABLE `medidor` (
  `numero` VARCHAR(30) NOT NULL PRIMARY KEY,
  `const_kwh` DECIMAL(12,4) NULL,
  `const_kwh_p` DECIMAL(12,4) NULL,
  `const_kwh_fp` DECIMAL(12,4) NULL,
  `id` INT NULL,
  `unid_id` INT NULL,
  `grupo` VARCHAR(1) NULL,
  `situacao` VARCHAR(20) NULL,
  `modelo` VARCHAR(60) NULL,
  `numero_digitos` INT NULL,
  `data_fabricacao` DATE NULL,
  `fase_ligacao` VARCHAR(4) NULL,
  `const_kw` DECIMAL(12,4) NULL,
  `const_kw_p` DECIMAL(12,4) NULL,
  `const_kw_fp` DECIMAL(12,4) NULL,
  `const_kvarh` DECIMAL(12,4) NULL,
  `const_kvarh_p` DECIMAL(12,4) NULL,
  `const_kvarh_fp` DECIMAL(12,4) NULL,
  `id_fabricante` INT NULL, `descricao_fabricante` VARCHAR(100) NULL,
  `id_tipo_medidor` INT NULL, `descricao_tipo_medidor` VARCHAR(100) NULL,
  `id_tipo_fase` INT NULL, `descricao_tipo_fase` VARCHAR(100) NULL,
  `id_tipo_grandeza_medida` INT NULL, `descricao_tipo_grandeza_medida` VARCHAR(100) NULL,
  `id_tipo_padrao_medicao` INT NULL, `descricao_tipo_padrao_medicao` VARCHAR(100) NULL,
  `id_corrente` INT NULL, `descricao_corrente` VARCHAR(100) NULL,
  `id_tensao` INT NULL, `descricao_tensao` VARCHAR(100) NULL,
  `id_disjuntor` INT NULL, `descricao_disjuntor` VARCHAR(100) NULL,
  `id_transformador` INT NULL, `descricao_transformador` VARCHAR(100) NULL,
  KEY (`id`)
);
INSERT INTO `medidor` (`numero`, `const_kwh`, `const_kwh_p`, `const_kwh_fp`) VALUES ('710001', 1, 1, 1);
