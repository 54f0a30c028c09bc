' Produces a one-month ICMS and PIS/COFINS summary from the invoice table and shows it as a
' Crystal report. A click on btnImprimir runs ProcessarDados behind a progress form; that method
' sends one MySQL script through repBD and leaves the result in the shared dt field. When the
' progress form closes, its handler checks dt and calls GeraRelatorio, which binds dt and the
' company header data to the report and opens the viewer. The chkPisCofins checkbox selects
' PIS/COFINS-only mode or full ICMS mode, which changes the month column filtered, the amounts
' filled and how rates are grouped.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class frmRelSpeed_ICMS_PIS_COFINS_Novo

    ''' <summary>
    ''' Carries the SQL text in QUERY_NAME to repBD.Consultar2; both queries of this form reuse it,
    ''' so each call overwrites the previous text.
    ''' </summary>
    Public objBD As New entidadeAtualizaBancoDados
    Public repBD As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Result of the last ProcessarDados run; the progress form's close handler tests it, and
    ''' GeraRelatorio puts this same table into the report's DataSet.
    ''' </summary>
    Public dt As New DataTable

    ''' <summary>
    ''' Maps the PIS/COFINS-only checkbox to "Sem" when checked and "Com" when unchecked.
    ''' </summary>
    Private Function basePisSemICMS() As String
        'Apenas sem ICMS
        If chkPisCofins.Checked Then
            Return "Sem"

            'Geral
        Else
            Return "Com"
        End If
    End Function

    ''' <summary>
    ''' Builds one multi-statement MySQL script and runs it through repBD. The script drops and
    ''' recreates session temporary tables, aggregates invoices into one of them, then selects a
    ''' zero-filled grid of tipo × classe × fase; only the year and month of dtpDe and the checkbox
    ''' feed it.
    ''' </summary>
    Private Sub ProcessarDados()
        Dim basePis = basePisSemICMS()

        Dim dataDe = dtpDe.Value

        ' Only year and month are kept, so any day picked yields the same six-digit yyyyMM text
        ' that the WHERE below compares with the invoice month columns.
        Dim anomes_fat = dataDe.ToString("yyyyMM")
        Dim mesano_ref = dataDe.ToString("yyyyMM")

        Dim dataReferenciaInicial = dataDe.ToString("yyyy-MM-01")

        Dim dataReferenciaFinal = dataDe.AddMonths(1).AddDays(-1).ToString("yyyy-MM-dd")

        ' Spliced in as a literal 1 or 0, both into @aux_pis_cofins and as a constant column of
        ' the final SELECT, so the SQL and the report see the same mode.
        Dim apenasPisCofins = If(chkPisCofins.Checked, "1", "0")

        Dim sql = ""

        ' CREATE TEMPORARY TABLE fails if a table of that name already exists in the session, so
        ' all five names are dropped first; this lets the script run again on a connection that
        ' still holds them from an earlier run.
        sql &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins`;" & vbCrLf
        sql &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_aliquotas`;" & vbCrLf
        sql &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_classes`;" & vbCrLf
        sql &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_fases`;" & vbCrLf
        sql &= "DROP TABLE IF EXISTS `rel_aux_speed_icms_pis_cofins_tipos`;" & vbCrLf
        sql &= vbCrLf

        ' Rates 12 and 17 are the only ones recognised; the LEFT JOIN further down matches each
        ' invoice against them, and an invoice whose rate items hold neither value gets a NULL
        ' rate.
        sql &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_aliquotas` AS" & vbCrLf
        sql &= "SELECT 1 AS `id`, 12 AS `aliquota` UNION ALL " & vbCrLf
        sql &= "SELECT 2, 17;" & vbCrLf
        sql &= vbCrLf

        ' These 20 labels must equal, character for character, the ones produced by the classe
        ' CASE, because the final SELECT joins on the text; class 11 appears three times so each
        ' low-income variant gets its own grid rows.
        sql &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_classes` AS" & vbCrLf
        sql &= "SELECT '00 - Industrial' AS `classe` UNION ALL" & vbCrLf
        sql &= "SELECT '01 - Demanda Contratada' UNION ALL" & vbCrLf
        sql &= "SELECT '02 - Demanda Contratada (69)' UNION ALL" & vbCrLf
        sql &= "SELECT '03 - Demanda Contratada (COOPER)' UNION ALL" & vbCrLf
        sql &= "SELECT '04 - Comercial' UNION ALL" & vbCrLf
        sql &= "SELECT '05 - Serviço de Comunicação' UNION ALL" & vbCrLf
        sql &= "SELECT '06 - Serviço de Transporte' UNION ALL" & vbCrLf
        sql &= "SELECT '07 - Iluminação Pública' UNION ALL" & vbCrLf
        sql &= "SELECT '08 - Serviço Público' UNION ALL" & vbCrLf
        sql &= "SELECT '09 - Consumo Próprio' UNION ALL" & vbCrLf
        sql &= "SELECT '10 - Residencial Normal' UNION ALL" & vbCrLf
        sql &= "SELECT '11 - Residencial Baixa Renda (246)' UNION ALL" & vbCrLf
        sql &= "SELECT '11 - Residencial Baixa Renda (485)' UNION ALL" & vbCrLf
        sql &= "SELECT '11 - Residencial Baixa Renda (694)' UNION ALL" & vbCrLf
        sql &= "SELECT '12 - Rural' UNION ALL" & vbCrLf
        sql &= "SELECT '13 - Poder Público Municipal' UNION ALL" & vbCrLf
        sql &= "SELECT '14 - Poder Público Estadual' UNION ALL" & vbCrLf
        sql &= "SELECT '15 - Poder Público Federal' UNION ALL" & vbCrLf
        sql &= "SELECT '16 - Indefinido';" & vbCrLf
        sql &= vbCrLf

        ' Every ORDER BY in the script sorts these phases as M, B, T through a CASE, not
        ' alphabetically.
        sql &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_fases` AS" & vbCrLf
        sql &= "SELECT 'M' AS `fase` UNION ALL" & vbCrLf
        sql &= "SELECT 'B' UNION ALL" & vbCrLf
        sql &= "SELECT 'T';" & vbCrLf
        sql &= vbCrLf

        ' Each invoice is cross joined with these six values. The blank-tipo copy carries
        ' base_icms, icms, diferido and base_pis_cofins; each named copy carries only its own
        ' isento amount.
        sql &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins_tipos` AS" & vbCrLf
        sql &= "SELECT '' AS `tipo` UNION ALL" & vbCrLf
        sql &= "SELECT 'SERVIÇOS TAXADOS' UNION ALL" & vbCrLf
        sql &= "SELECT 'REC.FINANCEIRAS' UNION ALL" & vbCrLf
        sql &= "SELECT 'EUSD' UNION ALL" & vbCrLf
        sql &= "SELECT 'ENCARGO USO SIST.TRANS.' UNION ALL" & vbCrLf
        sql &= "SELECT 'CONV.ARRECADAÇÃO HOSPITAL';" & vbCrLf
        sql &= vbCrLf

        sql &= "SET @aux_pis_cofins = " & apenasPisCofins & ";" & vbCrLf
        sql &= vbCrLf

        ' The outer query groups by ordinal positions 1–5 and 8, that is tipo, classe, grupo,
        ' fase, cfop and the aliquota expression; consumidores counts distinct invoice numbers per
        ' group, and kwh is the constant 0 from the inner query.
        sql &= "CREATE TEMPORARY TABLE `rel_aux_speed_icms_pis_cofins` AS" & vbCrLf
        sql &= "SELECT `tipo`," & vbCrLf
        sql &= "       `classe`," & vbCrLf
        sql &= "       `grupo`," & vbCrLf
        sql &= "       `fase`," & vbCrLf
        sql &= "       `cfop`," & vbCrLf
        sql &= "       COUNT(DISTINCT `numnf`) AS `consumidores`," & vbCrLf
        sql &= "       `kwh`," & vbCrLf
        ' Unmatched rates become the text 'DIF'. In PIS/COFINS-only mode every matched rate
        ' collapses to 0, so 12 and 17 invoices share one group; in full mode they stay apart.
        ' E.g. flag 1 with rate 17 gives 0; flag 0 with NULL gives 'DIF'.
        sql &= "       IF(@aux_pis_cofins AND IFNULL(`aliquota`, 'DIF') <> 'DIF', 0, IFNULL(`aliquota`, 'DIF')) AS `aliquota`," & vbCrLf
        sql &= "       ROUND(SUM(`base_icms`), 2) AS `base_icms`," & vbCrLf
        sql &= "       ROUND(SUM(`icms`), 2) AS `icms`," & vbCrLf
        sql &= "       ROUND(SUM(`isento`), 2) AS `isento`," & vbCrLf
        sql &= "       ROUND(SUM(`diferido`), 2) AS `diferido`," & vbCrLf
        ' One invoice can sit on two rows of a group (e.g. matching both rates, which collapse to
        ' 0 in PIS-only mode), and a plain SUM would count its base twice. Offsetting by numnf*10
        ' makes repeats of the same invoice collapse under SUM(DISTINCT), and the distinct offsets
        ' are then added back. E.g. invoice 5 with base 100 on two rows: SUM(DISTINCT 50) +
        ' SUM(DISTINCT 50) = 100, not 200.
        sql &= "       ROUND(SUM(DISTINCT `base_pis_cofins` - (`numnf` * 10)) + SUM(DISTINCT (`numnf` * 10)), 2) AS `base_pis_cofins`" & vbCrLf
        sql &= "FROM (" & vbCrLf
        sql &= "SELECT `tipo`," & vbCrLf
        ' Branches are tried in order, so a tariff whose third character is A becomes a demand
        ' class before codclas is examined. E.g. characters 3–4 'A3' give '02 - Demanda Contratada
        ' (69)'; codclas 4310 gives LEFT 43, so '05 - Serviço de Comunicação'; codclas 9102 or
        ' 6500 match no branch and fall to '16 - Indefinido'.
        sql &= "       CASE WHEN LEFT(MID(`ta`, 3, 2), 1) = 'A' THEN" & vbCrLf
        sql &= "            CASE WHEN LEFT(MID(`ta`, 3, 2), 2) IN ('AS', 'AX') THEN '03 - Demanda Contratada (COOPER)'" & vbCrLf
        sql &= "                 WHEN LEFT(MID(`ta`, 3, 2), 2) IN ('A3') THEN '02 - Demanda Contratada (69)'" & vbCrLf
        sql &= "                 ELSE '01 - Demanda Contratada'" & vbCrLf
        sql &= "            END" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 0 AND 3999 THEN '00 - Industrial'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 4000 AND 4999 THEN" & vbCrLf
        sql &= "                CASE WHEN LEFT(`codclas`, 2) = 42 THEN '06 - Serviço de Transporte'" & vbCrLf
        sql &= "                     WHEN LEFT(`codclas`, 2) = 43 THEN '05 - Serviço de Comunicação'" & vbCrLf
        sql &= "                     ELSE '04 - Comercial'" & vbCrLf
        sql &= "                END" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 6400 AND 6499 THEN '07 - Iluminação Pública'" & vbCrLf
        ' This branch and the next both yield '08 - Serviço Público', so the whole 7100–7999 range
        ' lands in one class.
        sql &= "            WHEN `codclas` BETWEEN 7100 AND 7199 OR `codclas` BETWEEN 7300 AND 7999 THEN '08 - Serviço Público'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 7200 AND 7299 THEN '08 - Serviço Público'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 8000 AND 8999 THEN '09 - Consumo Próprio'" & vbCrLf
        sql &= "            WHEN `codclas` = 9101 THEN '10 - Residencial Normal'" & vbCrLf
        sql &= "            WHEN `codclas` = 9104 THEN '11 - Residencial Baixa Renda (246)'" & vbCrLf
        sql &= "            WHEN `codclas` = 9105 THEN '11 - Residencial Baixa Renda (485)'" & vbCrLf
        sql &= "            WHEN `codclas` = 9106 THEN '11 - Residencial Baixa Renda (694)'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 5000 AND 5999 THEN '12 - Rural'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 6100 AND 6199 THEN '13 - Poder Público Municipal'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 6200 AND 6299 THEN '14 - Poder Público Estadual'" & vbCrLf
        sql &= "            WHEN `codclas` BETWEEN 6300 AND 6399 THEN '15 - Poder Público Federal'" & vbCrLf
        sql &= "            ELSE '16 - Indefinido'" & vbCrLf
        sql &= "       END AS `classe`," & vbCrLf
        ' Characters 3–4 of ta, with AV, AL and AA reported together as A4.
        sql &= "       IF(MID(`ta`, 3, 2) IN ('AV', 'AL', 'AA'), 'A4', MID(`ta`, 3, 2)) `grupo`," & vbCrLf
        sql &= "       `fase`," & vbCrLf
        sql &= "       `cfop`," & vbCrLf
        sql &= "       `numnf`," & vbCrLf
        sql &= "       0 AS `kwh`," & vbCrLf
        ' NULL when no rate matched; the base_icms and icms CASEs compare it again with the rate
        ' items to decide which item pair to read.
        sql &= "       `aliquotas`.`aliquota` AS `aliquota`," & vbCrLf
        sql &= vbCrLf
        ' Filled only on the blank-tipo copy in full mode, taking the item paired with whichever
        ' rate item equals the matched rate. With a NULL rate both comparisons yield NULL, so the
        ' ELSE gives 0.
        sql &= "       CASE WHEN `tipo` = '' THEN" & vbCrLf
        sql &= "            CASE WHEN @aux_pis_cofins THEN 0" & vbCrLf
        sql &= "                 ELSE CASE WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030002')" & vbCrLf
        sql &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030001')" & vbCrLf
        sql &= "                           WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030013')" & vbCrLf
        sql &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030003')" & vbCrLf
        sql &= "                           ELSE 0" & vbCrLf
        sql &= "                      END" & vbCrLf
        sql &= "            END" & vbCrLf
        sql &= "            ELSE 0" & vbCrLf
        sql &= "       END AS `base_icms`," & vbCrLf
        sql &= vbCrLf
        ' Same choice as base_icms, but the ELSE also takes the 0302030010 + 0302063001 pair, so
        ' in full mode an invoice with no recognised rate still contributes ICMS, grouped under
        ' 'DIF'.
        sql &= "       CASE WHEN `tipo` = '' THEN" & vbCrLf
        sql &= "            CASE WHEN @aux_pis_cofins THEN 0" & vbCrLf
        sql &= "                 ELSE CASE WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030002')" & vbCrLf
        sql &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030009')" & vbCrLf
        sql &= "                           WHEN `aliquotas`.`aliquota` = `BUSCAVALORITEM`(`itensserv`, '0302030013')" & vbCrLf
        sql &= "                           THEN `BUSCAVALORITEM`(`itensserv`, '0302030010') + `BUSCAVALORITEM`(`itensserv`, '0302063001')" & vbCrLf
        sql &= "                           ELSE `BUSCAVALORITEM`(`itensserv`, '0302030010') + `BUSCAVALORITEM`(`itensserv`, '0302063001')" & vbCrLf
        sql &= "                      END" & vbCrLf
        sql &= "            END" & vbCrLf
        sql &= "            ELSE 0" & vbCrLf
        sql &= "       END AS `icms`," & vbCrLf
        sql &= vbCrLf
        ' Each named tipo reads its own item formula from itensserv through BUSCAVALORITEM.
        ' REC.FINANCEIRAS is the 9080 total less six of its sub-items, minus the 9070 total less
        ' its listed sub-items; any other tipo value gives 0.
        sql &= "       CASE WHEN `tipo` = '' THEN 0" & vbCrLf
        sql &= "            WHEN `tipo` = 'SERVIÇOS TAXADOS' THEN" & vbCrLf
        sql &= "                ((`BUSCAVALORITEM`(`itensserv`, '9040') + `BUSCAVALORITEM`(`itensserv`, '9050'))" & vbCrLf
        sql &= "                 - `BUSCAVALORITEM`(`itensserv`, '9070000051'))" & vbCrLf
        sql &= "            WHEN `tipo` = 'REC.FINANCEIRAS' THEN" & vbCrLf
        sql &= "                (`BUSCAVALORITEM`(`itensserv`, '9080') -" & vbCrLf
        sql &= "                 (`BUSCAVALORITEM`(`itensserv`, '9080000098') + `BUSCAVALORITEM`(`itensserv`, '9080000092') +" & vbCrLf
        sql &= "                  `BUSCAVALORITEM`(`itensserv`, '9080000204') + `BUSCAVALORITEM`(`itensserv`, '9080000207') +" & vbCrLf
        sql &= "                  `BUSCAVALORITEM`(`itensserv`, '9080000208') + `BUSCAVALORITEM`(`itensserv`, '9080000210')))" & vbCrLf
        sql &= "                - (`BUSCAVALORITEM`(`itensserv`, '9070') -" & vbCrLf
        sql &= "                   (`BUSCAVALORITEM`(`itensserv`, '9070000001') + `BUSCAVALORITEM`(`itensserv`, '9070000004') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000008') + `BUSCAVALORITEM`(`itensserv`, '907000003') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000040') + `BUSCAVALORITEM`(`itensserv`, '9070000041') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000051') + `BUSCAVALORITEM`(`itensserv`, '9070000062') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000076') + `BUSCAVALORITEM`(`itensserv`, '9070000078') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000079') + `BUSCAVALORITEM`(`itensserv`, '9070000081') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000082') + `BUSCAVALORITEM`(`itensserv`, '9070000084') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000087') + `BUSCAVALORITEM`(`itensserv`, '9070000088') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000090') + `BUSCAVALORITEM`(`itensserv`, '9070000091') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000092') + `BUSCAVALORITEM`(`itensserv`, '9070000096') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000097') + `BUSCAVALORITEM`(`itensserv`, '9070000099') +" & vbCrLf
        sql &= "                    `BUSCAVALORITEM`(`itensserv`, '9070000100') + `BUSCAVALORITEM`(`itensserv`, '9070000009')))" & vbCrLf
        sql &= "            WHEN `tipo` = 'EUSD' THEN" & vbCrLf
        sql &= "                (`BUSCAVALORITEM`(`itensserv`, '0302020032') -" & vbCrLf
        sql &= "                 `BUSCAVALORITEM`(`itensserv`, '9070000087') -" & vbCrLf
        sql &= "                 `BUSCAVALORITEM`(`itensserv`, '9070000091'))" & vbCrLf
        sql &= "            WHEN `tipo` = 'ENCARGO USO SIST.TRANS.' THEN" & vbCrLf
        sql &= "                `BUSCAVALORITEM`(`itensserv`, '9080000098')" & vbCrLf
        sql &= "            WHEN `tipo` = 'CONV.ARRECADAÇÃO HOSPITAL' THEN" & vbCrLf
        sql &= "                `BUSCAVALORITEM`(`itensserv`, '9080000208')" & vbCrLf
        sql &= "            ELSE 0" & vbCrLf
        sql &= "       END AS `isento`," & vbCrLf
        sql &= vbCrLf
        ' Only the blank tipo copy of an invoice carries this amount.
        sql &= "       CASE WHEN `tipo` <> '' THEN 0" & vbCrLf
        ' The first branch needs the 0302030002/0302030009 pair both zero while 0302020034 has a
        ' value; the second checks the 0302030013/0302030010 pair and takes 0302030003. An invoice
        ' meeting both conditions gets only the first amount.
        sql &= "            WHEN `BUSCAVALORITEM`(`itensserv`, '0302030002') = 0" & vbCrLf
        sql &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302030009') = 0" & vbCrLf
        sql &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302020034') <> 0" & vbCrLf
        sql &= "            THEN `BUSCAVALORITEM`(`itensserv`, '0302020034')" & vbCrLf
        sql &= "            WHEN `BUSCAVALORITEM`(`itensserv`, '0302030013') = 0" & vbCrLf
        sql &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302030010') = 0" & vbCrLf
        sql &= "                 AND `BUSCAVALORITEM`(`itensserv`, '0302030003') <> 0" & vbCrLf
        sql &= "            THEN `BUSCAVALORITEM`(`itensserv`, '0302030003')" & vbCrLf
        sql &= "            ELSE 0" & vbCrLf
        sql &= "       END AS `diferido`," & vbCrLf
        sql &= vbCrLf
        ' Non-zero only in PIS/COFINS-only mode, on the blank-tipo copy with a non-NULL aliquota;
        ' in full mode this column is 0 on every row.
        sql &= "       CASE WHEN `tipo` = '' THEN" & vbCrLf
        sql &= "            CASE WHEN @aux_pis_cofins AND `aliquota` IS NOT NULL" & vbCrLf
        sql &= "                 THEN `BUSCAVALORITEM`(`itensserv`, '0302020033')" & vbCrLf
        sql &= "                 ELSE 0" & vbCrLf
        sql &= "            END" & vbCrLf
        sql &= "            ELSE 0" & vbCrLf
        sql &= "       END AS `base_pis_cofins`" & vbCrLf
        sql &= vbCrLf
        ' With the cross join and the rate join, each invoice yields six rows, or twelve when its
        ' two rate items hold 12 and 17 respectively.
        sql &= "FROM `fatf_pritavex`.`nf`" & vbCrLf
        sql &= "CROSS JOIN `rel_aux_speed_icms_pis_cofins_tipos`" & vbCrLf
        sql &= "LEFT JOIN `rel_aux_speed_icms_pis_cofins_aliquotas` `aliquotas`" & vbCrLf
        sql &= "    ON (`BUSCAVALORITEM`(`itensserv`, '0302030002') = `aliquotas`.`aliquota`" & vbCrLf
        sql &= "        OR `BUSCAVALORITEM`(`itensserv`, '0302030013') = `aliquotas`.`aliquota`)" & vbCrLf
        ' PIS/COFINS-only mode filters on anomes_fat and full mode on mesano_ref; both are
        ' compared with the same yyyyMM text.
        sql &= "WHERE IF(@aux_pis_cofins, `anomes_fat`, `mesano_ref`) = '" & anomes_fat & "'" & vbCrLf
        sql &= "ORDER BY `tipo`, `classe`, CASE `fase` WHEN 'M' THEN 1 WHEN 'B' THEN 2 WHEN 'T' THEN 3 END, `aliquota`, `numnf`" & vbCrLf
        sql &= ") `aa`" & vbCrLf
        ' A row is dropped when the largest of its amounts, and for the blank tipo its rate, is 0.
        ' That removes tipo copies with nothing in them, and also any row whose values are all
        ' zero or negative.
        sql &= "WHERE GREATEST(IF(`tipo` = '', IFNULL(`aliquota`, 0), 0), `base_icms`, `icms`, `isento`, `diferido`, `base_pis_cofins`) <> 0" & vbCrLf
        sql &= "GROUP BY 1, 2, 3, 4, 5, 8" & vbCrLf
        sql &= "ORDER BY `tipo`, `classe`, CASE `fase` WHEN 'M' THEN 1 WHEN 'B' THEN 2 WHEN 'T' THEN 3 END, `aliquota`;" & vbCrLf
        sql &= vbCrLf

        ' Builds every combination of 6 tipos, 20 classes and 3 phases (360 rows), attaches the
        ' aggregated rows on classe, fase and tipo, and zero-fills amounts where none exist. A
        ' combination matching several aggregated rows (different grupo, cfop or aliquota) appears
        ' once per match.
        sql &= "SELECT `classe_fase`.`tipo`," & vbCrLf
        sql &= "       `classe_fase`.`classe`," & vbCrLf
        ' Empty combinations borrow the class default from the padrao subquery: the largest grupo
        ' and cfop seen for that class in any tipo or phase.
        sql &= "       COALESCE(`consumos`.`grupo`, `padrao`.`grupo_padrao`) AS `grupo`," & vbCrLf
        sql &= "       `classe_fase`.`fase` AS `fase`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`cfop`, `padrao`.`cfop_padrao`) AS `cfop`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`consumidores`, 0) AS `consumidores`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`kwh`, 0) AS `kwh`," & vbCrLf
        sql &= "       IFNULL(`consumos`.`aliquota`, 0) AS `aliquota`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`base_icms`, 0) AS `base`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`ICMS`, 0) AS `valor`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`isento`, 0) AS `isento`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`diferido`, 0) AS `diferido`," & vbCrLf
        sql &= "       COALESCE(`consumos`.`base_pis_cofins`, 0) AS `base_pis_cofins`," & vbCrLf
        ' Tells the report which mode produced the data.
        sql &= "       " & apenasPisCofins & " AS `apenasPisCofins`" & vbCrLf
        sql &= "FROM (" & vbCrLf
        sql &= "    SELECT `tipos`.`tipo`, `classes`.`classe`, `fases`.`fase`" & vbCrLf
        sql &= "    FROM `rel_aux_speed_icms_pis_cofins_tipos` `tipos`" & vbCrLf
        sql &= "    CROSS JOIN `rel_aux_speed_icms_pis_cofins_classes` `classes`" & vbCrLf
        sql &= "    CROSS JOIN `rel_aux_speed_icms_pis_cofins_fases` `fases`" & vbCrLf
        sql &= ") `classe_fase`" & vbCrLf
        sql &= "LEFT JOIN `rel_aux_speed_icms_pis_cofins` `consumos`" & vbCrLf
        sql &= "    ON `consumos`.`classe` = `classe_fase`.`classe`" & vbCrLf
        sql &= "    AND `consumos`.`fase` = `classe_fase`.`fase`" & vbCrLf
        sql &= "    AND `consumos`.`tipo` = `classe_fase`.`tipo`" & vbCrLf
        sql &= "LEFT JOIN (" & vbCrLf
        sql &= "    SELECT `classe`," & vbCrLf
        sql &= "           MAX(`grupo`) AS `grupo_padrao`," & vbCrLf
        sql &= "           MAX(`cfop`) AS `cfop_padrao`" & vbCrLf
        sql &= "    FROM `rel_aux_speed_icms_pis_cofins` `aux`" & vbCrLf
        sql &= "    WHERE `grupo` IS NOT NULL OR `cfop` IS NOT NULL" & vbCrLf
        sql &= "    GROUP BY `classe`" & vbCrLf
        sql &= ") `padrao` ON `classe_fase`.`classe` = `padrao`.`classe`" & vbCrLf
        ' A combination survives only if it has its own grupo or its class has a non-NULL grupo
        ' somewhere in the aggregate; so classes with no data vanish, while a class with data
        ' keeps its empty tipo/fase combinations as zero rows.
        sql &= "WHERE COALESCE(`consumos`.`grupo`, `padrao`.`grupo_padrao`) IS NOT NULL" & vbCrLf
        sql &= "ORDER BY `classe_fase`.`tipo`, `classe_fase`.`classe`," & vbCrLf
        sql &= "         CASE `classe_fase`.`fase` WHEN 'M' THEN 1 WHEN 'B' THEN 2 WHEN 'T' THEN 3 END," & vbCrLf
        sql &= "         `aliquota`;"

        objBD.QUERY_NAME = sql

        ' The report reads the columns of the closing SELECT of the script.
        dt = repBD.Consultar2(objBD)
    End Sub

    ''' <summary>
    ''' Binds dt to the Crystal report under the name rel_pis_cofins and the header subreport to a
    ''' copy of the company rows named dt_Empresa, then opens the shared viewer modally. It expects
    ''' dt to hold rows, which the close handler checks first.
    ''' </summary>
    Sub GeraRelatorio()
        Try
            Dim ds As New DataSet
            ' A DataTable can belong to only one DataSet at a time; unlike the header data, dt is
            ' added here without copying.
            ds.Tables.Add(dt)
            ds.Tables(0).TableName = "rel_pis_cofins"

            Dim objrpt As New rptRelSpeed_ICMS_PIS_COFINS_Novo

            objrpt.SetDataSource(ds)

            objrpt.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa(), "dt_Empresa"))


            Dim basePis = basePisSemICMS()

            ' The viewer form's default instance is shown modally, so the report is closed and
            ' disposed only after the user closes the viewer.
            frmViewRelatorios.rpt = objrpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de PIS/COFINS"
            frmViewRelatorios.ShowDialog()

            objrpt.Close()
            objrpt.Dispose()
            GC.Collect()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & ex.Message() & " - Rotina: GeraRelatorio", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs ProcessarDados inside FrmBarraProgressoGenerica shown modally; report generation
    ''' happens in the FormClosed handler attached here.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' The progress text names the mode chosen by the checkbox.
        Dim mensagem = "Processando relatório PIS/COFINS (sem ICMS)..."

        If Not chkPisCofins.Checked Then
            mensagem = "Processando relatório completo com ICMS..."
        End If

        Dim frmBarraProgresso As New FrmBarraProgressoGenerica(Sub() ProcessarDados())

        frmBarraProgresso.pMensagem = mensagem
        frmBarraProgresso.Label2.Text = mensagem

        ' Attached before ShowDialog so it is in place when the progress form closes; each click
        ' creates a new progress form with exactly one handler.
        AddHandler frmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed

        frmBarraProgresso.ShowDialog()
    End Sub

    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Detaches itself so the closed progress form no longer references this form.
        RemoveHandler DirectCast(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' Reads the dt left by ProcessarDados; an empty result shows an information message
        ' instead of a blank report.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            GeraRelatorio()
        Else
            MessageBox.Show("Nenhum dado encontrado para os parâmetros fornecidos!",
                        "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Wraps a copy of the table, schema and rows, in a new DataSet under the given name, leaving
    ''' the caller's table free of DataSet ownership. The parameter dt shadows the form's dt field.
    ''' </summary>
    Private Function Retorna_DataSet(ByVal dt As DataTable, ByVal nometabela As String) As DataSet
        Dim ds As New DataSet
        Dim dts As DataTable = dt.Copy
        ds.Tables.Add(dts)
        ds.Tables(0).TableName = nometabela
        Return ds
    End Function

    ''' <summary>
    ''' Reads the company header. configuracoes is joined only on nome = 'empresa.sigla', not linked
    ''' to empresa, so each company row takes that setting's valor as sigla, or NULL when the
    ''' setting row is missing; email is always blank.
    ''' </summary>
    Private Function BuscarDadosEmpresa() As DataTable
        Dim xsql As String = ""
        xsql = ""
        xsql &= " SELECT `empresa`.`nome`, " & vbCrLf
        xsql &= "        `configuracoes`.`valor` AS `sigla`, " & vbCrLf
        xsql &= "        `empresa`.`endereco`, " & vbCrLf
        xsql &= "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbCrLf
        xsql &= "        `cep`, " & vbCrLf
        xsql &= "        `cnpj`, " & vbCrLf
        xsql &= "        `insc` AS `ie`, " & vbCrLf
        xsql &= "        `fone` AS `telefone`, " & vbCrLf
        xsql &= "        `fone2` AS `telefone_0800`, " & vbCrLf
        xsql &= "        `website` AS `site`, " & vbCrLf
        xsql &= "        '' AS `email`, " & vbCrLf
        xsql &= "        `logotipo` AS `logo` " & vbCrLf
        xsql &= " FROM `empresa` "
        xsql &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"

        ' Overwrites the main query text in objBD; it runs from GeraRelatorio, after dt has been
        ' filled, so the main result is unaffected.
        objBD.QUERY_NAME = xsql

        Dim xdt As DataTable = repBD.Consultar2(objBD)
        Return xdt
    End Function

End Class
