-- The functions and procedures that the screens' SQL calls and no other file makes, written from their callers:
-- the original billing month of an invoice, the consumption averages and last consumptions of a unit, the tariff of
-- a reading period in proportion to the days of each tariff, text without accents, the item values of an invoice,
-- the NF3e key's check digit, a unit's state in the subsidy control, an invoice's items into the work table, the
-- codes of the address registers, the Link Center's fees still to bill and the latitude and longitude of a unit's UTM
-- coordinates. Re-runnable.
USE `fatf_pritavex`;

DELIMITER //

-- The billing month (yyyyMM) an invoice's consumption belongs to: a rebilled invoice (cancelada_numnf and
-- cancelada_mesano name the invoice it replaces) takes the month of the first one of its chain; others their
-- anomes_fat (or, when the invoice is not in `nf`, the month of mesano MM/yyyy).
DROP FUNCTION IF EXISTS `get_anomes_original`//
CREATE FUNCTION `get_anomes_original`(`p_numnf` BIGINT, `p_mesano` VARCHAR(10)) RETURNS VARCHAR(6) READS SQL DATA
BEGIN
  DECLARE `v_anomes` INT DEFAULT NULL;
  DECLARE `v_numnf` BIGINT;
  DECLARE `v_mesano` VARCHAR(255);
  DECLARE `v_achou` INT DEFAULT 1;
  DECLARE `v_passos` INT DEFAULT 0;
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET `v_achou` = 0;
  SELECT `anomes_fat`, `cancelada_numnf`, `cancelada_mesano` INTO `v_anomes`, `v_numnf`, `v_mesano`
    FROM `nf` WHERE `numnf` = `p_numnf` AND `mesano` = `p_mesano` LIMIT 1;
  WHILE `v_achou` = 1 AND IFNULL(`v_numnf`, 0) > 0 AND `v_passos` < 24 DO
    SELECT `anomes_fat`, `cancelada_numnf`, `cancelada_mesano` INTO `v_anomes`, `v_numnf`, `v_mesano`
      FROM `nf` WHERE `numnf` = `v_numnf` AND `mesano` = TRIM(`v_mesano`) LIMIT 1;
    SET `v_passos` = `v_passos` + 1;
  END WHILE;
  RETURN IFNULL(`v_anomes`, CONCAT(RIGHT(`p_mesano`, 4), LEFT(`p_mesano`, 2)));
END//

-- The average of the item p_item (kWh read 030201008, injected 0302020996 ...) over the last p_qtd invoices of the
-- unit and consumer (not cancelled) of months before p_anomes (yyyyMM); NULL when there is none.
DROP FUNCTION IF EXISTS `getMediaConsumo`//
CREATE FUNCTION `getMediaConsumo`(`p_unid_id` INT, `p_cons_id` INT, `p_anomes` VARCHAR(6), `p_qtd` INT, `p_item` VARCHAR(20))
  RETURNS DECIMAL(18,2) READS SQL DATA
BEGIN
  DECLARE `v_media` DECIMAL(18,2);
  SELECT AVG(`valor`) INTO `v_media`
    FROM (SELECT `BUSCAVALORITEM`(`itensserv`, `p_item`) AS `valor`
            FROM `nf`
           WHERE `unid_id` = `p_unid_id` AND `cons_id` = `p_cons_id` AND IFNULL(`flgst`, '') <> 'C'
             AND `get_anomes_original`(`numnf`, `mesano`) < `p_anomes`
           ORDER BY `get_anomes_original`(`numnf`, `mesano`) DESC
           LIMIT `p_qtd`) AS `ultimas`;
  RETURN `v_media`;
END//

-- The average kWh read over the last 12 invoices before the month p_anomes (Consulta Média, Conferência de Consumo).
DROP FUNCTION IF EXISTS `CalculaMediaConsumo`//
CREATE FUNCTION `CalculaMediaConsumo`(`p_unid_id` INT, `p_cons_id` INT, `p_anomes` VARCHAR(6)) RETURNS DECIMAL(18,2) READS SQL DATA
  RETURN `getMediaConsumo`(`p_unid_id`, `p_cons_id`, `p_anomes`, 12, '030201008')//

