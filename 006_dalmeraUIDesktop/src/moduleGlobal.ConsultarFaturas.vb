' Builds and runs one multi-statement MySQL batch that returns a billing report for invoices whose
' anomes_fat falls in a given range, and adds two helpers that force uppercase text in
' DataGridView typing and display. The batch first gathers the distinct consumer, unit and period
' keys in range into a temporary table. It then averages each key's up to twelve earlier
' non-cancelled invoices from nf into a second temporary table. Finally it selects one row per
' invoice, joined to both tables and to unit, consumer and class data. The grid helpers are
' attached from a form's EditingControlShowing and CellFormatting handlers, with the columns to
' leave untouched.
Imports dalmera.BLL.Repositorio
Imports System.Net.Sockets
Imports Newtonsoft.Json
Imports dalmera.ENTIDADE
Imports System.Data.OleDb
Imports MimeKit.Utils
Imports System.Windows.Forms
Imports dalmera.BLL


Partial Public Module moduleGlobal

    ''' <summary>
    ''' Faturadas picks the invoice source: nf when True, nftransicao when False. Both bounds are
    ''' compared with anomes_fat as strings by an inclusive BETWEEN, so they must use that column's
    ''' layout. A start greater than the end yields an empty table.
    ''' </summary>
    Public Function ConsultarFaturas(ByVal MesAnoFaturamentoInicio As String, ByVal MesAnoFaturamentoFim As String, ByVal Faturadas As Boolean) As System.Data.DataTable

        Dim entidade As New entidadeAtualizaBancoDados
        Dim repositorio As New repositorioAtualizaBancoDados

        ' MySQL temporary tables are visible only to the session that created them, so every
        ' statement in this text must run in order on one connection.
        Dim sql As String = ""

        ' Dropping first lets the batch run again on a session that still holds the table from an
        ' earlier run; without it, CREATE would fail because the table exists.
        sql &= " DROP TEMPORARY TABLE IF EXISTS `tmp_ucs_relatorio`; " & vbCrLf & vbCrLf
        sql &= " CREATE TEMPORARY TABLE `tmp_ucs_relatorio` AS " & vbCrLf
        ' DISTINCT folds several invoices with the same consumer, unit and period into one key, so
        ' the averages below are computed once per key.
        sql &= " SELECT DISTINCT" & vbCrLf
        sql &= "     `fat`.`cons_id`," & vbCrLf
        sql &= "     `fat`.`unid_id`," & vbCrLf
        sql &= "     `fat`.`anomes_fat`" & vbCrLf

        ' This choice must match the FROM chosen for the final SELECT, or the keys and the
        ' reported invoices would come from different tables.
        If Faturadas Then
            sql &= " FROM `nf` AS `fat`  " & vbCrLf
        Else
            sql &= " FROM `nftransicao` AS `fat`  " & vbCrLf
        End If

        sql &= " WHERE 1 = 1 " & vbCrLf
        ' Backslashes are doubled before single quotes are doubled, so each parameter stays inside
        ' its quoted literal. This range and the mobile test below are repeated in the final
        ' WHERE, and both copies must change together.
        sql &= "   AND `fat`.`anomes_fat` BETWEEN '" & Replace(Replace(MesAnoFaturamentoInicio, "\", "\\"), "'", "''") & "' AND '" & Replace(Replace(MesAnoFaturamentoFim, "\", "\\"), "'", "''") & "'" & vbCrLf
        ' A mobile invoice passes only once mobile_retorno is true; a non-mobile invoice passes
        ' this test as it is.
        sql &= "   AND (`fat`.`mobile` = false OR (`fat`.`mobile` = true AND `fat`.`mobile_retorno` = true)); " & vbCrLf & vbCrLf

        sql &= " ALTER TABLE `tmp_ucs_relatorio` ADD INDEX `idx_uc` (`cons_id`, `unid_id`, `anomes_fat`); " & vbCrLf & vbCrLf

        sql &= " DROP TEMPORARY TABLE IF EXISTS `tmp_media_consumo`; " & vbCrLf & vbCrLf
        sql &= " CREATE TEMPORARY TABLE `tmp_media_consumo` AS " & vbCrLf
        sql &= " SELECT `z`.`cons_id`, " & vbCrLf
        sql &= "        `z`.`unid_id`, " & vbCrLf
        sql &= "        `z`.`anomes_fat`, " & vbCrLf
        ' The three averages use the same item codes as kwh_lido, kwh_lido_ponta and
        ' kwh_lido_fora_ponta in the final SELECT. Each is therefore the mean of that same reading
        ' over earlier invoices.
        sql &= "        AVG(`BUSCAVALORITEM`(`z`.`itensserv`, '030201008')) AS `consumo_medio_lido`, " & vbCrLf
        sql &= "        AVG(`BUSCAVALORITEM`(`z`.`itensserv`, '0302010010')) AS `consumo_medio_lido_p`, " & vbCrLf
        sql &= "        AVG(`BUSCAVALORITEM`(`z`.`itensserv`, '0302010011')) AS `consumo_medio_lido_fp` " & vbCrLf
        sql &= " FROM ( SELECT *  " & vbCrLf
        sql &= "        FROM ( SELECT `r`.`cons_id`, " & vbCrLf
        sql &= "                      `r`.`unid_id`, " & vbCrLf
        sql &= "                      `r`.`anomes_fat`, " & vbCrLf
        sql &= "                      `nf`.`itensserv`, " & vbCrLf
        ' Numbering restarts for each key and runs newest first by get_anomes_original, so rn 1 is
        ' the latest earlier invoice.
        sql &= "                      ROW_NUMBER() OVER (PARTITION BY `r`.`cons_id`, `r`.`unid_id`, `r`.`anomes_fat` ORDER BY `get_anomes_original`(`nf`.`numnf`, `nf`.`mesano`) DESC) AS `rn` " & vbCrLf
        sql &= "               FROM `tmp_ucs_relatorio` AS `r` " & vbCrLf
        ' History always comes from nf, whatever Faturadas is. Cancelled invoices (flgst 'C') are
        ' excluded, and only invoices whose original period is strictly before the key's
        ' anomes_fat qualify, so the current invoice never enters its own average.
        sql &= "               INNER JOIN `nf`  ON `nf`.`cons_id` = `r`.`cons_id` AND `nf`.`unid_id` = `r`.`unid_id` AND `nf`.`flgst` <> 'C' AND `get_anomes_original`(`nf`.`numnf`, `nf`.`mesano`) < `r`.`anomes_fat` " & vbCrLf
        sql &= "             ) AS `x` " & vbCrLf
        ' Example: a key with 15 earlier invoices gets rn 1 to 15, and only 1 to 12 are averaged.
        ' One with 3 averages those 3. One with none produces no row, so its average columns come
        ' back NULL.
        sql &= "        WHERE `x`.`rn` <= 12 " & vbCrLf
        sql &= "      ) AS `z` " & vbCrLf
        sql &= " GROUP BY `z`.`cons_id`, `z`.`unid_id`, `z`.`anomes_fat`; " & vbCrLf & vbCrLf

        ' GROUP BY already makes the key unique, so this index cannot fail. It ensures the later
        ' LEFT JOIN matches at most one row and never duplicates an invoice.
        sql &= " ALTER TABLE `tmp_media_consumo` ADD UNIQUE INDEX `idx_media` (`cons_id`, `unid_id`, `anomes_fat`); " & vbCrLf & vbCrLf

        sql &= " SELECT " & vbCrLf
        sql &= " CONCAT(`fat`.`zona`, '.', `fat`.`livro`, '.', `fat`.`conta`) AS `ZLC`, " & vbCrLf
        ' Example: with a longest rota of 3 characters, rota '7' becomes '007'. Padding to the
        ' widest value keeps text sorting in numeric order.
        sql &= " LPAD(`uc`.`rota`     , `max_length_rota`, '0')               AS `rota`, " & vbCrLf
        sql &= " LPAD(`uc`.`sequencia`, `max_length_seq`, '0')                AS `sequencia`, " & vbCrLf
        ' LPAD to 8 pads shorter values with zeros. In MySQL it also cuts longer values to their
        ' first 8 characters.
        sql &= " LPAD(`consum`.`matricula`, 8, '0')                           AS `matricula`,  " & vbCrLf
        sql &= " `consum`.`nome`                                              AS `nome`, " & vbCrLf
        sql &= " `fat`.`numnf`                                                AS `numero_fatura`, " & vbCrLf
        sql &= " `fat`.`mesano`                                               AS `mesano_fatura`, " & vbCrLf
        sql &= " `fat`.`anomes_fat`                                           AS `anomes_fat`, " & vbCrLf
        sql &= " `fat`.`grupo`                                                AS `grupo`, " & vbCrLf
        sql &= " `fat`.`fase`                                                 AS `fase`, " & vbCrLf
        sql &= " `fat`.`codclas`                                              AS `codigo_classe`, " & vbCrLf
        ' MID(ta, 3, 2) takes the third and fourth characters of ta; the classe CASE below reads
        ' the fourth one alone.
        sql &= " CONVERT(MID(`fat`.`ta`, 3, 2), CHAR(2))                      AS `sub_grupo`, " & vbCrLf
        sql &= " CASE " & vbCrLf
        ' An inner CASE without ELSE gives NULL for a character that is not listed. A grupo other
        ' than A or B gives an empty string.
        sql &= "      WHEN `fat`.`grupo` = 'A' THEN CASE WHEN MID(`fat`.`ta`, 4, 1) = 'A' THEN 'Horosazonal Azul' " & vbCrLf
        sql &= "                                         WHEN MID(`fat`.`ta`, 4, 1) = 'V' THEN 'Horosazonal Verde' " & vbCrLf
        sql &= "                                         WHEN MID(`fat`.`ta`, 4, 1) = 'L' THEN 'Livre' " & vbCrLf
        sql &= "                                         WHEN MID(`fat`.`ta`, 4, 1) = 'S' THEN 'Suprimento' " & vbCrLf
        sql &= "                                         WHEN MID(`fat`.`ta`, 4, 1) = '4' THEN 'Convencional' " & vbCrLf
        sql &= "                                    END  " & vbCrLf
        ' These are string comparisons on the first character, so '< 4' also covers a leading '0'.
        ' The first matching WHEN wins, which is why '6401' must stay before the '6' test: '6401'
        ' gives Iluminação Pública, while '6402' gives Poder Público.
        sql &= "      WHEN `fat`.`grupo` = 'B' THEN CASE WHEN LEFT(`fat`.`codclas`, 1) < '4' THEN 'Industrial' " & vbCrLf
        sql &= "                                         WHEN LEFT(`fat`.`codclas`, 1) = '4' THEN 'Comercial' " & vbCrLf
        sql &= "                                         WHEN LEFT(`fat`.`codclas`, 1) = '5' THEN 'Rural' " & vbCrLf
        sql &= "                                         WHEN      `fat`.`codclas`  = '6401' THEN 'Iluminação Pública' " & vbCrLf
        sql &= "                                         WHEN LEFT(`fat`.`codclas`, 1) = '6' THEN 'Poder Público' " & vbCrLf
        sql &= "                                         WHEN LEFT(`fat`.`codclas`, 1) = '7' THEN 'Serviço Público' " & vbCrLf
        sql &= "                                         WHEN LEFT(`fat`.`codclas`, 1) = '8' THEN 'Consumo Próprio' " & vbCrLf
        sql &= "                                         WHEN LEFT(`fat`.`codclas`, 1) = '9' THEN 'Residencial' " & vbCrLf
        sql &= "                                    END  " & vbCrLf
        sql &= "       ELSE '' " & vbCrLf
        sql &= " END AS `classe`, " & vbCrLf
        sql &= " `classe`.`descricao` AS `subclasse`, " & vbCrLf
        ' Parses year-month-day text and rewrites it as day/month/year. Text that does not parse
        ' yields NULL.
        sql &= " DATE_FORMAT(STR_TO_DATE(`fat`.`datavenc`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_vencimento`, " & vbCrLf
        ' FORMAT rounds to two decimals and returns text with thousands separators. Columns built
        ' this way reach the DataTable as strings, unlike the unformatted kwh columns.
        sql &= " FORMAT(`BUSCAVALORITEM`(`fat`.`itensserv`,'0302020012'), 2) AS `valor_consumo_reativo`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`fat`.`itensserv`,'0302020031'), 2) AS `valor_demanda_reativo`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`fat`.`itensserv`,'0302020013'), 2) AS `valor_consumo_reativo_ponta`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`fat`.`itensserv`,'0302020014'), 2) AS `valor_consumo_reativo_fora_ponta`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`fat`.`itensserv`,'0302020027'), 2) AS `valor_demanda_reativo_ponta`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`fat`.`itensserv`,'0302020028'), 2) AS `valor_demanda_reativo_fora_ponta`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'030201008' ) AS `kwh_lido`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302010010') AS `kwh_lido_ponta`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302010011') AS `kwh_lido_fora_ponta`, " & vbCrLf
        ' Grupo B adds four items; every other group reads a single item.
        sql &= " CASE WHEN `fat`.`grupo` = 'B' THEN (`BUSCAVALORITEM`(`fat`.`itensserv`, '030201009')  + `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010190') + `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010390') + `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010290')) " & vbCrLf
        sql &= "      ELSE `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010009') " & vbCrLf
        sql &= " END AS `kwh_faturado`, " & vbCrLf
        sql &= " " & vbCrLf
        sql &= " FORMAT(" & vbCrLf
        sql &= " CASE WHEN `fat`.`grupo` = 'B' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '030202009') " & vbCrLf
        sql &= "      ELSE `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020009') " & vbCrLf
        sql &= " END, 2) AS `vlr_kwh_faturado`, " & vbCrLf
        sql &= " " & vbCrLf
        ' For grupo A, the peak figure is the reading minus the item also returned as
        ' reverso_lido_ponta. Tariff '01AL00' subtracts one more item, and other groups get 0.
        sql &= " CASE WHEN `fat`.`grupo` = 'A' AND `fat`.`ta`  = '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010010') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302012010') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010060') " & vbCrLf
        sql &= "      WHEN `fat`.`grupo` = 'A' AND `fat`.`ta` != '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010010') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302012010') " & vbCrLf
        sql &= "      ELSE 0 " & vbCrLf
        sql &= " END AS `kwh_faturado_ponta`, " & vbCrLf
        sql &= " FORMAT(" & vbCrLf
        sql &= " CASE WHEN `fat`.`grupo` = 'A' AND `fat`.`ta`  = '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020010') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020060') " & vbCrLf
        sql &= "      WHEN `fat`.`grupo` = 'A' AND `fat`.`ta` != '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020010') " & vbCrLf
        sql &= "      ELSE 0 " & vbCrLf
        sql &= " END, 2) AS `valor_kwh_faturado_ponta`, " & vbCrLf
        sql &= " " & vbCrLf
        ' Same rule as the peak column, using the item reported as reverso_lido_fora_ponta.
        sql &= " CASE WHEN `fat`.`grupo` = 'A' AND `fat`.`ta`  = '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010011') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302012011') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010061') " & vbCrLf
        sql &= "      WHEN `fat`.`grupo` = 'A' AND `fat`.`ta` != '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010011') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302012011') " & vbCrLf
        sql &= "      ELSE 0 " & vbCrLf
        sql &= " END AS `kwh_faturado_fora_ponta`, " & vbCrLf
        sql &= " " & vbCrLf
        sql &= " FORMAT(" & vbCrLf
        sql &= " CASE WHEN `fat`.`grupo` = 'A' AND `fat`.`ta`  = '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020011') - `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020061') " & vbCrLf
        sql &= "      WHEN `fat`.`grupo` = 'A' AND `fat`.`ta` != '01AL00' THEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0302020011') " & vbCrLf
        sql &= "      ELSE 0 " & vbCrLf
        sql &= " END, 2) AS `valor_kwh_faturado_fora_ponta`, " & vbCrLf
        sql &= " " & vbCrLf
        ' Grupo A invoices read a distinct item for each of these ten columns. Every other group
        ' reads the same single item code in all of them.
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010019'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_medida_p`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010020'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_contratada_p`, " & vbCrLf
        ' The faturada columns add a second item to the first; the medida, contratada and
        ' ultrapassada columns read one item each.
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010021') + `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010121'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_faturada_p`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010022'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_ultrapassada_p`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010023'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_medida_fp`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010024'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_contratada_fp`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010025') + `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010123'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_faturada_fp`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010026'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `demanda_ultrapassada_fp`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010013'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `reativo_p`, " & vbCrLf
        sql &= " IF(`fat`.`grupo` = 'A', `BUSCAVALORITEM`(`fat`.`itensserv`, '0302010014'), `BUSCAVALORITEM`(`fat`.`itensserv`, '0000000000')) AS `reativo_fp`, " & vbCrLf
        ' These come from tmp_media_consumo and are NULL when the key had no earlier qualifying
        ' invoice.
        sql &= " `media`.`consumo_medio_lido`                    AS `consumo_medio_lido`, " & vbCrLf
        sql &= " `media`.`consumo_medio_lido_p`                  AS `consumo_medio_lido_p`, " & vbCrLf
        sql &= " `media`.`consumo_medio_lido_fp`                 AS `consumo_medio_lido_fp`, " & vbCrLf
        sql &= " `fat`.`valorliq`                                 AS `valor_liquido`, " & vbCrLf
        sql &= " `fat`.`valortot`                                 AS `valor_total`, " & vbCrLf
        sql &= " `fat`.`micro_geracao`                            AS `micro_geracao`, " & vbCrLf
        sql &= " `fat`.`micro_geracao_distribuida`                AS `micro_geracao_distribuida`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302020996') AS `reverso_lido`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302020994') AS `valor_reverso`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302020993') AS `valor_reverso_ban`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302012010') AS `reverso_lido_ponta`, " & vbCrLf
        sql &= " `BUSCAVALORITEM`(`fat`.`itensserv`,'0302012011') AS `reverso_lido_fora_ponta`, " & vbCrLf
        sql &= " " & vbCrLf
        ' Two ICMS bands are reported, each as base, rate and value. Each value adds a second item
        ' to the first.
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302030001'), 2)                                               AS `base_icms_fx01`," & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302030002'), 2)                                               AS `aliq_icms_fx01`," & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302030009') + `BUSCAVALORITEM`(`itensserv`, '0302062009'), 2) AS `vlr_icms_fx01`," & vbCrLf
        sql &= " " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302030003'), 2)                                               AS `base_icms_fx02`," & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302030013'), 2)                                               AS `aliq_icms_fx02`," & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302030010') + `BUSCAVALORITEM`(`itensserv`, '0302063001'), 2) AS `vlr_icms_fx02`," & vbCrLf
        sql &= " " & vbCrLf
        ' A sub_grupo starting with 'A' selects different items for the PIS and COFINS rates and
        ' adds a second item to their values. Rates are formatted to five decimals and amounts to
        ' two.
        sql &= " FORMAT(IF(LEFT(MID(`fat`.`ta`, 3, 2), 1) = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020033'), `BUSCAVALORITEM`(`itensserv`, '0302020033')), 2)                                                                                      AS `base_pis_cofins`,   " & vbCrLf
        sql &= " FORMAT(IF(LEFT(MID(`fat`.`ta`, 3, 2), 1) = 'A', `BUSCAVALORITEM`(`itensserv`, '40PIS00001'), `BUSCAVALORITEM`(`itensserv`, '0302990303')), 5)                                                                                      AS `aliq_pis`, " & vbCrLf
        sql &= " FORMAT(IF(LEFT(MID(`fat`.`ta`, 3, 2), 1) = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020029') + `BUSCAVALORITEM`(`itensserv`, '0302062029'), `BUSCAVALORITEM`(`itensserv`, '0302020029')), 2) AS `valor_pis`, " & vbCrLf
        sql &= " FORMAT(IF(LEFT(MID(`fat`.`ta`, 3, 2), 1) = 'A', `BUSCAVALORITEM`(`itensserv`, '40COF00001'), `BUSCAVALORITEM`(`itensserv`, '0302990304')), 5)                                                                                      AS `aliq_cofins`, " & vbCrLf
        sql &= " FORMAT(IF(LEFT(MID(`fat`.`ta`, 3, 2), 1) = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020030') + `BUSCAVALORITEM`(`itensserv`, '0302062030'), `BUSCAVALORITEM`(`itensserv`, '0302020030')), 2) AS `valor_cofins`, " & vbCrLf
        sql &= "  " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '9080000061'), 2) AS `valor_multa`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '9080000066'), 2) AS `valor_juros`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '9080000067'), 2) AS `valor_correcao`, " & vbCrLf
        sql &= " " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0301000003'), 2) AS `valor_ilum_pub`," & vbCrLf
        sql &= " " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '0302020410'), 2) AS `valor_subvencao`, " & vbCrLf
        sql &= " " & vbCrLf
        ' Subtracts the three items already reported as valor_multa, valor_juros and
        ' valor_correcao, so they are not counted twice. Example: group items totalling 100.00
        ' with 2.00, 1.00 and 0.50 in those columns give 96.50.
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '9030000') + `BUSCAVALORITEM`(`itensserv`, '9040000') + `BUSCAVALORITEM`(`itensserv`, '9080000') - (`BUSCAVALORITEM`(`itensserv`, '9080000061') + `BUSCAVALORITEM`(`itensserv`, '9080000066') + `BUSCAVALORITEM`(`itensserv`, '9080000067')), 2) AS `valor_diversos`, " & vbCrLf
        sql &= " FORMAT(`BUSCAVALORITEM`(`itensserv`, '90700000') - `BUSCAVALORITEM`(`itensserv`, '9070000076'), 2) AS `valor_devolucoes`, " & vbCrLf
        sql &= " " & vbCrLf
        sql &= " `uc`.`isento`                          AS `isento_icms`, " & vbCrLf
        sql &= " `fat`.`flgst`                           AS `flgst`, " & vbCrLf
        sql &= " `fat`.`datast`                          AS `datast`, " & vbCrLf
        sql &= " `fat`.`datapag`                         AS `data_pagamento`, " & vbCrLf
        sql &= " `fat`.`motivocanc`                      AS `motivocanc`, " & vbCrLf
        ' Every row carries this fixed text; no cancellation user is read from any table.
        sql &= " 'SEM REGISTRO' AS `usuarioCancelamento`, " & vbCrLf
        sql &= " `fat`.`flgmedfat`                       AS `flgmedfat`, " & vbCrLf
        sql &= " `fat`.`cancelada_mesano`                AS `cancelada_mesano`, " & vbCrLf
        sql &= " `fat`.`cancelada_numnf`                 AS `cancelada_numnf`, " & vbCrLf
        sql &= " " & vbCrLf
        ' Item values 0 to 3 map to these labels, and any other value gives NULL.
        sql &= " CASE WHEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0315010090') = 0 THEN 'REGULAR' " & vbCrLf
        sql &= "      WHEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0315010090') = 1 THEN 'GD1' " & vbCrLf
        sql &= "      WHEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0315010090') = 2 THEN 'GD2' " & vbCrLf
        sql &= "      WHEN `BUSCAVALORITEM`(`fat`.`itensserv`, '0315010090') = 3 THEN 'GD3' " & vbCrLf
        sql &= " END AS `grpGD`, " & vbCrLf
        sql &= " " & vbCrLf
        ' Grupo A is always 'N'. Otherwise the item is compared with a threshold of 30 for fase
        ' 'M', 50 for fase 'B' and 100 for anything else. Example: fase 'B' with 45 gives 'S', and
        ' with 50 gives 'N'.
        sql &= " IF(`fat`.`grupo` = 'A', 'N', IF(`BUSCAVALORITEM`(`fat`.`itensserv`,'030201008' ) < IF(`fat`.`fase` = 'M', 30, IF(`fat`.`fase` = 'B', 50, 100)), 'S', 'N')) AS `custo_disponibilidade`, " & vbCrLf
        sql &= " IF(`fat`.`mobile`, 'S', 'N') AS `fatura_mobile` " & vbCrLf

        ' Must match the source chosen for the first temporary table, so the averages join to keys
        ' from the same table.
        If Faturadas Then
            sql &= " FROM `nf` AS `fat`  " & vbCrLf
        Else
            sql &= " FROM `nftransicao` AS `fat`  " & vbCrLf
        End If

        sql &= " LEFT JOIN `uc_faturamento` `uc` ON `uc`.`id` = `fat`.`unid_id`  " & vbCrLf
        ' A single-row subquery joined ON 1 = 1 attaches the widest rota and sequencia across all
        ' units to every row. The padding above is therefore the same for the whole report.
        sql &= " LEFT JOIN (SELECT MAX(LENGTH(`rota`)) AS `max_length_rota`, MAX(LENGTH(`sequencia`))  AS `max_length_seq` FROM `uc_faturamento`) AS `max_length_rota_seq` ON 1 = 1 " & vbCrLf
        ' These LEFT JOINs keep invoices that have no matching unit, consumer or class, leaving
        ' those columns NULL.
        sql &= " LEFT JOIN `consum` ON `consum`.`consreg` = `fat`.`cons_id`  " & vbCrLf
        ' Codes starting with '9' or '55' are matched as they are; any other code is matched by
        ' its first two characters plus '00'. For example, '4210' looks up '4200', while '5510' is
        ' used unchanged.
        sql &= " LEFT JOIN  `classe` ON IF(LEFT(`fat`.`codclas`, 1) = '9' OR LEFT(`fat`.`codclas`, 2) = '55', `fat`.`codclas`, CONCAT(SUBSTRING(`fat`.`codclas`, 1, 2), '00')) = `classe`.`codigo`" & vbCrLf
        ' Joins on the full three-part key, matching the unique index on tmp_media_consumo.
        sql &= " LEFT JOIN `tmp_media_consumo` AS `media` ON `media`.`cons_id` = `fat`.`cons_id` AND `media`.`unid_id` = `fat`.`unid_id` AND `media`.`anomes_fat` = `fat`.`anomes_fat` " & vbCrLf
        sql &= " WHERE 1 = 1 " & vbCrLf
        sql &= " AND `fat`.`anomes_fat` BETWEEN '" & Replace(Replace(MesAnoFaturamentoInicio, "\", "\\"), "'", "''") & "' AND '" & Replace(Replace(MesAnoFaturamentoFim, "\", "\\"), "'", "''") & "'" & vbCrLf
        sql &= " AND (`fat`.`mobile` = false OR (`fat`.`mobile` = true AND `fat`.`mobile_retorno` = true))"

        ' QUERY_NAME carries the whole batch text, and the DataTable returned by Consultar2
        ' becomes the function's result.
        entidade.QUERY_NAME = sql
        ConsultarFaturas = repositorio.Consultar2(entidade)

        Exit Function

    End Function

    ''' <summary>
    ''' The grid reuses its editing control between cells, so the handler is first removed to avoid
    ''' attaching it twice. Removing it also drops it when the new current cell is in an ignored
    ''' column. RemoveHandler does nothing when no handler is attached, and AddressOf resolves to
    ''' the KeyPress overload by its signature.
    ''' </summary>
    Public Sub FormatarKeyPress_ToUpper(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs, ByVal ParamArray colunasParaIgnorar() As DataGridViewColumn)
        RemoveHandler e.Control.KeyPress, AddressOf FormatarKeyPress_ToUpper
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' Ignored columns are matched by reference to the current cell's owning column.
        If Not colunasParaIgnorar.Any(Function(c) c Is grid.CurrentCell.OwningColumn) Then
            AddHandler e.Control.KeyPress, AddressOf FormatarKeyPress_ToUpper
        End If
    End Sub

    Public Sub FormatarKeyPress_ToUpper(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Each typed character is replaced before the control shows it. UCase follows the current
        ' culture.
        e.KeyChar = UCase(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Changes only the displayed value through e.Value; the bound data is not modified. Ignored
    ''' columns are matched by index here.
    ''' </summary>
    Public Sub FormatarGrid_ToUpper(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs, ByVal ParamArray colunasParaIgnorar() As DataGridViewColumn)
        If colunasParaIgnorar.Any(Function(c) c.Index = e.ColumnIndex) Then Return

        Dim grid As DataGridView = CType(sender, DataGridView)

        ' Button cells keep their own text.
        If TypeOf grid.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewButtonCell Then Return

        ' Non-string values, such as numbers or dates, are left to the grid's default formatting.
        If TypeOf e.Value Is String Then
            e.Value = CStr(e.Value).ToUpperInvariant()
        End If
    End Sub

End Module
