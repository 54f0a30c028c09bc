Public Class frmRelIcmsPisCofins_v2
    ' --- Variaveis Desktop --- BR558 ---
    Public objBD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Public repBD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ' --- Variables Datatable ---
    Public dt As New DataTable

    ''' <summary>
    ''' Retorna o valor para a condiçao se é só Pis/Cofins ou com Icms
    ''' </summary>
    ''' <returns></returns>
    Private Function basePisSemICMS() As String
        If chkPisCofins.Checked Then
            Return "Sem"
        Else
            Return "Com"
        End If
    End Function

    ''' <summary>
    ''' Builds one SQL batch: it drops the helper tables, creates four small lookup tables,
    ''' aggregates the month's invoices into rel_aux_speed_icms_pis_cofins, and then returns a grid
    ''' of type × class × phase filled from that aggregate. Only the final SELECT yields rows, and
    ''' its result replaces dt.
    ''' </summary>
    Private Sub ProcessarDados()
        Dim tipoPisCofins As String = basePisSemICMS()

        ' The picker text is parsed under the current culture, and text that is not a date throws
        ' here. Only the year and month of the result are used to filter.
        Dim datareferencia As DateTime = CType(dtpReferencia.Text, DateTime)

        ' The month is zero-padded, so month 7 of year Y gives Y followed by "07". This string is
        ' what the WHERE clause compares with the invoice month column.
        Dim anomesRef As String = datareferencia.ToString("yyyyMM")
        Dim mesanoRef As String = datareferencia.ToString("yyyyMM")
        Dim dataPrimeiroDia As String = datareferencia.ToString("yyyy-MM-01")


        ' Adding one month and subtracting one day lands on the day before the same day next
        ' month. This is the last day of the month only when the picked date is the 1st.
        Dim ultimoDiaMesAtual As DateTime = datareferencia.AddMonths(1)
        ultimoDiaMesAtual = ultimoDiaMesAtual.AddDays(-1)

        Dim dataUltimoDia As String = ultimoDiaMesAtual.ToString("yyyy-MM-dd")

        ' Spliced into the SQL as the session flag and as an output column. MySQL treats 1 as true
        ' and 0 as false in the IF and CASE tests.
        Dim apenasPisCofins As String = If(chkPisCofins.Checked, "1", "0")

        Dim sSQL As String = ""

        ' Dropping first lets the CREATE statements below succeed when the same connection runs
        ' the report again.
        sSQL &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins`;" & vbNewLine
        sSQL &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_aliquotas`;" & vbNewLine
        sSQL &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_classes`;" & vbNewLine
        sSQL &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_fases`;" & vbNewLine
        sSQL &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_tipos`;" & vbNewLine
        sSQL &= vbNewLine
        ' Only the rates 12 and 17 are listed. An invoice whose rate value matches neither gets a
        ' NULL rate from the LEFT JOIN, which later becomes 'DIF'.
        sSQL &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_aliquotas` AS" & vbNewLine
        sSQL &= "SELECT 1 AS `id`, 12 AS `aliquota` UNION ALL " & vbNewLine
        sSQL &= "SELECT 2, 17;" & vbNewLine
        sSQL &= vbNewLine
        ' These labels must match, character for character, the strings produced by the
        ' classification CASE below. Otherwise the final grid's join finds no aggregate for that
        ' class. Together they give 19 classes.
        sSQL &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_classes` AS" & vbNewLine
        sSQL &= "SELECT '00 - Industrial' AS `classe` UNION ALL" & vbNewLine
        sSQL &= "SELECT '01 - Demanda Contratada' UNION ALL" & vbNewLine
        sSQL &= "SELECT '02 - Demanda Contratada (69)' UNION ALL" & vbNewLine
        sSQL &= "SELECT '03 - Demanda Contratada (COOPER)' UNION ALL" & vbNewLine
        sSQL &= "SELECT '04 - Comercial' UNION ALL" & vbNewLine
        sSQL &= "SELECT '05 - Serviço de Comunicação' UNION ALL" & vbNewLine
        sSQL &= "SELECT '06 - Serviço de Transporte' UNION ALL" & vbNewLine
        sSQL &= "SELECT '07 - Iluminação Pública' UNION ALL" & vbNewLine
        sSQL &= "SELECT '08 - Serviço Público' UNION ALL" & vbNewLine
        sSQL &= "SELECT '09 - Consumo Próprio' UNION ALL" & vbNewLine
        sSQL &= "SELECT '10 - Residencial Normal' UNION ALL" & vbNewLine
        sSQL &= "SELECT '11 - Residencial Baixa Renda (246)' UNION ALL" & vbNewLine
        sSQL &= "SELECT '11 - Residencial Baixa Renda (485)' UNION ALL" & vbNewLine
        sSQL &= "SELECT '11 - Residencial Baixa Renda (694)' UNION ALL" & vbNewLine
        sSQL &= "SELECT '12 - Rural' UNION ALL" & vbNewLine
        sSQL &= "SELECT '13 - Poder Público Municipal' UNION ALL" & vbNewLine
        sSQL &= "SELECT '14 - Poder Público Estadual' UNION ALL" & vbNewLine
        sSQL &= "SELECT '15 - Poder Público Federal' UNION ALL" & vbNewLine
        sSQL &= "SELECT '16 - Indefinido';" & vbNewLine
        sSQL &= vbNewLine
        ' The phases are later sorted M, B, T through an explicit CASE rather than alphabetically.
        sSQL &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_fases` AS" & vbNewLine
        sSQL &= "SELECT 'M' AS `fase` UNION ALL" & vbNewLine
        sSQL &= "SELECT 'B' UNION ALL" & vbNewLine
        sSQL &= "SELECT 'T';" & vbNewLine
        sSQL &= vbNewLine
        sSQL &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_tipos` AS" & vbNewLine
        ' The empty type carries the ICMS, deferred and PIS/COFINS figures, and the five named
        ' types carry only exempt amounts. Cross-joining the invoices with these six rows
        ' evaluates each invoice once per type.
        sSQL &= "SELECT '' AS `tipo` UNION ALL" & vbNewLine
        sSQL &= "SELECT 'SERVIÇOS TAXADOS' UNION ALL" & vbNewLine
        sSQL &= "SELECT 'REC.FINANCEIRAS' UNION ALL" & vbNewLine
        sSQL &= "SELECT 'EUSD' UNION ALL" & vbNewLine
        sSQL &= "SELECT 'ENCARGO USO SIST.TRANS.' UNION ALL" & vbNewLine
        sSQL &= "SELECT 'CONV.ARRECADAÇÃO HOSPITAL';" & vbNewLine
        sSQL &= vbNewLine
        sSQL &= "SET @aux_pis_cofins = " & apenasPisCofins & ";" & vbNewLine
        sSQL &= vbNewLine
        sSQL &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins` AS" & vbNewLine
        sSQL &= "SELECT `tipo`," & vbNewLine
        sSQL &= "       `classe`," & vbNewLine
        sSQL &= "       `grupo`," & vbNewLine
        sSQL &= "       `fase`," & vbNewLine
        sSQL &= "       `cfop`," & vbNewLine
        ' Counts invoice numbers once each, so duplicate rows for the same invoice, such as one
        ' matching both rates, do not inflate the count.
        sSQL &= "       COUNT(DISTINCT `numnf`) AS `consumidores`," & vbNewLine
        sSQL &= "       `kwh`," & vbNewLine
        ' With the flag set and a rate matched, the rate shows as 0, for example 17 becomes 0.
        ' With the flag clear, 12 stays 12. An unmatched rate gives 'DIF' in both modes.
        sSQL &= "       IF(@aux_pis_cofins AND IFNULL(`aliquota`, 'DIF') <> 'DIF', 0, IFNULL(`aliquota`, 'DIF')) AS `aliquota`," & vbNewLine
        sSQL &= "       ROUND(SUM(`base_icms`), 2) AS `base_icms`," & vbNewLine
        sSQL &= "       ROUND(SUM(`icms`), 2) AS `icms`," & vbNewLine
        sSQL &= "       ROUND(SUM(`isento`), 2) AS `isento`," & vbNewLine
        sSQL &= "       ROUND(SUM(`diferido`), 2) AS `diferido`," & vbNewLine
        ' The offset makes equal bases on different invoices distinct. For example, invoices 1 and
        ' 2, each with base 100, give 90 and 80 (sum 170), and the offsets 10 and 20 (sum 30)
        ' restore the total of 200. A duplicated row of the same invoice is counted once.
        sSQL &= "       ROUND(SUM(DISTINCT `base_pis_cofins` - (`numnf` * 10)) + SUM(DISTINCT (`numnf` * 10)), 2) AS `base_pis_cofins`" & vbNewLine
        sSQL &= "FROM (" & vbNewLine
        sSQL &= "SELECT `tipo`," & vbNewLine
        ' Characters 3–4 of ta decide this first. A leading 'A' selects a demand class before
        ' codclas is looked at: 'AS' or 'AX' gives COOPER, 'A3' gives (69), and any other value
        ' gives 01.
        sSQL &= "       CASE WHEN LEFT(MID(`ta`, 3, 2), 1) = 'A' THEN" & vbNewLine
        sSQL &= "            CASE WHEN LEFT(MID(`ta`, 3, 2), 2) IN ('AS', 'AX') THEN '03 - Demanda Contratada (COOPER)'" & vbNewLine
        sSQL &= "                 WHEN LEFT(MID(`ta`, 3, 2), 2) IN ('A3') THEN '02 - Demanda Contratada (69)'" & vbNewLine
        sSQL &= "                 ELSE '01 - Demanda Contratada'" & vbNewLine
        sSQL &= "            END" & vbNewLine
        ' The codclas ranges do not overlap, so their order does not matter. Codes outside every
        ' range, such as 6000–6099 or 9100, fall to '16 - Indefinido'.
        sSQL &= "            WHEN `codclas` BETWEEN 0 AND 3999 THEN '00 - Industrial'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 4000 AND 4999 THEN" & vbNewLine
        ' The first two digits of the code decide here: 42xx maps to transport, 43xx to
        ' communication, and the rest of 4000–4999 to commercial.
        sSQL &= "                CASE WHEN LEFT(`codclas`, 2) = 42 THEN '06 - Serviço de Transporte'" & vbNewLine
        sSQL &= "                     WHEN LEFT(`codclas`, 2) = 43 THEN '05 - Serviço de Comunicação'" & vbNewLine
        sSQL &= "                     ELSE '04 - Comercial'" & vbNewLine
        sSQL &= "                END" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 6400 AND 6499 THEN '07 - Iluminação Pública'" & vbNewLine
        ' Together with the next branch, all of 7100–7999 maps to the same public-service class.
        sSQL &= "            WHEN `codclas` BETWEEN 7100 AND 7199 OR `codclas` BETWEEN 7300 AND 7999 THEN '08 - Serviço Público'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 7200 AND 7299 THEN '08 - Serviço Público'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 8000 AND 8999 THEN '09 - Consumo Próprio'" & vbNewLine
        sSQL &= "            WHEN `codclas` = 9101 THEN '10 - Residencial Normal'" & vbNewLine
        sSQL &= "            WHEN `codclas` = 9104 THEN '11 - Residencial Baixa Renda (246)'" & vbNewLine
        sSQL &= "            WHEN `codclas` = 9105 THEN '11 - Residencial Baixa Renda (485)'" & vbNewLine
        sSQL &= "            WHEN `codclas` = 9106 THEN '11 - Residencial Baixa Renda (694)'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 5000 AND 5999 THEN '12 - Rural'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 6100 AND 6199 THEN '13 - Poder Público Municipal'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 6200 AND 6299 THEN '14 - Poder Público Estadual'" & vbNewLine
        sSQL &= "            WHEN `codclas` BETWEEN 6300 AND 6399 THEN '15 - Poder Público Federal'" & vbNewLine
        sSQL &= "            ELSE '16 - Indefinido'" & vbNewLine
        sSQL &= "       END AS `classe`," & vbNewLine
        ' Characters 3–4 of ta become the group, with AV, AL and AA all folded into A4.
        sSQL &= "       IF(MID(`ta`, 3, 2) IN ('AV', 'AL', 'AA'), 'A4', MID(`ta`, 3, 2)) `grupo`," & vbNewLine
        sSQL &= "       `fase`," & vbNewLine
        sSQL &= "       `cfop`," & vbNewLine
        sSQL &= "       `numnf`," & vbNewLine
        ' kWh is always 0 here, and it stays 0 through the final grid.
        sSQL &= "       0 AS `kwh`," & vbNewLine
        sSQL &= "       `aliquotas`.`aliquota` AS `aliquota`," & vbNewLine
        sSQL &= vbNewLine
        ' ICMS base applies only to the empty type and only when the flag is clear. The item whose
        ' value equals the matched rate picks the base item. A NULL rate fails both comparisons
        ' and gives 0.
        sSQL &= "       CASE WHEN `tipo` = '' THEN" & vbNewLine
        sSQL &= "            CASE WHEN @aux_pis_cofins THEN 0" & vbNewLine
        sSQL &= "                 ELSE CASE WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030002')" & vbNewLine
        sSQL &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030001')" & vbNewLine
        sSQL &= "                           WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030013')" & vbNewLine
        sSQL &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030003')" & vbNewLine
        sSQL &= "                           ELSE 0" & vbNewLine
        sSQL &= "                      END" & vbNewLine
        sSQL &= "            END" & vbNewLine
        sSQL &= "            ELSE 0" & vbNewLine
        sSQL &= "       END AS `base_icms`," & vbNewLine
        sSQL &= vbNewLine
        ' Unlike the base, the ELSE branch here still returns an amount. An invoice with no
        ' matched rate therefore keeps its ICMS value, and it reports under rate 'DIF'.
        sSQL &= "       CASE WHEN `tipo` = '' THEN" & vbNewLine
        sSQL &= "            CASE WHEN @aux_pis_cofins THEN 0" & vbNewLine
        sSQL &= "                 ELSE CASE WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030002')" & vbNewLine
        sSQL &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030009')" & vbNewLine
        sSQL &= "                           WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030013')" & vbNewLine
        sSQL &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030010') + `BUSCAVALORITEM`(`itensserv`, '0302063001')" & vbNewLine
        sSQL &= "                           ELSE `BUSCAVALORITEM`(`itensserv`, '0302030010') + `BUSCAVALORITEM`(`itensserv`, '0302063001')" & vbNewLine
        sSQL &= "                      END" & vbNewLine
        sSQL &= "            END" & vbNewLine
        sSQL &= "            ELSE 0" & vbNewLine
        sSQL &= "       END AS `icms`," & vbNewLine
        sSQL &= vbNewLine
        ' Each named type takes its own combination of BUSCAVALORITEM results. For EUSD, this is
        ' item 0302020032 minus items 9070000087 and 9070000091. The empty type is always 0.
        sSQL &= "       CASE WHEN `tipo` = '' THEN 0" & vbNewLine
        sSQL &= "            WHEN `tipo` = 'SERVIÇOS TAXADOS' THEN" & vbNewLine
        sSQL &= "                ((`BUSCAVALORITEM`(`itensserv`, '9040') + `BUSCAVALORITEM`(`itensserv`, '9050'))" & vbNewLine
        sSQL &= "                 - `BUSCAVALORITEM`(`itensserv`, '9070000051'))" & vbNewLine
        sSQL &= "            WHEN `tipo` = 'REC.FINANCEIRAS' THEN" & vbNewLine
        sSQL &= "                (`BUSCAVALORITEM`(`itensserv`, '9080') -" & vbNewLine
        sSQL &= "                 (`BUSCAVALORITEM`(`itensserv`, '9080000098') + `BUSCAVALORITEM`(`itensserv`, '9080000092') +" & vbNewLine
        sSQL &= "                  `BUSCAVALORITEM`(`itensserv`, '9080000204') + `BUSCAVALORITEM`(`itensserv`, '9080000207') +" & vbNewLine
        sSQL &= "                  `BUSCAVALORITEM`(`itensserv`, '9080000208') + `BUSCAVALORITEM`(`itensserv`, '9080000210')))" & vbNewLine
        sSQL &= "                - (`BUSCAVALORITEM`(`itensserv`, '9070') -" & vbNewLine
        sSQL &= "                   (`BUSCAVALORITEM`(`itensserv`, '9070000001') + `BUSCAVALORITEM`(`itensserv`, '9070000004') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000008') + `BUSCAVALORITEM`(`itensserv`, '907000003') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000040') + `BUSCAVALORITEM`(`itensserv`, '9070000041') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000051') + `BUSCAVALORITEM`(`itensserv`, '9070000062') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000076') + `BUSCAVALORITEM`(`itensserv`, '9070000078') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000079') + `BUSCAVALORITEM`(`itensserv`, '9070000081') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000082') + `BUSCAVALORITEM`(`itensserv`, '9070000084') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000087') + `BUSCAVALORITEM`(`itensserv`, '9070000088') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000090') + `BUSCAVALORITEM`(`itensserv`, '9070000091') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000092') + `BUSCAVALORITEM`(`itensserv`, '9070000096') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000097') + `BUSCAVALORITEM`(`itensserv`, '9070000099') +" & vbNewLine
        sSQL &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000100') + `BUSCAVALORITEM`(`itensserv`, '9070000009')))" & vbNewLine
        sSQL &= "            WHEN `tipo` = 'EUSD' THEN" & vbNewLine
        sSQL &= "                (`BUSCAVALORITEM`(`itensserv`, '0302020032') -" & vbNewLine
        sSQL &= "                 `BUSCAVALORITEM`(`itensserv`, '9070000087') -" & vbNewLine
        sSQL &= "                 `BUSCAVALORITEM`(`itensserv`, '9070000091'))" & vbNewLine
        sSQL &= "            WHEN `tipo` = 'ENCARGO USO SIST.TRANS.' THEN" & vbNewLine
        sSQL &= "                `BUSCAVALORITEM`(`itensserv`, '9080000098')" & vbNewLine
        sSQL &= "            WHEN `tipo` = 'CONV.ARRECADAÇÃO HOSPITAL' THEN" & vbNewLine
        sSQL &= "                `BUSCAVALORITEM`(`itensserv`, '9080000208')" & vbNewLine
        sSQL &= "            ELSE 0" & vbNewLine
        sSQL &= "       END AS `isento`," & vbNewLine
        sSQL &= vbNewLine
        ' Only the empty type gets a deferred amount. The first test returns item 0302020034 when
        ' items 0302030002 and 0302030009 are both 0. The second test returns item 0302030003
        ' under the matching condition. If neither test matches, the amount is 0.
        sSQL &= "       CASE WHEN `tipo` <> '' THEN 0" & vbNewLine
        sSQL &= "            WHEN `BUSCAVALORITEM`(`itensserv`, '0302030002') = 0" & vbNewLine
        sSQL &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302030009') = 0" & vbNewLine
        sSQL &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302020034') <> 0" & vbNewLine
        sSQL &= "            THEN `BUSCAVALORITEM`(`itensserv`, '0302020034')" & vbNewLine
        sSQL &= "            WHEN `BUSCAVALORITEM`(`itensserv`, '0302030013') = 0" & vbNewLine
        sSQL &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302030010') = 0" & vbNewLine
        sSQL &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302030003') <> 0" & vbNewLine
        sSQL &= "            THEN `BUSCAVALORITEM`(`itensserv`, '0302030003')" & vbNewLine
        sSQL &= "            ELSE 0" & vbNewLine
        sSQL &= "       END AS `diferido`," & vbNewLine
        sSQL &= vbNewLine
        ' Filled only in PIS/COFINS mode, for the empty type and a matched rate. In the other mode
        ' this column is 0 throughout.
        sSQL &= "       CASE WHEN `tipo` = '' THEN" & vbNewLine
        sSQL &= "            CASE WHEN @aux_pis_cofins AND `aliquota` IS NOT NULL" & vbNewLine
        sSQL &= "                 THEN `BUSCAVALORITEM`(`itensserv`, '0302020033')" & vbNewLine
        sSQL &= "                 ELSE 0" & vbNewLine
        sSQL &= "            END" & vbNewLine
        sSQL &= "            ELSE 0" & vbNewLine
        sSQL &= "       END AS `base_pis_cofins`" & vbNewLine
        sSQL &= vbNewLine
        ' Each invoice becomes six rows through the type cross join. It can become twelve when its
        ' two rate items equal 12 and 17 respectively.
        sSQL &= "FROM `fatf_pritavex`.`nf`" & vbNewLine
        sSQL &= "CROSS JOIN `rel_aux_speed_icms_pis_cofins_tipos`" & vbNewLine
        sSQL &= "LEFT JOIN `rel_aux_speed_icms_pis_cofins_aliquotas` `aliquotas`" & vbNewLine
        sSQL &= "    ON (`BUSCAVALORITEM`(`itensserv`, '0302030002') = `aliquotas`.`aliquota`" & vbNewLine
        sSQL &= "        OR `BUSCAVALORITEM`(`itensserv`, '0302030013') = `aliquotas`.`aliquota`)" & vbNewLine
        ' PIS/COFINS mode filters on anomes_fat and the other mode on mesano_ref. Both are
        ' compared with the same yyyyMM string.
        sSQL &= "WHERE IF(@aux_pis_cofins, `anomes_fat`, `mesano_ref`) = '" & anomesRef & "'" & vbNewLine
        sSQL &= "ORDER BY `tipo`, `classe`, CASE `fase` WHEN 'M' THEN 1 WHEN 'B' THEN 2 WHEN 'T' THEN 3 END, `aliquota`, `numnf`" & vbNewLine
        sSQL &= ") `aa`" & vbNewLine
        ' A row of the empty type is kept when it has a matched rate, and any row is kept when it
        ' has an amount that is not zero. Rows for types with nothing to report are dropped here.
        sSQL &= "WHERE GREATEST(IF(`tipo` = '', IFNULL(`aliquota`, 0), 0), `base_icms`, `icms`, `isento`, `diferido`, `base_pis_cofins`) <> 0" & vbNewLine
        ' Positions 1–5 are tipo, classe, grupo, fase and cfop, and position 8 is the rate. Each
        ' distinct rate, including 'DIF', therefore becomes its own row.
        sSQL &= "GROUP BY 1, 2, 3, 4, 5, 8" & vbNewLine
        sSQL &= "ORDER BY `tipo`, `classe`, CASE `fase` WHEN 'M' THEN 1 WHEN 'B' THEN 2 WHEN 'T' THEN 3 END, `aliquota`;" & vbNewLine
        sSQL &= vbNewLine
        ' The grid has 6 types × 19 classes × 3 phases, which gives 342 candidate rows. Missing
        ' aggregates are zero-filled, so each class prints the same layout.
        sSQL &= "SELECT `classe_fase`.`tipo`," & vbNewLine
        sSQL &= "       `classe_fase`.`classe`," & vbNewLine
        ' A combination with no aggregate row takes its group and CFOP from the class-wide maximum
        ' computed in the padrao subquery.
        sSQL &= "       COALESCE(`consumos`.`grupo`, `padrao`.`grupo_padrao`) AS `grupo`," & vbNewLine
        sSQL &= "       `classe_fase`.`fase` AS `fase`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`cfop`, `padrao`.`cfop_padrao`) AS `cfop`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`consumidores`, 0) AS `consumidores`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`kwh`, 0) AS `kwh`," & vbNewLine
        sSQL &= "       IFNULL(`consumos`.`aliquota`, 0) AS `aliquota`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`base_icms`, 0) AS `base`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`ICMS`, 0) AS `valor`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`isento`, 0) AS `isento`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`diferido`, 0) AS `diferido`," & vbNewLine
        sSQL &= "       COALESCE(`consumos`.`base_pis_cofins`, 0) AS `base_pis_cofins`," & vbNewLine
        ' Repeats the mode in every row, so the report data carries it without a separate
        ' parameter.
        sSQL &= "       " & apenasPisCofins & " AS `apenasPisCofins`" & vbNewLine
        sSQL &= "FROM (" & vbNewLine
        sSQL &= "    SELECT `tipos`.`tipo`, `classes`.`classe`, `fases`.`fase`" & vbNewLine
        sSQL &= "    FROM `rel_aux_speed_icms_pis_cofins_tipos` `tipos`" & vbNewLine
        sSQL &= "    CROSS JOIN `rel_aux_speed_icms_pis_cofins_classes` `classes`" & vbNewLine
        sSQL &= "    CROSS JOIN `rel_aux_speed_icms_pis_cofins_fases` `fases`" & vbNewLine
        sSQL &= ") `classe_fase`" & vbNewLine
        ' A combination with several aggregate rows, for example two rates or two CFOPs, yields
        ' several grid rows.
        sSQL &= "LEFT JOIN `rel_aux_speed_icms_pis_cofins` `consumos`" & vbNewLine
        sSQL &= "    ON `consumos`.`classe` = `classe_fase`.`classe`" & vbNewLine
        sSQL &= "    AND `consumos`.`fase` = `classe_fase`.`fase`" & vbNewLine
        sSQL &= "    AND `consumos`.`tipo` = `classe_fase`.`tipo`" & vbNewLine
        sSQL &= "LEFT JOIN (" & vbNewLine
        sSQL &= "    SELECT `classe`," & vbNewLine
        sSQL &= "           MAX(`grupo`) AS `grupo_padrao`," & vbNewLine
        sSQL &= "           MAX(`cfop`) AS `cfop_padrao`" & vbNewLine
        sSQL &= "    FROM `rel_aux_speed_icms_pis_cofins` `aux`" & vbNewLine
        sSQL &= "    WHERE `grupo` IS NOT NULL OR `cfop` IS NOT NULL" & vbNewLine
        sSQL &= "    GROUP BY `classe`" & vbNewLine
        sSQL &= ") `padrao` ON `classe_fase`.`classe` = `padrao`.`classe`" & vbNewLine
        ' Keeps a grid row only when it has a group of its own or its class has one in some
        ' aggregate row. Classes with no invoices this month therefore disappear entirely.
        sSQL &= "WHERE COALESCE(`consumos`.`grupo`, `padrao`.`grupo_padrao`) IS NOT NULL" & vbNewLine
        sSQL &= "ORDER BY `classe_fase`.`tipo`, `classe_fase`.`classe`," & vbNewLine
        sSQL &= "         CASE `classe_fase`.`fase` WHEN 'M' THEN 1 WHEN 'B' THEN 2 WHEN 'T' THEN 3 END," & vbNewLine
        sSQL &= "         `aliquota`;"


        objBD.QUERY_NAME = sSQL
        ' Replaces dt only when Consultar2 returns. A run that throws leaves the previous table in
        ' place.
        Me.dt = repBD.Consultar2(objBD)
    End Sub


    ''' <summary>
    ''' Builds the dataset and the report, shows the viewer modally, and releases the report after
    ''' the user closes the viewer. It expects dt to be already filled by ProcessarDados.
    ''' </summary>
    Public Sub GeraRelatorio()
        Try
            ' Cria um DataSet, pois iremos utilizar mais de uma Datatable no relatório.
            Dim dsRelatorio = New DataSet
            'Adiciona a primeira datatable
            dsRelatorio.Tables.Add(Me.dt)
            'Nome da datatable
            dsRelatorio.Tables(0).TableName = "rel_pis_cofins"

            'Cria instancia do Crystal Reports
            Dim rpt As New rptRelSpeed_ICMS_PIS_COFINS_Novo

            'Informa a fonte de dados, ou seja o data set a ser utilizado no relatório
            rpt.SetDataSource(dsRelatorio)
            ' Define os dados do subreport cabecalho
            rpt.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa(), "dt_Empresa"))

            ' Define a base a ser mostrada no relatório
            Dim tipoPisCofins As String = basePisSemICMS()

            ' Mostra o relatório do Crystal
            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de PIS/COFINS"
            ' ShowDialog blocks until the viewer closes, so the Close and Dispose below run only
            ' after the user is done with the report.
            frmViewRelatorios.ShowDialog()

            ' #### Libera os Recursos de Memória
            rpt.Close()
            rpt.Dispose()
            GC.Collect()

        Catch ex As Exception
            ' Any exception from building or showing the report ends here and is shown with the
            ' routine name.
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: GeraRelatorio", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' The wording tracks the same checkbox that switches the SQL mode.
        Dim mensagemBarra As String = If(chkPisCofins.Checked, "Processando relatório PIS/COFINS (sem ICMS)...", "Processando relatório completo com ICMS...")

        ' The progress form receives the query as a delegate. When and on which thread it runs is
        ' up to FrmBarraProgressoGenerica.
        Dim frmBarraProgresso As New FrmBarraProgressoGenerica(Sub() Call ProcessarDados())
        frmBarraProgresso.pMensagem = mensagemBarra
        frmBarraProgresso.Label2.Text = mensagemBarra
        ' The handler is attached before ShowDialog so that it fires when the progress form
        ' closes. This makes the report step follow the query.
        AddHandler frmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed

        frmBarraProgresso.ShowDialog()
    End Sub
    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Detaching inside the handler keeps the handler from holding this form's method on the
        ' closed progress form.
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed
        ' Opens the report only when the query returned rows. An empty result, or the initial
        ' empty table, shows the notice instead.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            GeraRelatorio()
        Else
            MessageBox.Show("Nenhum dado encontrado para os parâmetros fornecidos!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The parameter dt shadows the form's field, so only the table passed in is copied. The copy
    ''' can join the new DataSet even when the original already belongs to another one.
    ''' </summary>
    Private Function Retorna_DataSet(ByVal dt As DataTable, ByVal nometabela As String) As DataSet
        ' Cria um DataSet
        Dim ds As New DataSet

        ' Cria uma copia da tabela passada como parametro, para nao perder as configuracoes da original
        Dim tb As DataTable = dt.Copy

        ' Adiciona a tabela recem criada para o DataSet
        ds.Tables.Add(tb)

        ' #### Primeiro Nome da Tabela Utilizando Funcao
        ds.Tables(0).TableName = nometabela

        ' Retorna
        Return ds
    End Function

    ''' <summary>
    ''' Reads the company header data. In the result, email is always an empty string and sigla
    ''' comes from the configuration row named 'empresa.sigla'.
    ''' </summary>
    Private Function BuscarDadosEmpresa() As DataTable
        ' --- Variáveis Tabela ---
        Dim sSQL As String = ""
        sSQL = ""
        sSQL &= " SELECT `empresa`.`nome`, " & vbNewLine
        sSQL &= "        `configuracoes`.`valor` AS `sigla`, " & vbNewLine
        sSQL &= "        `empresa`.`endereco`, " & vbNewLine
        sSQL &= "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbNewLine
        sSQL &= "        `cep`, " & vbNewLine
        sSQL &= "        `cnpj`, " & vbNewLine
        sSQL &= "        `insc` AS `ie`, " & vbNewLine
        sSQL &= "        `fone` AS `telefone`, " & vbNewLine
        sSQL &= "        `fone2` AS `telefone_0800`, " & vbNewLine
        sSQL &= "        `website` AS `site`, " & vbNewLine
        sSQL &= "        '' AS `email`, " & vbNewLine
        sSQL &= "        `logotipo` AS `logo` " & vbNewLine
        sSQL &= " FROM `empresa` "
        ' The LEFT JOIN pairs every company row with each configuration row of that name. If there
        ' is none, sigla is NULL. The leading spaces keep the unterminated fragments separate.
        sSQL &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"

        ' This overwrites the batch text from ProcessarDados. That is harmless because it runs
        ' only after dt has been filled.
        objBD.QUERY_NAME = sSQL

        ' This local variable shadows the field, so the report's main table in Me.dt is not
        ' replaced.
        Dim dt As DataTable = repBD.Consultar2(objBD)

        Return dt
    End Function

End Class