-- The last p_qtd values of the item p_item of the unit's invoices before p_anomes, newest first, as text
-- ("MM/yyyy: value" joined by " | "); '' when there is none.
DROP FUNCTION IF EXISTS `getUltimosConsumosItem`//
CREATE FUNCTION `getUltimosConsumosItem`(`p_anomes` VARCHAR(6), `p_qtd` INT, `p_cons_id` INT, `p_unid_id` INT, `p_item` VARCHAR(20))
  RETURNS TEXT READS SQL DATA
BEGIN
  DECLARE `v_texto` TEXT;
  SELECT GROUP_CONCAT(CONCAT(`mes`, ': ', ROUND(`valor`)) ORDER BY `anomes` DESC SEPARATOR ' | ') INTO `v_texto`
    FROM (SELECT `get_anomes_original`(`numnf`, `mesano`) AS `anomes`,
                 CONCAT(RIGHT(`get_anomes_original`(`numnf`, `mesano`), 2), '/', LEFT(`get_anomes_original`(`numnf`, `mesano`), 4)) AS `mes`,
                 `BUSCAVALORITEM`(`itensserv`, `p_item`) AS `valor`
            FROM `nf`
           WHERE `unid_id` = `p_unid_id` AND `cons_id` = `p_cons_id` AND IFNULL(`flgst`, '') <> 'C'
             AND `get_anomes_original`(`numnf`, `mesano`) < `p_anomes`
           ORDER BY `anomes` DESC
           LIMIT `p_qtd`) AS `ultimas`;
  RETURN IFNULL(`v_texto`, '');
END//

DROP FUNCTION IF EXISTS `getUltimosConsumos`//
CREATE FUNCTION `getUltimosConsumos`(`p_anomes` VARCHAR(6), `p_qtd` INT, `p_cons_id` INT, `p_unid_id` INT) RETURNS TEXT READS SQL DATA
  RETURN `getUltimosConsumosItem`(`p_anomes`, `p_qtd`, `p_cons_id`, `p_unid_id`, '030201008')//

-- The tariff p_num (R$/kWh: `tarifa`.`valor` is per MWh) of the reading period from p_inicio to p_fim, each tariff
-- weighted by the days of the period it was in force (from its referencia to the day before the next one), as
-- moduleGlobal.TarifaProporcional reckons it: both dates one day later for group A and class 6401 (p_grupoa_ou_ip)
-- or when BANDEIRA.PROPORCIONAL.D+1 is True; rounded to 6 places; 0 when no tariff covers the period.
DROP FUNCTION IF EXISTS `fn_tarifa_proporcional`//
CREATE FUNCTION `fn_tarifa_proporcional`(`p_inicio` DATE, `p_fim` DATE, `p_num` VARCHAR(20), `p_grupoa_ou_ip` INT)
  RETURNS DECIMAL(18,6) READS SQL DATA
BEGIN
  DECLARE `v_desloca` INT DEFAULT 0;
  DECLARE `v_tarifa` DECIMAL(18,6);
  IF IFNULL(`p_grupoa_ou_ip`, 0) <> 0 OR IFNULL((SELECT `valor` FROM `configuracoes` WHERE `nome` = 'BANDEIRA.PROPORCIONAL.D+1' LIMIT 1), '') = 'True' THEN
    SET `v_desloca` = 1;
  END IF;
  SELECT ROUND(SUM(`valor` * `dias`) / SUM(`dias`) / 1000, 6) INTO `v_tarifa`
    FROM (SELECT `t`.`valor`,
                 DATEDIFF(LEAST(IFNULL(MIN(`prox`.`referencia`), DATE_ADD(`t`.`referencia`, INTERVAL 5 YEAR)), DATE_ADD(`p_fim`, INTERVAL `v_desloca` DAY)),
                          GREATEST(`t`.`referencia`, DATE_ADD(`p_inicio`, INTERVAL `v_desloca` DAY))) AS `dias`
            FROM `tarifa` `t`
            LEFT JOIN `tarifa` `prox` ON `prox`.`num` = `t`.`num` AND `prox`.`referencia` > `t`.`referencia`
           WHERE `t`.`num` = `p_num` AND `t`.`referencia` <= `p_fim`
           GROUP BY `t`.`num`, `t`.`referencia`, `t`.`valor`) AS `vigencias`
   WHERE `dias` > 0;
  RETURN IFNULL(`v_tarifa`, 0);
