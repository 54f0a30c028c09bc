' Builds and runs two MySQL queries over the selected month's group B invoices of class 9105,
' returning each result as a DataTable through objBancoDados and repBancoDados. Both read the
' billing month from dtpMesAno as yyyyMM and compare the text in UltimoDiaDoMesCorrente against
' status, deactivation and registration dates. Both attach at most one nis registration per
' consumer and a day-weighted tariff per invoice. From these they compute vdmr: the tariff value
' of the billed kWh minus the billed amount, net of the same figure for the invoice referenced by
' cancelada_numnf and cancelada_mesano. Retorna_Quadro_III_Mensal keeps only flgmedfat 'S'
' invoices with a short column set, while Retorna_DMR_Anual keeps both kinds and adds address and
' beneficiary columns whose fallbacks depend on chkConsumidor0.
Partial Friend Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a return type, so the DataTable reaches callers as Object and must be cast
    ''' there.
    ''' </summary>
    Function Retorna_Quadro_III_Mensal()
        Dim query As String = ""
        ' cod_uc joins zona, livro and conta with no separator; the final ORDER BY uses the same
        ' three columns, so each unit's invoices come out together.
        query = query & " SELECT	CONCAT(`nf`.`zona`, `nf`.`livro`, `nf`.`conta`) AS `cod_uc`,  " & vbCrLf
        query = query & " 		`nf`.`numnf`,  " & vbCrLf
        query = query & "         `nf`.`anomes_fat`, " & vbCrLf
        query = query & "         `nf`.`flgmedfat`, " & vbCrLf
        ' Constant marker column; every row of this query carries '1'.
        query = query & "         '1' AS `vdmr_tipo`, " & vbCrLf & vbCrLf
        ' Subcategory label in priority order: multifamiliar wins over indigena, then quilombola,
        ' then bpc. COALESCE turns a missing nis row into 'N', so an invoice with no registration
        ' lands on 'bxr'; '' appears only when bpc holds something other than 'S' or 'N'.
        query = query & "         CASE  " & vbCrLf
        query = query & " 			WHEN `nf`.`codclas` IN (9105) THEN  " & vbCrLf
        query = query & " 				CASE " & vbCrLf
        query = query & " 					WHEN COALESCE(`nis`.`multifamiliar`, 'N') = 'S' THEN 'fam' " & vbCrLf
        query = query & " 					WHEN COALESCE(`nis`.`indigena`,      'N') = 'S' THEN 'ind' " & vbCrLf
        query = query & " 					WHEN COALESCE(`nis`.`quilombola`,    'N') = 'S' THEN 'qui' " & vbCrLf
        query = query & " 					WHEN COALESCE(`nis`.`bpc`,           'N') = 'S' THEN 'bpc' " & vbCrLf
        query = query & " 					WHEN COALESCE(`nis`.`bpc`,           'N') = 'N' THEN 'bxr' " & vbCrLf
        query = query & " 					ELSE  '' " & vbCrLf
        query = query & " 				END  " & vbCrLf
        query = query & " 			ELSE 'RES'  " & vbCrLf
        query = query & "         END AS `tipo`, " & vbCrLf & vbCrLf
        ' Item '030201009' is read as the billed kWh and multiplied by the tariff; item
        ' '030202009' is the billed amount subtracted from that product.
        query = query & "         `buscavaloritem`(`nf`.`itensserv`, '030201009') AS `kwh_faturado`,   " & vbCrLf
        ' Each side is rounded to cents before subtracting. Example: 100 kWh at 0.83 gives 83.00,
        ' and a billed amount of 20.00 leaves 63.00 before the referenced invoice's own figure is
        ' taken off. A NULL tarifa_proporcional, when no tariff overlaps the reading, makes vdmr
        ' NULL.
        query = query & "         (CAST(ROUND(`buscavaloritem`(`nf`.`itensserv`          , '030201009') * `tarifa_proporcional`, 2) AS DECIMAL(10, 2)) - CAST(ROUND(`buscavaloritem`(`nf`.`itensserv`          , '030202009'), 2) AS DECIMAL(10, 2))) - " & vbCrLf
        query = query & "         (CAST(ROUND(`buscavaloritem`(`nf_cancelada`.`itensserv`, '030201009') * `tarifa_proporcional`, 2) AS DECIMAL(10, 2)) - CAST(ROUND(`buscavaloritem`(`nf_cancelada`.`itensserv`, '030202009'), 2) AS DECIMAL(10, 2))) AS `vdmr` " & vbCrLf
        query = query & " FROM `nf`  " & vbCrLf
        ' Self-join to the referenced invoice; both the number and mesano must match.
        query = query & " LEFT JOIN `nf` AS `nf_cancelada` ON `nf`.`cancelada_numnf` = `nf_cancelada`.`numnf` AND `nf`.`cancelada_mesano` = `nf_cancelada`.`mesano` " & vbCrLf
        ' Ranking by unit and consumer, active first and then latest registration, keeps at most
        ' one registration row per consumer, so the join cannot repeat an invoice.
        query = query & " LEFT JOIN (SELECT * FROM `nis` WHERE `id` IN (SELECT `id` FROM (SELECT `id`, ROW_NUMBER() OVER (PARTITION BY `unid_id`, `cons_id` ORDER BY (`ativo` * 1000000000 + UNIX_TIMESTAMP(`data_cadastro`)) DESC) AS `rn` FROM `nis` WHERE (`ativo` = True OR (`ativo` = False AND `data_desativacao` > '" & UltimoDiaDoMesCorrente & "'))) `prioridade` WHERE `rn` = 1)) AS `nis` ON `nf`.`unid_id` = `nis`.`unid_id` AND `nf`.`cons_id` = `nis`.`cons_id` AND `nf`.`codclas` = 9105   " & vbCrLf
        query = query & " LEFT JOIN (    " & vbCrLf
        ' Day-weighted average of the tariff values overlapping each invoice's reading period,
        ' truncated to two decimals and then divided by 1000. Example: a 30-day period split into
        ' 15 days at 800 and 15 at 860 gives (12000 + 12900) / 30 = 830.00, so 0.83 per kWh.
        query = query & " 		SELECT `numnf`, `anomes_fat`, (TRUNCATE(SUM(`tarifas`.`valor` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`), 2) / 1000) AS `tarifa_proporcional`  " & vbCrLf
        query = query & " 		FROM (  " & vbCrLf
        query = query & " 				SELECT   " & vbCrLf
        query = query & " 				`tarifa_inicio`.`num`,   " & vbCrLf
        query = query & " 				`tarifa_inicio`.`valor`,   " & vbCrLf
        query = query & " 				`tarifa_inicio`.`valor_base_economica`,   " & vbCrLf
        query = query & " 				`tarifa_inicio`.`referencia`,   " & vbCrLf
        query = query & " 				`nf`.`dataleit`,  " & vbCrLf
        query = query & " 				`nf`.`dataleitant`,  " & vbCrLf
        query = query & " 				`nf`.`numnf`,  " & vbCrLf
        query = query & " 				`nf`.`anomes_fat`,  " & vbCrLf
        query = query & " 				`buscavaloritem`(`nf`.`itensserv`, '030201009') AS `consumo`,  " & vbCrLf
        ' A tariff row is valid until the next later referencia of the same num. The latest row
        ' has no successor and gets an open end five years after its start.
        query = query & " 				IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) AS `data_fim`,  " & vbCrLf
        ' Overlap in days between the tariff's validity and the reading interval, measured from
        ' the later of the two starts to the earlier of the two ends.
        query = query & " 				DATEDIFF(LEAST(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)), `nf`.`dataleit`), GREATEST(`tarifa_inicio`.`referencia`, `nf`.`dataleitant`)) AS `dias_periodo`  " & vbCrLf
        query = query & " 				FROM `tarifa` `tarifa_inicio`  " & vbCrLf
        query = query & " 				LEFT JOIN `tarifa` `tarifa_fim` ON `tarifa_inicio`.`num` = `tarifa_fim`.`num` AND `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia`  " & vbCrLf
        ' This join repeats the month, group, class and status filters of the outer WHERE, so
        ' rates are computed only for invoices the outer query can return.
        query = query & " 				LEFT JOIN `nf` ON `nf`.`anomes_fat` = '" & dtpMesAno.Value.ToString("yyyyMM") & "' AND `nf`.`grupo` = 'B'  AND (`nf`.`codclas` iN ('9105'))  AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "'))  " & vbCrLf
        ' Only rows of this one tariff code, matched in either num_oito or num, enter the average.
        query = query & " 				WHERE `tarifa_inicio`.`num_oito` = '01B1021104' OR `tarifa_inicio`.`num` = '01B1021104'  " & vbCrLf
        query = query & " 				GROUP BY `tarifa_inicio`.`num`, `tarifa_inicio`.`valor`, `tarifa_inicio`.`valor_base_economica`, `tarifa_inicio`.`referencia`, `NUMNF`  " & vbCrLf
        ' Drops tariffs that start after the reading or end before the previous reading, so only
        ' overlapping periods carry weight. It sits in HAVING because data_fim depends on the
        ' grouped MIN.
        query = query & " 				HAVING `tarifa_inicio`.`referencia` <= `nf`.`dataleit` AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) >= `nf`.`dataleitant`  " & vbCrLf
        query = query & " 				ORDER BY `tarifa_inicio`.`num`, `tarifa_inicio`.`referencia`  " & vbCrLf
        query = query & " 			) AS `tarifas`  " & vbCrLf
        query = query & " 		GROUP BY `numnf`) AS `tarifa_proporcional` ON `nf`.`numnf` = `tarifa_proporcional`.`numnf` AND `nf`.`anomes_fat` = `tarifa_proporcional`.`anomes_fat`  " & vbCrLf
        ' Here the month is embedded as quoted yyyyMM text.
        query = query & " WHERE `nf`.`anomes_fat` = '" & dtpMesAno.Value.ToString("yyyyMM") & "'  " & vbCrLf
        query = query & " AND `nf`.`grupo` = 'B'   " & vbCrLf
        query = query & " AND (`nf`.`codclas` IN ('9105'))  " & vbCrLf
        ' An invoice with flgst 'C' is still kept when its status date falls after the cutoff day.
        query = query & " AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "'))   " & vbCrLf
        ' Only invoices with flgmedfat 'S' reach this monthly result.
        query = query & " AND (`nf`.`flgmedfat` = 'S') " & vbCrLf
        query = query & " ORDER BY `nf`.`zona` ASC, `nf`.`livro` ASC, `nf`.`conta` ASC, `nf`.`flgmedfat` ASC; "

        ' The query text goes in through objBancoDados.QUERY_NAME and is run by
        ' repBancoDados.Consultar2; the DataTable it returns is passed straight back.
        objBancoDados.QUERY_NAME = query
        Dim dtRazaoM As DataTable = repBancoDados.Consultar2(objBancoDados)

        Return dtRazaoM

    End Function

    ''' <summary>
    ''' Builds annual-report rows for every group B class 9105 invoice of the month, measured or
    ''' not, with address, subcategory code, billing references and beneficiary data. The
    ''' beneficiary columns come from one of two variants chosen by chkConsumidor0 before the FROM
    ''' clause is appended.
    ''' </summary>
    Function Retorna_DMR_Anual()
        Dim query As String = ""
        query = query & "SELECT CONCAT(`nf`.`zona`, `nf`.`livro`, `nf`.`conta`) AS `cod_uc`,  " & vbCrLf
        query = query & "       `nf`.`numnf`,  " & vbCrLf
        query = query & " 		`cidade`.`ibge` AS `cod_ibge_mun`,  " & vbCrLf 'Codigo do IBGE
        ' CEP falls back to the empresa row's cep when the unit has none.
        query = query & " 		COALESCE(`uc_faturamento`.`cep`, `empresa`.`cep`) AS `CEP`,  " & vbCrLf
        ' Missing street and number become 'SEM ENDERECO' and 'S/N' before accents are stripped.
        query = query & " 		`RemoverAcentosCaracteres`(CONCAT(COALESCE(`uc_faturamento`.`end`, 'SEM ENDERECO'), ', ', COALESCE(`uc_faturamento`.`numero`, 'S/N'))) AS `logradouro`, " & vbCrLf
        ' Both an empty and a NULL bairro become 'SEM BAIRRO'.
        query = query & " 		COALESCE(IF(`uc_faturamento`.`bairro` = '', 'SEM BAIRRO', `uc_faturamento`.`bairro`), 'SEM BAIRRO') AS `bairro`,     " & vbCrLf & vbCrLf
        ' Same priority as the monthly tipo column, emitted as codes: multifamiliar 5, indigena 2,
        ' quilombola 3, bpc 4, otherwise 1, which includes invoices without a registration.
        query = query & " 		CASE  " & vbCrLf
        query = query & " 			WHEN COALESCE(`nis`.`multifamiliar`, 'N') = 'S' THEN '5'  " & vbCrLf
        query = query & " 			WHEN COALESCE(`nis`.`indigena`,      'N') = 'S' THEN '2'  " & vbCrLf
        query = query & " 			WHEN COALESCE(`nis`.`quilombola`,    'N') = 'S' THEN '3'  " & vbCrLf
        query = query & " 			WHEN COALESCE(`nis`.`bpc`,           'N') = 'S' THEN '4'  " & vbCrLf
        query = query & " 			WHEN COALESCE(`nis`.`bpc`,           'N') = 'N' THEN '1'  " & vbCrLf
        query = query & " 			ELSE  ''  " & vbCrLf
        query = query & " 		END AS `subclasse`,        " & vbCrLf & vbCrLf
        ' '0' only when flgmedfat is 'N'; both 'S' and NULL give '1'.
        query = query & " 		IF(`nf`.`flgmedfat` = 'N', '0', '1') AS `tipo_fat`,  " & vbCrLf
        query = query & " 		`nf`.`mesano` AS `ref_fatura`,  " & vbCrLf
        ' An empty cancelada_mesano is reported as NULL rather than ''.
        query = query & " 		IF(`nf`.`cancelada_mesano` = '', NULL, `nf`.`cancelada_mesano`) AS `ref_anterior`,  " & vbCrLf
        query = query & " 		CAST(ROUND(IF(`nf`.`flgmedfat` = 'N', `buscavaloritem`(`nf`.`itensserv`, '030201009'), ''), 2) AS DECIMAL(10, 2)) AS `consumo_fat`,      " & vbCrLf
        ' The billed amount is reported only for flgmedfat 'N' invoices; every other invoice gets
        ' 0.
        query = query & " 		CAST(ROUND(IF(`nf`.`flgmedfat` = 'N', `buscavaloritem`(`nf`.`itensserv`, '030202009'), 0), 2) AS DECIMAL(10, 2)) AS `valor_fat`,    " & vbCrLf
        ' Same vdmr formula as the monthly query. The referenced invoice is joined only when
        ' flgmedfat is 'S', so flgmedfat 'N' rows carry NULL in its columns.
        query = query & " 		(CAST(ROUND(`buscavaloritem`(`nf`.`itensserv`          , '030201009') * `tarifa_proporcional`, 2) AS DECIMAL(10, 2)) - CAST(ROUND(`buscavaloritem`(`nf`.`itensserv`          , '030202009'), 2) AS DECIMAL(10, 2))) - " & vbCrLf
        query = query & " 		(CAST(ROUND(`buscavaloritem`(`nf_cancelada`.`itensserv`, '030201009') * `tarifa_proporcional`, 2) AS DECIMAL(10, 2)) - CAST(ROUND(`buscavaloritem`(`nf_cancelada`.`itensserv`, '030202009'), 2) AS DECIMAL(10, 2))) AS `vdmr`, " & vbCrLf
        ' Checked: beneficiary fields fall back to uc_faturamento data when no registration
        ' exists. Unchecked: they come only from nis and are NULL for unregistered consumers.
        If chkConsumidor0.Checked Then
            query = query & " `RemoverAcentosCaracteres`(COALESCE(`nis`.`nome_nis`, `uc_faturamento`.`nome`)) AS `nome`,  " & vbCrLf
            ' codfam is padded to 11 digits for non-bpc registrations and bpc to 10 digits
            ' otherwise; LPAD also cuts longer values to that length. Example: '12345' becomes
            ' '00000012345'.
            query = query & " IF(COALESCE(`nis`.`bpc`, 'N') = 'N', LPAD(COALESCE(`nis`.`cod_familiar_fam`, ''), 11, '0'), NULL) AS `codfam`, " & vbCrLf
            query = query & " IF(COALESCE(`nis`.`bpc`, 'N') = 'S', LPAD(COALESCE(`nis`.`numero_beneficio_bpc`, ''), 10, '0'), NULL) AS `bpc`, " & vbCrLf 'numero_beneficio_bpc
            ' Prefers the registration's cpf_nis and falls back to the unit's cpf_cnpj, padded to
            ' 11 digits.
            query = query & " LPAD(COALESCE(`nis`.`cpf_nis`, `uc_faturamento`.`cpf_cnpj`), 11, '0') AS `cpf`,  " & vbCrLf
            ' rani is NULL when absent or empty, otherwise padded to 8 digits.
            query = query & " IF(COALESCE(`nis`.`rani`, '') = '', NULL, LPAD(`nis`.`rani`, 8, '0')) AS `rani`,  " & vbCrLf
            query = query & " IF(`uc_faturamento`.`ap_saude` = 'N', '0', '1') AS `usa_aparelho`,  " & vbCrLf
            ' A missing data_cadastro is replaced by a fixed placeholder before reformatting to
            ' dd/mm/yyyy, so an invoice without a registration still gets a formatted value.
            query = query & " DATE_FORMAT(STR_TO_DATE(COALESCE(`data_cadastro`, '1900-01-01'), '%Y-%m-%d'), '%d/%m/%Y') AS `data_concessao`,  " & vbCrLf 'Data concessao
            ' tipo_mf is set only for multifamiliar registrations and then gives the underlying
            ' subcategory: indigena before quilombola before bpc, with 1 for non-bpc.
            query = query & " CASE  " & vbCrLf
            query = query & " 	WHEN COALESCE(`nis`.`multifamiliar`, 'N') = 'S' THEN   " & vbCrLf
            query = query & " 		CASE  " & vbCrLf
            query = query & " 			WHEN COALESCE(`nis`.`indigena`,      'N') = 'S' THEN '2'  " & vbCrLf
            query = query & " 			WHEN COALESCE(`nis`.`quilombola`,    'N') = 'S' THEN '3'  " & vbCrLf
            query = query & " 			WHEN COALESCE(`nis`.`bpc`,           'N') = 'S' THEN '4'  " & vbCrLf
            query = query & " 			WHEN COALESCE(`nis`.`bpc`,           'N') = 'N' THEN '1'  " & vbCrLf
            query = query & " 			ELSE NULL  " & vbCrLf
            query = query & " 		END  " & vbCrLf
            query = query & " 	ELSE  NULL  " & vbCrLf
            query = query & " END AS `tipo_mf`, " & vbCrLf
            ' The update date is reported only for multifamiliar registrations.
            query = query & " IF(COALESCE(`nis`.`multifamiliar`, 'N') = 'N', NULL, DATE_FORMAT(STR_TO_DATE(`nis`.`data_alteracao`, '%Y-%m-%d'), '%d/%m/%Y')) AS `data_atual_mf`  " & vbCrLf 'data_alteracao
        Else
            query = query & " 		`RemoverAcentosCaracteres`(`nis`.`nome_nis`) AS `nome`,  " & vbCrLf
            ' Here codfam is also filled for a bpc registration whose benefit number is NULL, so
            ' such a row still carries a family code.
            query = query & " 		IF(COALESCE(`nis`.`bpc`, 'N') = 'N', LPAD(`nis`.`cod_familiar_fam`, 11, '0'), IF(`nis`.`numero_beneficio_bpc` IS NULL, LPAD(`nis`.`cod_familiar_fam`, 11, '0'), NULL)) AS `codfam`, " & vbCrLf
            query = query & " 		IF(COALESCE(`nis`.`bpc`, 'N') = 'S', LPAD(`nis`.`numero_beneficio_bpc`, 10, '0'), NULL) AS `bpc`, " & vbCrLf 'numero_beneficio_bpc
            query = query & " 		LPAD(`nis`.`cpf_nis`, 11, '0') AS `cpf`,  " & vbCrLf
            query = query & " 		IF(COALESCE(`nis`.`rani`, '') = '', NULL, LPAD(`nis`.`rani`, 8, '0')) AS `rani`,  " & vbCrLf
            query = query & " 		IF(`uc_faturamento`.`ap_saude` = 'N', '0', '1') AS `usa_aparelho`,  " & vbCrLf
            ' With no placeholder in this variant, an invoice without a registration gets NULL
            ' here.
            query = query & " 		DATE_FORMAT(STR_TO_DATE(`data_cadastro`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_concessao`,  " & vbCrLf & vbCrLf 'Data concessao
            query = query & " 		CASE  " & vbCrLf
            query = query & " 			WHEN COALESCE(`nis`.`multifamiliar`, 'N') = 'S' THEN   " & vbCrLf
            query = query & " 				CASE  " & vbCrLf
            query = query & " 					WHEN COALESCE(`nis`.`indigena`,      'N') = 'S' THEN '2'  " & vbCrLf
            query = query & " 					WHEN COALESCE(`nis`.`quilombola`,    'N') = 'S' THEN '3'			  " & vbCrLf
            query = query & " 					WHEN COALESCE(`nis`.`bpc`,           'N') = 'S' THEN '4'  " & vbCrLf
            query = query & " 					WHEN COALESCE(`nis`.`bpc`,           'N') = 'N' THEN '1'  " & vbCrLf
            query = query & " 					ELSE NULL  " & vbCrLf
            query = query & " 				END  " & vbCrLf
            query = query & " 			ELSE  NULL  " & vbCrLf
            query = query & " 		END AS `tipo_mf`, " & vbCrLf & vbCrLf
            query = query & " 		IF(COALESCE(`nis`.`multifamiliar`, 'N') = 'N', NULL, DATE_FORMAT(STR_TO_DATE(`nis`.`data_alteracao`, '%Y-%m-%d'), '%d/%m/%Y')) AS `data_atual_mf`  " & vbCrLf & vbCrLf 'data_alteracao
        End If
        query = query & " FROM `nf`  " & vbCrLf
        ' The referenced invoice is joined only for flgmedfat 'S' invoices.
        query = query & " LEFT JOIN `nf` AS `nf_cancelada` ON `nf`.`cancelada_numnf` = `nf_cancelada`.`numnf` AND `nf`.`cancelada_mesano` = `nf_cancelada`.`mesano` AND `nf`.`flgmedfat` = 'S' " & vbCrLf
        query = query & " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id`  " & vbCrLf
        query = query & " LEFT JOIN `dorvolia`.`cidade` ON `uc_faturamento`.`codcidade` = `cidade`.`id`  " & vbCrLf
        ' The 1 = 1 condition pairs every empresa row with every invoice; only its cep is read.
        query = query & " LEFT JOIN `empresa` ON 1 = 1 " & vbCrLf
        query = query & " LEFT JOIN ( SELECT *" & vbCrLf
        query = query & "             FROM `nis` " & vbCrLf
        query = query & "             WHERE `id` IN ( SELECT `id` " & vbCrLf
        query = query & "                             FROM ( SELECT `id`, " & vbCrLf
        query = query & "                                           ROW_NUMBER() OVER (PARTITION BY `unid_id`, `cons_id` ORDER BY (`ativo` * 1000000000 + UNIX_TIMESTAMP(`data_cadastro`)) DESC) AS `rn` " & vbCrLf
        query = query & "                                    FROM `nis` " & vbCrLf
        ' Unlike the monthly query, an active registration counts only if registered before the
        ' cutoff, and an inactive one only if deactivated on or after it.
        query = query & "                                    WHERE ((`ativo` = TRUE AND `data_cadastro` < '" & UltimoDiaDoMesCorrente & "') OR (`ativo` = FALSE AND `data_desativacao` >= '" & UltimoDiaDoMesCorrente & "'))        " & vbCrLf
        query = query & "                                    ORDER BY `unid_id`, `cons_id`, `rn`, `id` ) `prioridade` " & vbCrLf
        query = query & "                                    WHERE `rn` = 1)" & vbCrLf
        query = query & " 			) AS `nis` ON `nf`.`unid_id` = `nis`.`unid_id` AND `nf`.`cons_id` = `nis`.`cons_id` AND `nf`.`codclas` = 9105    " & vbCrLf
        query = query & " LEFT JOIN (    " & vbCrLf
        ' Same day-weighted tariff as in Retorna_Quadro_III_Mensal, keyed by numnf and anomes_fat.
        query = query & " 			SELECT `numnf`, `anomes_fat`, (TRUNCATE(SUM(`tarifas`.`valor` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`), 2) / 1000) AS `tarifa_proporcional`  " & vbCrLf
        query = query & "  			FROM (  " & vbCrLf
        query = query & "  					SELECT   " & vbCrLf
        query = query & "  					`tarifa_inicio`.`num`,   " & vbCrLf
        query = query & "  					`tarifa_inicio`.`valor`,   " & vbCrLf
        query = query & "  					`tarifa_inicio`.`valor_base_economica`,   " & vbCrLf
        query = query & "  					`tarifa_inicio`.`referencia`,   " & vbCrLf
        query = query & "  					`nf`.`dataleit`,  " & vbCrLf
        query = query & "  					`nf`.`dataleitant`,  " & vbCrLf
        query = query & "  					`nf`.`numnf`,  " & vbCrLf
        query = query & "  					`nf`.`anomes_fat`,  " & vbCrLf
        query = query & "  					`buscavaloritem`(`nf`.`itensserv`, '030201009') AS `consumo`,  " & vbCrLf
        query = query & "  					IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) AS `data_fim`,  " & vbCrLf
        query = query & "  					DATEDIFF(LEAST(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)), `nf`.`dataleit`), GREATEST(`tarifa_inicio`.`referencia`, `nf`.`dataleitant`)) AS `dias_periodo`  " & vbCrLf
        query = query & "  					FROM `tarifa` `tarifa_inicio`  " & vbCrLf
        query = query & "  					LEFT JOIN `tarifa` `tarifa_fim` ON `tarifa_inicio`.`num` = `tarifa_fim`.`num` AND `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia`  " & vbCrLf
        ' The month goes in without quotes, as a number, both here and in the outer WHERE.
        query = query & "  					LEFT JOIN `nf` ON `nf`.`anomes_fat` = " & dtpMesAno.Value.ToString("yyyyMM") & " AND `nf`.`grupo` = 'B'  AND (`nf`.`codclas` iN ('9105'))  AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "'))  " & vbCrLf
        query = query & "  					WHERE `tarifa_inicio`.`num_oito` = '01B1021104' OR `tarifa_inicio`.`num` = '01B1021104'  " & vbCrLf
        query = query & "  					GROUP BY `tarifa_inicio`.`num`, `tarifa_inicio`.`valor`, `tarifa_inicio`.`valor_base_economica`, `tarifa_inicio`.`referencia`, `NUMNF`  " & vbCrLf
        query = query & "  					HAVING `tarifa_inicio`.`referencia` <= `nf`.`dataleit` AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 5 YEAR)) >= `nf`.`dataleitant`  " & vbCrLf
        query = query & "  					ORDER BY `tarifa_inicio`.`num`, `tarifa_inicio`.`referencia`  " & vbCrLf
        query = query & "  				) AS `tarifas`  " & vbCrLf
        query = query & "  			GROUP BY `numnf`) AS `tarifa_proporcional` ON `nf`.`numnf` = `tarifa_proporcional`.`numnf` AND `nf`.`anomes_fat` = `tarifa_proporcional`.`anomes_fat`  " & vbCrLf
        query = query & " WHERE `nf`.`anomes_fat` = " & dtpMesAno.Value.ToString("yyyyMM") & "  " & vbCrLf
        query = query & "   AND `nf`.`grupo` = 'B'   " & vbCrLf
        query = query & "   AND (`nf`.`codclas` IN ('9105'))  " & vbCrLf
        query = query & "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & UltimoDiaDoMesCorrente & "'))   " & vbCrLf
        query = query & " ORDER BY `nf`.`zona` ASC, `nf`.`livro` ASC, `nf`.`conta` ASC, `nf`.`flgmedfat` ASC; "
        ' Runs the assembled text through the same repository call as the monthly query and
        ' returns the DataTable as Object.
        objBancoDados.QUERY_NAME = query
        Dim dtRazaoA As DataTable = repBancoDados.Consultar2(objBancoDados)

        Return dtRazaoA

    End Function

End Class
