' Builds one SQL batch for the month chosen in dtpMesAno, runs it, and adjusts the returned
' DataTable before handing it back. The batch first fills four temporary tables and indexes them.
' One holds tariffs averaged over each reading period, weighted by days. One holds the month's
' group B nf rows of classes 9105 and 9110 with their availability thresholds. Two hold one nis
' record per unit and consumer, one as of UltimoDiaDoMesCorrente and one as of
' UltimoDiaDoMesAnterior. The final SELECT turns those nf rows into output rows, and through UNION
' ALL adds a row for each unit that had such an nf row in ReferenciaAnterior but now has a
' flgmedfat 'N' nf row of another class. Afterwards coordinates outside a band around the
' configured defaults, and empty DscBairroUC values, are overwritten.
Imports GemBox.Spreadsheet
Imports System.Data.Odbc
Imports System.Text.RegularExpressions

Partial Friend Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the DataTable from repBancoDados.Consultar2, whose columns are the aliases of the
    ''' final SELECT in their order; when the query yields no rows the table is returned untouched.
    ''' </summary>
    Public Function Retorna_DMR_Novo()

        Dim strSQL As String = ""

        ' The batch is a series of semicolon-separated statements; each temporary table is dropped
        ' before being created, so a repeat run on the same connection rebuilds it from current
        ' data.
        strSQL = ""
        strSQL += " DROP TABLE IF EXISTS `temporary_tarifas_dmr`; " & vbCrLf
        ' temporary_tarifas_dmr gets one row per distinct dataleitant/dataleit pair among the
        ' month's selected nf rows, with each of the four tariffs averaged over that period,
        ' weighted by the days each tariff version was in force, and divided by 1000.
        strSQL += " CREATE TEMPORARY TABLE `temporary_tarifas_dmr` AS " & vbCrLf
        strSQL += " SELECT `dataleitant`, " & vbCrLf
        strSQL += "        `dataleit`, " & vbCrLf
        ' Example: versions of 500 for 10 days and 600 for 20 days give (500×10 + 600×20) / 30 =
        ' 566.67, stored as 0.56667; a num with no overlapping version gives NULL.
        strSQL += "        (SUM(CASE WHEN `num` = '01B1011101' THEN (`valor` * `dias_periodo`) END) / SUM(CASE WHEN `num` = '01B1011101' THEN `dias_periodo` END))/1000 AS `tarifa_residencial`, " & vbCrLf
        strSQL += "        (SUM(CASE WHEN `num` = '01B1021104' THEN (`valor` * `dias_periodo`) END) / SUM(CASE WHEN `num` = '01B1021104' THEN `dias_periodo` END))/1000 AS `tarifa_baixa_renda`, " & vbCrLf
        strSQL += "        (SUM(CASE WHEN `num` = '01B1021105' THEN (`valor` * `dias_periodo`) END) / SUM(CASE WHEN `num` = '01B1021105' THEN `dias_periodo` END))/1000 AS `tarifa_desconto_social_1`, " & vbCrLf
        strSQL += "        (SUM(CASE WHEN `num` = '01B1021106' THEN (`valor` * `dias_periodo`) END) / SUM(CASE WHEN `num` = '01B1021106' THEN `dias_periodo` END))/1000 AS `tarifa_desconto_social_2`, " & vbCrLf
        ' proporcionalidade is the share of the period covered by the residential version with the
        ' most days: versions of 10 and 20 days give 20 / 30 × 100 = 66.67.
        strSQL += "        ROUND((MAX(CASE WHEN `num` = '01B1011101' THEN `dias_periodo` END) / SUM(CASE WHEN `num` = '01B1011101' THEN `dias_periodo` END)) * 100, 2) AS `proporcionalidade` " & vbCrLf
        strSQL += " FROM ( " & vbCrLf
        strSQL += "        SELECT `tarifa_inicio`.`num`,    " & vbCrLf
        strSQL += "               `tarifa_inicio`.`valor`,    " & vbCrLf
        strSQL += "               `tarifa_inicio`.`valor_base_economica`,    " & vbCrLf
        strSQL += "               `tarifa_inicio`.`referencia`,    " & vbCrLf
        strSQL += "               `nf`.`dataleit`, " & vbCrLf
        strSQL += "               `nf`.`dataleitant`, " & vbCrLf
        ' A version ends at the earliest later referencia of the same num; the newest version,
        ' having none, is given an end five years after its start.
        strSQL += "               IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) AS `data_fim`,   " & vbCrLf
        ' dias_periodo is the overlap between version and reading period, from the later of the
        ' two starts to the earlier of the two ends. Example: a version starting on day 10 of a
        ' reading period that runs from day 1 to day 31 gives 31 − 10 = 21 days.
        strSQL += "               DATEDIFF(LEAST(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)), `nf`.`dataleit`), GREATEST(`tarifa_inicio`.`referencia`, `nf`.`dataleitant`)) AS `dias_periodo`   " & vbCrLf
        strSQL += "        FROM `tarifa` `tarifa_inicio`   " & vbCrLf
        ' Pairs each version with every later version of the same num; MIN then keeps only the
        ' next one.
        strSQL += "        LEFT JOIN `tarifa` `tarifa_fim` ON `tarifa_inicio`.`num` = `tarifa_fim`.`num` AND `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia`   " & vbCrLf
        ' ON 1 = 1 pairs every tariff version with every reading period; the filters repeat those
        ' of temporary_nf_dmr so that each of its rows finds its period in this table.
        strSQL += $"        LEFT JOIN (SELECT DISTINCT `nf`.`dataleit`, `nf`.`dataleitant` FROM `nf` WHERE `nf`.`anomes_fat` = '{dtpMesAno.Value.ToString("yyyyMM")}' AND `nf`.`grupo` = 'B'  AND (`nf`.`codclas` iN ('9105', '9110'))  AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '{UltimoDiaDoMesCorrente}'))) `nf` ON 1 = 1  " & vbCrLf
        strSQL += "        WHERE `tarifa_inicio`.`num` IN ('01B1011101', '01B1021104', '01B1021105', '01B1021106') " & vbCrLf
        strSQL += "        GROUP BY `tarifa_inicio`.`num`, `tarifa_inicio`.`valor`, `tarifa_inicio`.`valor_base_economica`, `tarifa_inicio`.`referencia`, `nf`.`dataleit`, `nf`.`dataleitant` " & vbCrLf
        ' Drops versions that do not overlap the period, including the all-NULL row that appears
        ' when no nf row matches, in which case the table ends up empty.
        strSQL += "        HAVING `tarifa_inicio`.`referencia` <= `nf`.`dataleit` AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) >= `nf`.`dataleitant` " & vbCrLf
        strSQL += "        ORDER BY `tarifa_inicio`.`num`, `tarifa_inicio`.`referencia`) `tarifas` " & vbCrLf
        strSQL += " GROUP BY `dataleit`, `dataleitant`; " & vbCrLf & vbCrLf

        strSQL += " DROP TABLE IF EXISTS `temporary_nf_dmr`; " & vbCrLf
        strSQL += " CREATE TEMPORARY TABLE `temporary_nf_dmr` AS " & vbCrLf
        ' Copies the month's nf rows and adds the nis id read from itensserv, plus a threshold and
        ' a code that are later combined into IdcFatDisponibilidade.
        strSQL += " SELECT `nf`.*, " & vbCrLf
        strSQL += "        `BUSCAVALORITEM`(`itensserv`, '00CODNIS00') AS `id_nis`, " & vbCrLf
        ' CASE takes the first WHEN that matches, so a 9105 row with either generation flag at 1
        ' gets the first value of its pair even if the other flag is 0; fase T also splits on
        ' whether item '030201008' is at most 80. Unmatched rows get threshold 0.
        strSQL += "        CASE WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'M' THEN 15 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'M' THEN 30 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'B' THEN 25 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'B' THEN 50 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008') <= 80 THEN  40 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008') <= 80 THEN  80 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008')  > 80 THEN  50 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008')  > 80 THEN 100 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' AND `fase` = 'M' THEN  30 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' AND `fase` = 'B' THEN  50 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' AND `fase` = 'T' THEN 100 " & vbCrLf
        strSQL += "             ELSE 0 " & vbCrLf
        strSQL += "        END AS `fase_custo_disponibilidade`,  " & vbCrLf & vbCrLf
        ' Mirrors the threshold CASE branch for branch (30 pairs with 2, 50 with 3, 15 with 6 and
        ' so on), with 1 for unmatched rows; the two lists must be edited together.
        strSQL += "        CASE WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'M' THEN 6 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'M' THEN 2 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'B' THEN 7 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'B' THEN 3 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008') <= 80 THEN 8 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008') <= 80 THEN 4 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 1 OR `micro_geracao_distribuida` = 1) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008')  > 80 THEN 9 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9105' AND (`micro_geracao` = 0 OR `micro_geracao_distribuida` = 0) AND `fase` = 'T' AND `BUSCAVALORITEM`(`itensserv`, '030201008')  > 80 THEN 5 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' AND `fase` = 'M' THEN 2 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' AND `fase` = 'B' THEN 3 " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' AND `fase` = 'T' THEN 5 " & vbCrLf
        strSQL += "             ELSE 1 " & vbCrLf
        strSQL += "        END AS `codigo_custo_disponibilidade` " & vbCrLf
        strSQL += " FROM `nf`  " & vbCrLf
        ' anomes_fat is matched against the yyyyMM text of dtpMesAno, the same month the tariff
        ' query reads.
        strSQL += $" WHERE `anomes_fat` = {dtpMesAno.Value.ToString("yyyyMM")} " & vbCrLf
        strSQL += "   AND `nf`.`codclas` IN ('9105', '9110') " & vbCrLf
        strSQL += "   AND `nf`.`grupo` = 'B' " & vbCrLf
        strSQL += $"   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '{UltimoDiaDoMesCorrente}')); " & vbCrLf & vbCrLf

        strSQL += " DROP TABLE IF EXISTS `temporary_nis_aux_dmr`; " & vbCrLf
        ' Keeps one nis record per unid_id and cons_id, chosen among those valid as of
        ' UltimoDiaDoMesCorrente.
        strSQL += " CREATE TEMPORARY TABLE `temporary_nis_aux_dmr` AS  " & vbCrLf
        strSQL += " SELECT * " & vbCrLf
        strSQL += " FROM `nis` " & vbCrLf
        strSQL += " WHERE `id` IN ( SELECT `id` " & vbCrLf
        strSQL += "                 FROM ( SELECT `id`, " & vbCrLf
        ' The ranking key adds 1,000,000,000 to an active record's registration timestamp, so an
        ' active record outranks an inactive one registered up to that many seconds later;
        ' otherwise the latest registration wins and gets rn 1.
        strSQL += "                               ROW_NUMBER() OVER (PARTITION BY `unid_id`, `cons_id` ORDER BY (`ativo` * 1000000000 + UNIX_TIMESTAMP(`data_cadastro`)) DESC) AS `rn` " & vbCrLf
        strSQL += "                        FROM `nis` " & vbCrLf
        ' A record is valid if it is active and registered before the date, or inactive but
        ' deactivated on or after it.
        strSQL += $"                        WHERE ((`ativo` = TRUE AND `data_cadastro` < '{UltimoDiaDoMesCorrente}') OR (`ativo` = FALSE AND `data_desativacao` >= '{UltimoDiaDoMesCorrente}')) " & vbCrLf
        strSQL += "                        ORDER BY `unid_id`, `cons_id`, `rn`, `id` ) `prioridade` " & vbCrLf
        strSQL += " " & vbTab & vbTab & vbTab & vbTab & "WHERE `rn` = 1); " & vbCrLf & vbCrLf

        strSQL += " DROP TABLE IF EXISTS `temporary_nis_aux_dmr2`; " & vbCrLf
        ' Same selection as of UltimoDiaDoMesAnterior; only the second SELECT of the union reads
        ' this table.
        strSQL += " CREATE TEMPORARY TABLE `temporary_nis_aux_dmr2` AS  " & vbCrLf
        strSQL += " SELECT * " & vbCrLf
        strSQL += " FROM `nis`  " & vbCrLf
        strSQL += " WHERE `id` IN ( SELECT `id`  " & vbCrLf
        strSQL += "                 FROM ( SELECT `id`,  " & vbCrLf
        strSQL += "                               ROW_NUMBER() OVER (PARTITION BY `unid_id`, `cons_id` ORDER BY (`ativo` * 1000000000 + UNIX_TIMESTAMP(`data_cadastro`)) DESC) AS `rn`  " & vbCrLf
        strSQL += "                        FROM `nis`  " & vbCrLf
        strSQL += $"                        WHERE ((`ativo` = TRUE AND `data_cadastro` < '{UltimoDiaDoMesAnterior}') OR (`ativo` = FALSE AND `data_desativacao` >= '{UltimoDiaDoMesAnterior}'))         " & vbCrLf
        strSQL += "                        ORDER BY `unid_id`, `cons_id`, `rn`, `id` ) `prioridade`  " & vbCrLf
        strSQL += " " & vbTab & vbTab & vbTab & vbTab & "WHERE `rn` = 1); " & vbCrLf
        strSQL += "  " & vbCrLf

        ' The indexes cover the join keys of the final SELECT; index names only need to be unique
        ' per table, so the same names are reused.
        strSQL += " CREATE INDEX `idx_dataleitant` ON `temporary_tarifas_dmr` (`dataleitant`); " & vbCrLf
        strSQL += " CREATE INDEX `idx_dataleit`    ON `temporary_tarifas_dmr` (`dataleit`); " & vbCrLf & vbCrLf

        strSQL += " CREATE INDEX `idx_codnis`      ON `temporary_nf_dmr` (`id_nis`); " & vbCrLf
        strSQL += " CREATE INDEX `idx_dataleitant` ON `temporary_nf_dmr` (`dataleitant`); " & vbCrLf
        strSQL += " CREATE INDEX `idx_dataleit`    ON `temporary_nf_dmr` (`dataleit`); " & vbCrLf & vbCrLf

        strSQL += " CREATE INDEX `idx_unid_id` ON `temporary_nis_aux_dmr` (`unid_id`); " & vbCrLf
        strSQL += " CREATE INDEX `idx_cons_id` ON `temporary_nis_aux_dmr` (`cons_id`); " & vbCrLf & vbCrLf

        strSQL += " CREATE INDEX `idx_unid_id` ON `temporary_nis_aux_dmr2` (`unid_id`); " & vbCrLf
        strSQL += " CREATE INDEX `idx_cons_id` ON `temporary_nis_aux_dmr2` (`cons_id`); " & vbCrLf & vbCrLf

        ' Gives one row per temporary_nf_dmr row for each empresa row, since empresa is joined on
        ' 1 = 1. Column list and order must match the second SELECT, because UNION ALL pairs
        ' columns by position.
        strSQL += " SELECT `empresa`.`cnpj` AS `NumCNPJDistribuidora`, " & vbCrLf
        ' anomes_fat plus '01' is parsed as the first day of that month and written as dd/mm/yyyy.
        strSQL += "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), '%d/%m/%Y') AS `DatCompetencia`, " & vbCrLf
        strSQL += "        CONCAT(`nf`.`zona`, `nf`.`livro`, `nf`.`conta`) AS `CodUC`, " & vbCrLf & vbCrLf

        ' Leading zeros are stripped and an empty result gives '0'; otherwise the value is
        ' left-padded with spaces to 11 characters, grouped as xxx.xxx.xxx-xx, and the spaces and
        ' leading dots removed. Example: '12345678901' gives '123.456.789-01', and '000123456'
        ' gives '1.234-56'.
        strSQL += "        CASE WHEN NULLIF(REGEXP_REPLACE(COALESCE(`consum`.`cpf_cnpj`, ''), '^0+', ''), '') IS NULL THEN '0' " & vbCrLf
        strSQL += "             ELSE TRIM(BOTH '.' FROM REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(LPAD(REGEXP_REPLACE(COALESCE(`consum`.`cpf_cnpj`, ''), '^0+', ''), 11, ' '), '(.{3})(.{3})(.{3})(.{2})$', '\\1.\\2.\\3-\\4'), ' +', ''), '^\\.', '')) " & vbCrLf
        strSQL += "        END AS `NumCPFTitular`, " & vbCrLf & vbCrLf

        strSQL += "        `munic`.`ibge` AS `NumIBGEMunicipioUC`, " & vbCrLf
        ' Falls back to the empresa CEP, zero-pads to 8 digits and splits 5-3: '1310100' gives
        ' '01310-100'.
        strSQL += "        REGEXP_REPLACE(LPAD(IFNULL(`uc_faturamento`.`cep`, `empresa`.`cep`), 8, '0'), '([0-9]{5})([0-9]{3})', '\\1-\\2') AS `NumCEPUC`, " & vbCrLf
        ' Every character that is not a letter, digit or space becomes a space, whitespace runs
        ' collapse to one, and the result is trimmed and cut to 200 characters (40 for
        ' DscBairroUC): 'Rua 7, Lote 3' gives 'Rua 7 Lote 3'.
        strSQL += "        LEFT(TRIM(REGEXP_REPLACE(REGEXP_REPLACE(`uc_faturamento`.`end`, '[^[:alnum:] ]', ' '), '[[:space:]]+', ' ')), 200) AS `DscLogradouroUC`, " & vbCrLf
        strSQL += "        LEFT(TRIM(REGEXP_REPLACE(REGEXP_REPLACE(`uc_faturamento`.`bairro`, '[^[:alnum:] ]', ' '), '[[:space:]]+', ' ')), 40) AS `DscBairroUC`, " & vbCrLf & vbCrLf

        strSQL += "        CASE WHEN `codclas` = '9105' THEN " & vbCrLf
        ' Each flag comes from the nis row linked by id_nis, else from nis_aux, else 'N'. The
        ' first flag equal to 'S' in the order shown decides, so a multifamiliar record gets 5
        ' even if it is also bpc; a bpc value other than 'S' or 'N' falls to 7.
        strSQL += "                  CASE WHEN COALESCE(`nis`.`multifamiliar`, `nis_aux`.`multifamiliar`, 'N') = 'S' THEN '5' -- Residencial Baixa Renda Multifamilia " & vbCrLf
        strSQL += "                       WHEN COALESCE(`nis`.`indigena`     , `nis_aux`.`indigena`     , 'N') = 'S' THEN '2' -- Residencial Baixa Renda Indígena " & vbCrLf
        strSQL += "                       WHEN COALESCE(`nis`.`quilombola`   , `nis_aux`.`quilombola`   , 'N') = 'S' THEN '3' -- Residencial Baixa Renda Quilombola " & vbCrLf
        strSQL += "                       WHEN COALESCE(`nis`.`bpc`          , `nis_aux`.`bpc`          , 'N') = 'S' THEN '4' -- Residencial Baixa Renda BPC " & vbCrLf
        strSQL += "                       WHEN COALESCE(`nis`.`bpc`          , `nis_aux`.`bpc`          , 'N') = 'N' THEN '1' -- Residencial Baixa Renda " & vbCrLf
        strSQL += "                       ELSE '7' -- Outras " & vbCrLf
        strSQL += "                  END " & vbCrLf
        strSQL += "             WHEN `codclas` = '9110' THEN '6' -- Residencial Desconto Social " & vbCrLf
        strSQL += "             ELSE '7' -- Outras " & vbCrLf
        strSQL += "        END AS `IdcSubclasse`, " & vbCrLf & vbCrLf

        ' Converted from uc.nox and uc.noy, using 0 when there is no uc row, and written with six
        ' decimals in pt_BR format with a comma decimal; the loop below parses these values and
        ' may replace them.
        strSQL += "        FORMAT(fn_utm_to_lat(IFNULL(`uc`.`nox`, 0), IFNULL(`uc`.`noy`, 0)), 6, 'pt_BR') AS `MdaLatitudeUC`, " & vbCrLf
        strSQL += "        FORMAT(fn_utm_to_lon(IFNULL(`uc`.`nox`, 0), IFNULL(`uc`.`noy`, 0)), 6, 'pt_BR') AS `MdaLongitudeUC`, " & vbCrLf & vbCrLf

        ' 5 for a fatura_final row, else 1 when flgmedfat is 'S', else 0; the same two conditions
        ' blank the consumption, value and percentage columns below.
        strSQL += "        IF(`nf`.`fatura_final`, 5, IF(`nf`.`flgmedfat` = 'S', 1, 0)) AS `IdcTipoFat`, " & vbCrLf
        strSQL += "        IF(`nf`.`fatura_final`, DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), '%d/%m/%Y'), IF(`nf`.`flgmedfat` = 'S', CONCAT('01/', `cancelada_mesano`), '')) AS `DatRefFaturaAnterior`, " & vbCrLf
        strSQL += "        IF(`nf`.`flgmedfat` = 'S' OR `nf`.`fatura_final`, '', REPLACE(CAST(ROUND(`BUSCAVALORITEM`(`itensserv`, '030201008'), 2) AS CHAR), '.', ',')) AS `MdaConsumoMedido`, " & vbCrLf
        strSQL += "        IF(`nf`.`flgmedfat` = 'S' OR `nf`.`fatura_final`, '', REPLACE(CAST(ROUND(`BUSCAVALORITEM`(`itensserv`, '030201009'), 2) AS CHAR), '.', ',')) AS `MdaConsumoFaturado`, " & vbCrLf
        strSQL += "        IF(`nf`.`flgmedfat` = 'S' OR `nf`.`fatura_final`, '', REPLACE(CAST(ROUND(`BUSCAVALORITEM`(`itensserv`, '030202009'), 2) AS CHAR), '.', ',')) AS `VlrFaturado`, " & vbCrLf
        ' Caps the item '030201009' quantity at 80 before multiplying by the low-income tariff: 50
        ' × 0.56667 = 28.3335, rounded and written as '28,33'. Empty for 9110; NULL when no
        ' tarifas row matched.
        strSQL += "        IF(`nf`.`codclas` = '9110', '', REPLACE(CAST(ROUND(LEAST(80, `BUSCAVALORITEM`(`itensserv`, '030201009')) * `tarifa_baixa_renda`, 2) AS CHAR), '.', ',')) AS `VlrDMR`, " & vbCrLf
        ' Quantity times the gap between the residential tariff and the class's reduced tariff:
        ' 9110 uses item '0302010094' and tarifa_desconto_social_1, and 9105 uses item '030201009'
        ' and tarifa_baixa_renda. This column is not blanked for flgmedfat 'S' or fatura_final
        ' rows.
        strSQL += "        REPLACE(CAST(ROUND(IF(`nf`.`codclas` = '9110', `BUSCAVALORITEM`(`itensserv`, '0302010094') * (`tarifa_residencial` - `tarifa_desconto_social_1`), `BUSCAVALORITEM`(`itensserv`, '030201009') * (`tarifa_residencial` - `tarifa_baixa_renda`)), 2) AS CHAR), '.', ',')  AS `VlrIsencao`, " & vbCrLf
        strSQL += "        IF(`nf`.`flgmedfat` = 'S' OR `nf`.`fatura_final`, '', REPLACE(CAST(ROUND(`proporcionalidade`, 2) AS CHAR), '.', ',')) AS `PctDiasTarifaCiclo`, " & vbCrLf
        ' 1 when item '030201008' exceeds the threshold, else the paired code. Example: 9105 with
        ' no generation and fase B has threshold 50 and code 3, so 40 gives 3 and 60 gives 1. An
        ' unmatched row has threshold 0 and code 1, so it gives 1 either way.
        strSQL += "        IF(`BUSCAVALORITEM`(`itensserv`, '030201008') > `fase_custo_disponibilidade`, 1, `codigo_custo_disponibilidade`) AS `IdcFatDisponibilidade`, " & vbCrLf & vbCrLf

        ' Same formatting as NumCPFTitular, but an empty value gives '999.999.999-99'; the nis row
        ' linked by id_nis takes precedence over nis_aux.
        strSQL += "        CASE WHEN NULLIF(REGEXP_REPLACE(COALESCE(`nis`.`cod_familiar_fam`, `nis_aux`.`cod_familiar_fam`, ''), '^0+', ''), '') IS NULL THEN '999.999.999-99' " & vbCrLf
        strSQL += "             ELSE TRIM(BOTH '.' FROM REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(LPAD(REGEXP_REPLACE(COALESCE(`nis`.`cod_familiar_fam`, `nis_aux`.`cod_familiar_fam`, ''), '^0+', ''), 11, ' '), '(.{3})(.{3})(.{3})(.{2})$', '\\1.\\2.\\3-\\4'), ' +', ''), '^\\.', '')) " & vbCrLf
        strSQL += "        END AS `NumCodFam`, " & vbCrLf & vbCrLf

        ' Keeps only letters, digits and spaces, then the first 10 characters.
        strSQL += "        LEFT(REGEXP_REPLACE(COALESCE(`nis`.`numero_beneficio_bpc`, `nis_aux`.`numero_beneficio_bpc`, ''), '[^A-Za-z0-9 ]', ''), 10) AS `NumNB`, " & vbCrLf & vbCrLf

        strSQL += "        CASE WHEN NULLIF(REGEXP_REPLACE(COALESCE(`nis`.`cpf_nis`, `nis_aux`.`cpf_nis`, ''), '^0+', ''), '') IS NULL THEN '999.999.999-99' " & vbCrLf
        strSQL += "             ELSE TRIM(BOTH '.' FROM REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(LPAD(REGEXP_REPLACE(COALESCE(`nis`.`cpf_nis`, `nis_aux`.`cpf_nis`, ''), '^0+', ''), 11, ' '), '(.{3})(.{3})(.{3})(.{2})$', '\\1.\\2.\\3-\\4'), ' +', ''), '^\\.', '')) " & vbCrLf
        strSQL += "        END AS `NumCPFBeneficio`, " & vbCrLf & vbCrLf

        strSQL += "        IF(COALESCE(`nis`.`ap_saude`, `nis_aux`.`ap_saude`, 'N') = 'N', 0, 1) AS `IdcUsaAparelho`, -- 0 - Não; 1 - Sim. " & vbCrLf
        ' With no nis record from either source the date falls back to '1900-01-01', written as
        ' 01/01/1900.
        strSQL += "        DATE_FORMAT(COALESCE(`nis`.`data_cadastro`, `nis_aux`.`data_cadastro`, '1900-01-01'), '%d/%m/%Y') AS `DatConcessao`, " & vbCrLf
        ' Loss fields stay empty in these rows; only the second SELECT fills them.
        strSQL += "        '' AS `DatPerda`, " & vbCrLf
        strSQL += "        '' AS `IdcMotivoPerda`, " & vbCrLf
        strSQL += "        '' AS `DatAtualizacaoMultFam`, " & vbCrLf
        strSQL += "        '0' AS `IdcRegularizacao` " & vbCrLf
        strSQL += " FROM `temporary_nf_dmr` `nf` " & vbCrLf
        strSQL += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
        ' The uc table is read from the schema named in gstrBDCMelreLia.
        strSQL += $" LEFT JOIN `{gstrBDCMelreLia}`.`uc` ON `uc_faturamento`.`id` = `uc`.`unid_id_fatwin` " & vbCrLf
        strSQL += " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
        strSQL += " LEFT JOIN `munic` ON `uc_faturamento`.`codcidade` = `munic`.`cod` " & vbCrLf
        ' nis is matched by the id stored in the nf row and nis_aux by unit and consumer, so a row
        ' without that id can still take values from the snapshot record.
        strSQL += " LEFT JOIN `nis` ON `nf`.`id_nis` = `nis`.`id` " & vbCrLf
        strSQL += " LEFT JOIN `temporary_nis_aux_dmr` `nis_aux` ON `nf`.`unid_id`     = `nis_aux`.`unid_id`     AND `nf`.`cons_id`  = `nis_aux`.`cons_id`  " & vbCrLf
        ' Matched on the exact reading dates; temporary_tarifas_dmr holds one row per date pair.
        strSQL += " LEFT JOIN `temporary_tarifas_dmr` `tarifas` ON `nf`.`dataleitant` = `tarifas`.`dataleitant` AND `nf`.`dataleit` = `tarifas`.`dataleit`  " & vbCrLf
        strSQL += " LEFT JOIN `empresa` ON 1 = 1 " & vbCrLf & vbCrLf

        strSQL += " UNION ALL " & vbCrLf & vbCrLf

        ' Takes ReferenciaAnterior rows of classes 9105 and 9110 whose unit has a current-month
        ' flgmedfat 'N' nf row but none of those classes. DISTINCT merges identical output rows,
        ' such as several earlier nf rows of one unit.
        strSQL += " SELECT DISTINCT " & vbCrLf
        strSQL += "        `empresa`.`cnpj` AS `NumCNPJDistribuidora`, " & vbCrLf
        ' The first day of the dtpMesAno month, not of the row's anomes_fat, which here is the
        ' earlier month and goes into DatRefFaturaAnterior.
        strSQL += $"        '{"01/"}{dtpMesAno.Value.ToString("MM/yyyy")}' AS `DatCompetencia`, " & vbCrLf
        strSQL += "        CONCAT(`nf`.`zona`, `nf`.`livro`, `nf`.`conta`) AS `CodUC`, " & vbCrLf & vbCrLf

        strSQL += "        CASE WHEN NULLIF(REGEXP_REPLACE(COALESCE(`consum`.`cpf_cnpj`, ''), '^0+', ''), '') IS NULL THEN '0' " & vbCrLf
        strSQL += "             ELSE TRIM(BOTH '.' FROM REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(LPAD(REGEXP_REPLACE(COALESCE(`consum`.`cpf_cnpj`, ''), '^0+', ''), 11, ' '), '(.{3})(.{3})(.{3})(.{2})$', '\\1.\\2.\\3-\\4'), ' +', ''), '^\\.', '')) " & vbCrLf
        strSQL += "        END AS `NumCPFTitular`, " & vbCrLf & vbCrLf

        strSQL += "        `munic`.`ibge` AS `NumIBGEMunicipioUC`, " & vbCrLf
        strSQL += "        REGEXP_REPLACE(LPAD(IFNULL(`uc_faturamento`.`cep`, `empresa`.`cep`), 8, '0'), '([0-9]{5})([0-9]{3})', '\\1-\\2') AS `NumCEPUC`, " & vbCrLf
        strSQL += "        LEFT(TRIM(REGEXP_REPLACE(REGEXP_REPLACE(`uc_faturamento`.`end`, '[^[:alnum:] ]', ' '), '[[:space:]]+', ' ')), 200) AS `DscLogradouroUC`, " & vbCrLf
        strSQL += "        LEFT(TRIM(REGEXP_REPLACE(REGEXP_REPLACE(`uc_faturamento`.`bairro`, '[^[:alnum:] ]', ' '), '[[:space:]]+', ' ')), 40) AS `DscBairroUC`, " & vbCrLf & vbCrLf

        ' Fixed values mark these rows: subclass 7, IdcTipoFat 99, no consumption or amounts, and
        ' IdcFatDisponibilidade 1.
        strSQL += "        7 AS `IdcSubclasse`, " & vbCrLf
        strSQL += "        FORMAT(fn_utm_to_lat(IFNULL(`uc`.`nox`, 0), IFNULL(`uc`.`noy`, 0)), 6, 'pt_BR') AS `MdaLatitudeUC`, " & vbCrLf
        strSQL += "        FORMAT(fn_utm_to_lon(IFNULL(`uc`.`nox`, 0), IFNULL(`uc`.`noy`, 0)), 6, 'pt_BR') AS `MdaLongitudeUC`, " & vbCrLf
        strSQL += "        99 AS `IdcTipoFat`, " & vbCrLf
        strSQL += "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'), '%d/%m/%Y') AS `DatRefFaturaAnterior`, " & vbCrLf
        strSQL += "        '' AS `MdaConsumoMedido`, " & vbCrLf
        strSQL += "        '' AS `MdaConsumoFaturado`, " & vbCrLf
        strSQL += "        '' AS `VlrFaturado`, " & vbCrLf
        strSQL += "        '' AS `VlrDMR`, " & vbCrLf
        strSQL += "        '' AS `VlrIsencao`, " & vbCrLf
        strSQL += "        '' AS `PctDiasTarifaCiclo`, " & vbCrLf
        strSQL += "        1 AS `IdcFatDisponibilidade`, " & vbCrLf & vbCrLf

        strSQL += "        CASE WHEN NULLIF(REGEXP_REPLACE(COALESCE(`nis`.`cod_familiar_fam`, `nis_aux`.`cod_familiar_fam`, ''), '^0+', ''), '') IS NULL THEN '999.999.999-99' " & vbCrLf
        strSQL += "             ELSE TRIM(BOTH '.' FROM REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(LPAD(REGEXP_REPLACE(COALESCE(`nis`.`cod_familiar_fam`, `nis_aux`.`cod_familiar_fam`, ''), '^0+', ''), 11, ' '), '(.{3})(.{3})(.{3})(.{2})$', '\\1.\\2.\\3-\\4'), ' +', ''), '^\\.', '')) " & vbCrLf
        strSQL += "        END AS `NumCodFam`, " & vbCrLf & vbCrLf

        strSQL += "        LEFT(REGEXP_REPLACE(COALESCE(`nis`.`numero_beneficio_bpc`, `nis_aux`.`numero_beneficio_bpc`, ''), '[^A-Za-z0-9 ]', ''), 10) AS `NumNB`, " & vbCrLf & vbCrLf

        strSQL += "        CASE WHEN NULLIF(REGEXP_REPLACE(COALESCE(`nis`.`cpf_nis`, `nis_aux`.`cpf_nis`, ''), '^0+', ''), '') IS NULL THEN '999.999.999-99' " & vbCrLf
        strSQL += "             ELSE TRIM(BOTH '.' FROM REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(LPAD(REGEXP_REPLACE(COALESCE(`nis`.`cpf_nis`, `nis_aux`.`cpf_nis`, ''), '^0+', ''), 11, ' '), '(.{3})(.{3})(.{3})(.{2})$', '\\1.\\2.\\3-\\4'), ' +', ''), '^\\.', '')) " & vbCrLf
        strSQL += "        END AS `NumCPFBeneficio`, " & vbCrLf & vbCrLf

        strSQL += "        IF(COALESCE(`nis`.`ap_saude`, `nis_aux`.`ap_saude`, 'N') = 'N', 0, 1) AS `IdcUsaAparelho`, -- 0 - Não; 1 - Sim. " & vbCrLf
        strSQL += "        DATE_FORMAT(COALESCE(`nis`.`data_cadastro`, `nis_aux`.`data_cadastro`, '1900-01-01'), '%d/%m/%Y') AS `DatConcessao`, " & vbCrLf
        ' The deactivation date from nis or nis_aux, else the last day of the row's anomes_fat
        ' month.
        strSQL += "        DATE_FORMAT(COALESCE(`nis`.`data_desativacao`, `nis_aux`.`data_desativacao`, LAST_DAY(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`, '01'), '%Y%m%d'))),'%d/%m/%Y') AS `DatPerda`, " & vbCrLf
        strSQL += "        '99' AS `IdcMotivoPerda`, " & vbCrLf
        strSQL += "        '' AS `DatAtualizacaoMultFam`, " & vbCrLf
        strSQL += "        '0' AS `IdcRegularizacao` " & vbCrLf
        strSQL += " FROM `nf` " & vbCrLf
        strSQL += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
        strSQL += $" LEFT JOIN `{gstrBDCMelreLia}`.`uc` ON `uc_faturamento`.`id` = `uc`.`unid_id_fatwin` " & vbCrLf
        strSQL += " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
        strSQL += " LEFT JOIN `munic` ON `uc_faturamento`.`codcidade` = `munic`.`cod` " & vbCrLf
        ' This part reads nf directly, so the nis id is taken from itensserv inside the join.
        strSQL += " LEFT JOIN `nis` ON `BUSCAVALORITEM`(`itensserv`, '00CODNIS00') = `nis`.`id` " & vbCrLf
        ' Uses the snapshot as of UltimoDiaDoMesAnterior, matching the earlier month these rows
        ' come from.
        strSQL += " LEFT JOIN `temporary_nis_aux_dmr2` `nis_aux` ON `nf`.`unid_id` = `nis_aux`.`unid_id` AND `nf`.`cons_id`  = `nis_aux`.`cons_id`  " & vbCrLf
        strSQL += " LEFT JOIN `empresa` ON 1 = 1 " & vbCrLf
        strSQL += $" WHERE `anomes_fat` = '{ReferenciaAnterior.ToString("yyyyMM")}' " & vbCrLf
        strSQL += "   AND `codclas` IN (9110, 9105) " & vbCrLf
        ' Inside both subqueries, unqualified columns belong to nfposterior, so unid_id =
        ' nf.unid_id ties each current-month candidate to the outer row's unit.
        strSQL += $"   AND NOT EXISTS (SELECT 1 FROM `nf` `nfposterior` WHERE `anomes_fat` = '{dtpMesAno.Value.ToString("yyyyMM")}' AND `flgmedfat` = 'N' AND `unid_id` = `nf`.`unid_id` AND `unid_id` = `nf`.`unid_id` AND `codclas` IN ('9105', '9110')) " & vbCrLf
        strSQL += $"   AND     EXISTS (SELECT 1 FROM `nf` `nfposterior` WHERE `anomes_fat` = '{dtpMesAno.Value.ToString("yyyyMM")}' AND `flgmedfat` = 'N' AND `unid_id` = `nf`.`unid_id`) " & vbCrLf

        ' The whole batch is passed as one text; the final SELECT reads the temporary tables, so
        ' they must be created on the same connection before it runs.
        objBancoDados.QUERY_NAME = strSQL
        Dim resTable As DataTable = repBancoDados.Consultar2(objBancoDados)

        ' Adjustments run only when rows came back.
        If resTable.Rows.Count > 0 Then

            Dim decLatitude, decLongitude As Decimal

            ' The values GetConfig returns for these keys act as default coordinates and as
            ' centres of the accepted ranges.
            decLatitude = GetConfig("latitude.padrao", 0, Nothing, "")
            decLongitude = GetConfig("longitude.padrao", 0, Nothing, "")

            ' Each range runs 5% either side of its default, whatever the sign: with -10 it is
            ' -10.5 to -9.5.
            Dim decLatitudeMin As Decimal = Math.Min(decLatitude * (1.05D), decLatitude * (0.95D))
            Dim decLatitudeMax As Decimal = Math.Max(decLatitude * (1.05D), decLatitude * (0.95D))
            Dim decLongitudeMin As Decimal = Math.Min(decLongitude * (1.05D), decLongitude * (0.95D))
            Dim decLongitudeMax As Decimal = Math.Max(decLongitude * (1.05D), decLongitude * (0.95D))

            For Each row As DataRow In resTable.Rows

                ' With a zero default the range would shrink to 0 alone and replace any nonzero
                ' coordinate with 0, so the check is skipped unless both defaults are nonzero.
                If decLatitude <> 0 And decLongitude <> 0 Then

                    Dim dblLatitude, dblLongitude As Decimal

                    ' Convert.ToDecimal parses with the current culture, so the comma-decimal text
                    ' written by FORMAT(..., 'pt_BR') is read as intended only when that culture
                    ' uses a comma as decimal separator.
                    dblLatitude = Convert.ToDecimal(row("MdaLatitudeUC"))
                    dblLongitude = Convert.ToDecimal(row("MdaLongitudeUC"))

                    ' A value outside its range is replaced by the default, written with a comma
                    ' decimal.
                    If dblLatitude < decLatitudeMin OrElse dblLatitude > decLatitudeMax Then
                        row("MdaLatitudeUC") = decLatitude.ToString("N6").Replace(".", ",")
                    End If

                    If dblLongitude < decLongitudeMin OrElse dblLongitude > decLongitudeMax Then
                        row("MdaLongitudeUC") = decLongitude.ToString("N6").Replace(".", ",")
                    End If

                End If

                ' IsNull comes first so that OrElse skips converting DBNull to String, which would
                ' throw. An empty string appears when the bairro held only punctuation or spaces,
                ' which the SQL cleaning reduces to ''.
                If row.IsNull("DscBairroUC") OrElse String.IsNullOrEmpty(row("DscBairroUC")) Then
                    row("DscBairroUC") = "SEM BAIRRO CADASTRADO"
                End If

            Next

        End If

        ' The table the query produced, edited in place.
        Return resTable

    End Function

End Class