END//

-- The text without accents and without characters other than letters, digits, space and , . / - (the TSEE file's
-- names and addresses).
DROP FUNCTION IF EXISTS `RemoverAcentosCaracteres`//
CREATE FUNCTION `RemoverAcentosCaracteres`(`p_texto` TEXT) RETURNS TEXT DETERMINISTIC
BEGIN
  DECLARE `v_de` VARCHAR(60) CHARACTER SET utf8mb4 COLLATE utf8mb4_bin DEFAULT 'ÁÀÂÃÄáàâãäÉÈÊËéèêëÍÌÎÏíìîïÓÒÔÕÖóòôõöÚÙÛÜúùûüÇçÑñ';
  DECLARE `v_para` VARCHAR(60) CHARACTER SET utf8mb4 COLLATE utf8mb4_bin DEFAULT 'AAAAAaaaaaEEEEeeeeIIIIiiiiOOOOOoooooUUUUuuuuCcNn';
  DECLARE `i` INT DEFAULT 1;
  DECLARE `v_texto` TEXT CHARACTER SET utf8mb4 COLLATE utf8mb4_bin DEFAULT `p_texto`;
  IF `v_texto` IS NULL THEN RETURN NULL; END IF;
  WHILE `i` <= CHAR_LENGTH(`v_de`) DO
    SET `v_texto` = REPLACE(`v_texto`, SUBSTRING(`v_de`, `i`, 1), SUBSTRING(`v_para`, `i`, 1));
    SET `i` = `i` + 1;
  END WHILE;
  RETURN REGEXP_REPLACE(`v_texto`, '[^A-Za-z0-9 ,./-]', '');
END//

-- The value of an item in an invoice's items (BUSCAVALORITEM under the name the older SQL uses), and in the items
-- of the invoice numnf of mesano.
DROP FUNCTION IF EXISTS `BUSCAVLRITEM`//
CREATE FUNCTION `BUSCAVLRITEM`(`itens` TEXT, `codigo` VARCHAR(20)) RETURNS DECIMAL(18,6) DETERMINISTIC
  RETURN `BUSCAVALORITEM`(`itens`, `codigo`)//

DROP FUNCTION IF EXISTS `BUSCAVLRITEMFATURA`//
CREATE FUNCTION `BUSCAVLRITEMFATURA`(`p_numnf` BIGINT, `p_mesano` VARCHAR(10), `codigo` VARCHAR(20)) RETURNS DECIMAL(18,6) READS SQL DATA
  RETURN `BUSCAVALORITEM`((SELECT `itensserv` FROM `nf` WHERE `numnf` = `p_numnf` AND `mesano` = `p_mesano` LIMIT 1), `codigo`)//

-- The check digit of a 43-digit NF3e access key: modulo 11 with weights 2 to 9 from the right; 0 for a rest of 0 or 1.
DROP FUNCTION IF EXISTS `CalcularDV_NF3e`//
CREATE FUNCTION `CalcularDV_NF3e`(`p_chave` VARCHAR(43)) RETURNS INT DETERMINISTIC
BEGIN
  DECLARE `i` INT DEFAULT 0;
  DECLARE `v_soma` INT DEFAULT 0;
  WHILE `i` < CHAR_LENGTH(`p_chave`) DO
    SET `v_soma` = `v_soma` + CAST(SUBSTRING(`p_chave`, CHAR_LENGTH(`p_chave`) - `i`, 1) AS UNSIGNED) * (2 + MOD(`i`, 8));
    SET `i` = `i` + 1;
  END WHILE;
  RETURN IF(MOD(`v_soma`, 11) < 2, 0, 11 - MOD(`v_soma`, 11));
