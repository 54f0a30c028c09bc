-- 926: the reference rows that Importar Indicadores (frmIndicadorContinuidade) reads for a unit's continuity limits,
-- and that Tabela de Metas (frmCadastroMetasIndicadores) makes the next year from: the supply voltages, the year's
-- targets by voltage and region, and the limit tables those targets index.
USE `fatf_pritavex`;

-- The voltages of the consumer screen's list (the setting tensao.fornec), which a unit's tensão holds; the import
-- finds its row by valor (a unit with none is read as 220) for the level (sigla) and the factor kei1 (kei2 for DICRI).
REPLACE INTO `tensao` (`id`, `valor`, `sigla`, `descricao`, `kei`, `kei1`, `kei2`) VALUES
  (1, 127, 'BT', 'BAIXA TENSAO 127 V', 15, 15, 15),
  (2, 220, 'BT', 'BAIXA TENSAO 220 V', 15, 15, 15),
  (3, 380, 'BT', 'BAIXA TENSAO 380 V', 15, 15, 15),
  (4, 11400, 'MT', 'MEDIA TENSAO 11,4 KV', 20, 20, 20),
  (5, 12600, 'MT', 'MEDIA TENSAO 12,6 KV', 20, 20, 20),
  (6, 13200, 'MT', 'MEDIA TENSAO 13,2 KV', 20, 20, 20),
  (7, 13800, 'MT', 'MEDIA TENSAO 13,8 KV', 20, 20, 20),
  (8, 34500, 'MT', 'MEDIA TENSAO 34,5 KV', 20, 20, 20),
  (9, 69000, 'AT', 'ALTA TENSAO 69 KV', 27, 27, 27),
  (10, 88000, 'AT', 'ALTA TENSAO 88 KV', 27, 27, 27),
  (11, 138000, 'AT', 'ALTA TENSAO 138 KV', 27, 27, 27);

-- The targets of 2026 for each voltage and region (regiao 1 U, 2 R): annual DEC and FEC as the whole numbers Tabela
-- de Metas writes (they are the codes of the limit table's rows), quarterly and monthly, and the limit table of the
-- voltage level and region (2 BT urbana, 3 BT rural, 4 MT urbana, 5 MT rural, 6 AT). Tabela de Metas updates them
-- together (by year) and makes 2027 from them.
DELETE FROM `ic_referencia` WHERE `ano` = 2026;
INSERT INTO `ic_referencia` (`ano`, `id_tensao`, `id_regiao`, `id_dec`, `id_fec`, `dec_trimestral`, `fec_trimestral`, `dec_mensal`, `fec_mensal`, `id_ic_dicficdmic`)
SELECT 2026, `t`.`id`, `r`.`id`, 12, 8, 3, 2, 1, 0.67,
       CASE `t`.`sigla` WHEN 'BT' THEN 1 + `r`.`id` WHEN 'MT' THEN 3 + `r`.`id` ELSE 6 END
  FROM `tensao` `t` CROSS JOIN `regiao` `r`
 WHERE `t`.`id` <= 11 AND `r`.`id` IN (1, 2);

-- The limits of tables 2 to 6 for the targets 1 to 60 (the row of a target code: DIC and DMIC are read at the DEC
-- target, FIC at the FEC target; the monthly DICRI is the table's largest): example limits in hours and times, which
-- grow with the target and are wider in rural areas and narrower at higher voltages.
DELETE FROM `ic_dicficdmic2` WHERE `id` BETWEEN 2 AND 6;
INSERT INTO `ic_dicficdmic2` (`id`, `id_codigo`, `dic_anual`, `dic_trimestral`, `dic_mensal`, `fic_anual`, `fic_trimestral`, `fic_mensal`, `dmic_mensal`, `dicri_mensal`)
WITH RECURSIVE `metas` (`c`) AS (SELECT 1 UNION ALL SELECT `c` + 1 FROM `metas` WHERE `c` < 60)
SELECT `t`.`id`, `m`.`c`, (10 + 2 * `m`.`c`) * `t`.`f`, (10 + 2 * `m`.`c`) * `t`.`f` / 2, (10 + 2 * `m`.`c`) * `t`.`f` / 3,
       (6 + `m`.`c`) * `t`.`f`, (6 + `m`.`c`) * `t`.`f` / 2, (6 + `m`.`c`) * `t`.`f` / 3,
       (10 + 2 * `m`.`c`) * `t`.`f` / 5, (10 + 2 * `m`.`c`) * `t`.`f` / 2
  FROM `metas` `m`
  CROSS JOIN (SELECT 2 AS `id`, 1 AS `f` UNION ALL SELECT 3, 1.5 UNION ALL SELECT 4, 0.8 UNION ALL SELECT 5, 1.2 UNION ALL SELECT 6, 0.5) `t`;