END//

-- The subsidy control's state of an identifier (unit or consumer, p_operacao U/C): the action (tpacao) of its latest
-- `scs` row; NULL when it has none.
DROP FUNCTION IF EXISTS `SCSchecaStatus`//
CREATE FUNCTION `SCSchecaStatus`(`p_identificador` VARCHAR(30), `p_operacao` VARCHAR(1)) RETURNS VARCHAR(1) READS SQL DATA
  RETURN (SELECT `tpacao` FROM `scs` WHERE `identificador` = `p_identificador` AND `tpoperacao` = `p_operacao`
           ORDER BY `dtregistro` DESC, `id` DESC LIMIT 1)//

-- The items of the transition invoice numnf of mesano (itensserv: code?value$reference;) into temp_item_fatura,
-- one row an item, as the group A save then reads them.
DROP PROCEDURE IF EXISTS `CriaItensFaturaTrans2`//
CREATE PROCEDURE `CriaItensFaturaTrans2`(IN `p_numnf` BIGINT, IN `p_mesano` VARCHAR(10), IN `p_anomes_fat` INT)
BEGIN
  DECLARE `v_itens` TEXT;
  DECLARE `v_entrada` TEXT;
  DECLARE `i` INT DEFAULT 1;
  SELECT `itensserv` INTO `v_itens` FROM `nftransicao` WHERE `numnf` = `p_numnf` AND `mesano` = `p_mesano` LIMIT 1;
  WHILE `i` <= CHAR_LENGTH(IFNULL(`v_itens`, '')) - CHAR_LENGTH(REPLACE(IFNULL(`v_itens`, ''), ';', '')) DO
    SET `v_entrada` = TRIM(SUBSTRING_INDEX(SUBSTRING_INDEX(`v_itens`, ';', `i`), ';', -1));
    IF LOCATE('?', `v_entrada`) > 1 THEN
      INSERT INTO `temp_item_fatura` (`numnf`, `mesano`, `anomes_fat`, `codigo_item`, `valor_item`, `referencia`)
      VALUES (`p_numnf`, `p_mesano`, `p_anomes_fat`, TRIM(SUBSTRING_INDEX(`v_entrada`, '?', 1)),
              IFNULL(CAST(NULLIF(TRIM(REPLACE(SUBSTRING_INDEX(SUBSTRING_INDEX(`v_entrada`, '?', -1), '$', 1), ',', '.')), '') AS DECIMAL(18,6)), 0),
              IF(LOCATE('$', `v_entrada`) > 0, TRIM(SUBSTRING_INDEX(`v_entrada`, '$', -1)), ''));
    END IF;
    SET `i` = `i` + 1;
  END WHILE;
END//

-- The codes (codnum) that the SGD files give cities, neighbourhoods and streets (frmEnvioSGD looks them up by name):
-- each row imported from the Link Center without one gets the next number; streets of the same name share the
-- lowest code of their name.
DROP PROCEDURE IF EXISTS `AtualizaCodigoSGD_Municipio`//
CREATE PROCEDURE `AtualizaCodigoSGD_Municipio`()
BEGIN
  SET @codnum = (SELECT IFNULL(MAX(`codnum`), 0) FROM `munic`);
  UPDATE `munic` SET `codnum` = (@codnum := @codnum + 1) WHERE IFNULL(`codnum`, 0) = 0 ORDER BY `cod`;
END//

DROP PROCEDURE IF EXISTS `AtualizaCodigoSGD_Bairro`//
CREATE PROCEDURE `AtualizaCodigoSGD_Bairro`()
BEGIN
  SET @codnum = (SELECT IFNULL(MAX(`codnum`), 0) FROM `bairro`);
  UPDATE `bairro` SET `codnum` = (@codnum := @codnum + 1) WHERE IFNULL(`codnum`, 0) = 0 ORDER BY `cod`;
END//

DROP PROCEDURE IF EXISTS `AtualizaCodigoSGD_Logra`//
CREATE PROCEDURE `AtualizaCodigoSGD_Logra`()
BEGIN
  SET @codnum = (SELECT IFNULL(MAX(`codnum`), 0) FROM `logra`);
  UPDATE `logra` SET `codnum` = (@codnum := @codnum + 1) WHERE IFNULL(`codnum`, 0) = 0 ORDER BY `cod`;
END//

DROP PROCEDURE IF EXISTS `AtualizaCodigoSGD_LograRua`//
CREATE PROCEDURE `AtualizaCodigoSGD_LograRua`()
BEGIN
  UPDATE `logra` JOIN (SELECT `nome`, MIN(`codnum`) AS `codnum` FROM `logra` WHERE IFNULL(`codnum`, 0) > 0 GROUP BY `nome`) AS `rua`
      ON `rua`.`nome` = `logra`.`nome`
     SET `logra`.`codnum` = `rua`.`codnum`;
END//

-- The Link Center's fees, agreements and sundries (convenios_taxas_diversos of the database named by banco.comercial.lc)
-- of units already in billing that billing has not got yet: each into `convenios` as a new entry of the unit.
DROP PROCEDURE IF EXISTS `AtualizaTaxasPendentes`//
CREATE PROCEDURE `AtualizaTaxasPendentes`()
BEGIN
  DECLARE `v_lc` VARCHAR(64);
  SELECT REPLACE(`valor`, '`', '') INTO `v_lc` FROM `configuracoes` WHERE `nome` = 'banco.comercial.lc' LIMIT 1;
  IF IFNULL(`v_lc`, '') <> '' THEN
    SET @sql = CONCAT(
      'INSERT INTO `convenios` (`zona`, `livro`, `conta`, `cons_id`, `unid_id`, `convenio`, `valor`, `ref`, `sit`, `dt_ini`, `dt_fim`, `dt_cadastro`, `usuario_cadastro`) ',
      'SELECT `uc`.`zona`, `uc`.`livro`, `uc`.`conta`, `uc`.`cons_id`, `uc`.`id`, `t`.`id_codigo`, `t`.`valor`, IFNULL(`t`.`referencia`, `t`.`descricao`), ''Novo'', ',
      '       `t`.`data_inicio`, `t`.`data_termino`, NOW(), ''LINK CENTER'' ',
      '  FROM `', `v_lc`, '`.`convenios_taxas_diversos` `t` ',
      '  JOIN `', `v_lc`, '`.`uc` `lc_uc` ON `lc_uc`.`id` = `t`.`id_uc` ',
      '  JOIN `uc_faturamento` `uc` ON `uc`.`id` = `lc_uc`.`unid_id_fatwin` ',
      ' WHERE NOT EXISTS (SELECT 1 FROM `convenios` `c` WHERE `c`.`unid_id` = `uc`.`id` AND `c`.`convenio` = `t`.`id_codigo` ',
      '                      AND `c`.`dt_ini` <=> `t`.`data_inicio` AND `c`.`dt_fim` <=> `t`.`data_termino`)');
    PREPARE `taxas` FROM @sql;
    EXECUTE `taxas`;
    DEALLOCATE PREPARE `taxas`;
  END IF;
END//

-- The state of a unit ('U') or beneficiary ('B') in the subsidy control (scs): the action of its latest record
-- (R registered, A altered, D deactivated, E reactivated), NULL when it has none. Controle Subvenções reactivates
-- a deactivated unit that is billed as low income again.
DROP FUNCTION IF EXISTS `SCSchecaStatus`//
CREATE FUNCTION `SCSchecaStatus`(`p_identificador` VARCHAR(30), `p_tpoperacao` VARCHAR(1)) RETURNS VARCHAR(1) READS SQL DATA
  RETURN (SELECT `tpacao` FROM `scs` WHERE `identificador` = `p_identificador` AND `tpoperacao` = `p_tpoperacao`
           ORDER BY `dtregistro` DESC, `id` DESC LIMIT 1)//

-- Latitude and longitude in degrees (WGS84/SIRGAS2000) of a unit's UTM easting (nox) and northing (noy) for the
-- TSEE file: the standard inverse Transverse Mercator, k0 0.9996, false easting 500000, false northing 10000000.
DROP FUNCTION IF EXISTS `fn_utm_to_grau`//
CREATE FUNCTION `fn_utm_to_grau`(`p_x` DOUBLE, `p_y` DOUBLE, `p_lon` BOOLEAN) RETURNS DOUBLE DETERMINISTIC
BEGIN
  DECLARE `a` DOUBLE DEFAULT 6378137;
  DECLARE `e2` DOUBLE DEFAULT (2 - 1 / 298.257223563) / 298.257223563;
  DECLARE `ep2` DOUBLE DEFAULT `e2` / (1 - `e2`);
  DECLARE `e1` DOUBLE DEFAULT (1 - SQRT(1 - `e2`)) / (1 + SQRT(1 - `e2`));
  DECLARE `k0` DOUBLE DEFAULT 0.9996;
  -- Zone 21 South: the company's time zone names Cuiabá (001_dalmeraBancos/src/Sicoob/PixSicoob.cs:50).
  DECLARE `lon0` DOUBLE DEFAULT -57;
  DECLARE `mu` DOUBLE DEFAULT (`p_y` - 10000000) / `k0` / (`a` * (1 - `e2` / 4 - 3 * POW(`e2`, 2) / 64 - 5 * POW(`e2`, 3) / 256));
  DECLARE `phi1` DOUBLE DEFAULT `mu` + (3 * `e1` / 2 - 27 * POW(`e1`, 3) / 32) * SIN(2 * `mu`)
    + (21 * POW(`e1`, 2) / 16 - 55 * POW(`e1`, 4) / 32) * SIN(4 * `mu`) + 151 * POW(`e1`, 3) / 96 * SIN(6 * `mu`)
    + 1097 * POW(`e1`, 4) / 512 * SIN(8 * `mu`);
  DECLARE `c1` DOUBLE DEFAULT `ep2` * POW(COS(`phi1`), 2);
  DECLARE `t1` DOUBLE DEFAULT POW(TAN(`phi1`), 2);
  DECLARE `n1` DOUBLE DEFAULT `a` / SQRT(1 - `e2` * POW(SIN(`phi1`), 2));
  DECLARE `r1` DOUBLE DEFAULT `a` * (1 - `e2`) / POW(1 - `e2` * POW(SIN(`phi1`), 2), 1.5);
  DECLARE `d` DOUBLE DEFAULT (`p_x` - 500000) / (`n1` * `k0`);
  IF `p_lon` THEN
    RETURN `lon0` + DEGREES((`d` - (1 + 2 * `t1` + `c1`) * POW(`d`, 3) / 6
      + (5 - 2 * `c1` + 28 * `t1` - 3 * POW(`c1`, 2) + 8 * `ep2` + 24 * POW(`t1`, 2)) * POW(`d`, 5) / 120) / COS(`phi1`));
  END IF;
  RETURN DEGREES(`phi1` - `n1` * TAN(`phi1`) / `r1` * (POW(`d`, 2) / 2
    - (5 + 3 * `t1` + 10 * `c1` - 4 * POW(`c1`, 2) - 9 * `ep2`) * POW(`d`, 4) / 24
    + (61 + 90 * `t1` + 298 * `c1` + 45 * POW(`t1`, 2) - 252 * `ep2` - 3 * POW(`c1`, 2)) * POW(`d`, 6) / 720));
END//

DROP FUNCTION IF EXISTS `fn_utm_to_lat`//
CREATE FUNCTION `fn_utm_to_lat`(`p_x` DOUBLE, `p_y` DOUBLE) RETURNS DOUBLE DETERMINISTIC
  RETURN `fn_utm_to_grau`(`p_x`, `p_y`, FALSE)//

DROP FUNCTION IF EXISTS `fn_utm_to_lon`//
CREATE FUNCTION `fn_utm_to_lon`(`p_x` DOUBLE, `p_y` DOUBLE) RETURNS DOUBLE DETERMINISTIC
  RETURN `fn_utm_to_grau`(`p_x`, `p_y`, TRUE)//

DELIMITER ;
