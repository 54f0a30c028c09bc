' Builds, as a single text, a MySQL statement that turns each invoice row of a given table into a
' report row of billed energy quantities, amounts, taxes, subsidies and customer classification.
' An optional prefix zeroes the session user variables, then the caller's dropcreate text, then an
' outer SELECT over a derived table. The derived table keeps every source column and appends aux_
' columns computed through user variables assigned in select-list order, with one setting row from
' configuracoes joined in. The outer SELECT derives group, class, subclass, modality and
' description labels, then picks per column between raw item values and the aux_ figures, flipping
' signs for cancelled invoices.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Module moduleGlobal

    ''' <summary>
    ''' Returns SQL text only and runs nothing. tabela is quoted as an identifier with backticks
    ''' doubled, while where and dropcreate are spliced in verbatim. canceladas marks every row of
    ''' the result as cancelled, arrecadacao replaces the period with a constant and the non-free
    ''' group with 'A+B', and iniciaVariaveis decides whether the SET prefix is emitted.
    ''' </summary>
    Public Function RetornaSQLFaturamento(tabela As String, where As String, Optional dropcreate As String = "", Optional canceladas As Boolean = False, Optional iniciaVariaveis As Boolean = True, Optional arrecadacao As Boolean = False) As String

        ' res grows in the exact order the statement must run: SETs, dropcreate, outer select
        ' list, inner derived table, caller filter, derived-table alias.
        Dim res As String = ""

        ' Zeroes the user variables the inner query assigns; MySQL keeps user variables for the
        ' whole connection, so with iniciaVariaveis False they start with whatever the session
        ' already holds. @grupo, @classe, @subclasse and @modalidade are not reset here; the outer
        ' select list assigns each of them before any later column reads it.
        If iniciaVariaveis Then

            res += " SET @grupo_gd = 0; " + vbCrLf
            res += " SET @fase = 0; " + vbCrLf
            res += " SET @injetado_faturado = 0; " + vbCrLf
            res += " SET @total_lido = 0; " + vbCrLf
            res += " SET @consumo_faturado_liq_fp = 0; " + vbCrLf

            res += " SET @consumo_lido_f_ponta = 0; " + vbCrLf
            res += " SET @consumo_fatu_f_ponta = 0; " + vbCrLf
            res += " SET @valor_fatu_f_ponta = 0; " + vbCrLf
            res += " SET @consumo_lido_incentivado = 0; " + vbCrLf
            res += " SET @consumo_fatu_incentivado = 0; " + vbCrLf
            res += " SET @valor_fatu_incentivado = 0; " + vbCrLf

            res += " SET @inj_fatu_ponta = 0; " + vbCrLf
            res += " SET @vlr_inj_fatu_ponta = 0; " + vbCrLf
            res += " SET @inj_fatu_inter = 0; " + vbCrLf
            res += " SET @vlr_inj_fatu_inter = 0; " + vbCrLf
            res += " SET @inj_fatu_f_ponta = 0; " + vbCrLf
            res += " SET @vlr_inj_fatu_f_ponta  = 0; " + vbCrLf
            res += " SET @inj_fatu_inct = 0; " + vbCrLf
            res += " SET @vlr_inj_fatu_inct = 0; " + vbCrLf

            res += " SET @qtd_bandeira_fp = 0; " + vbCrLf
            res += " SET @vlr_bandeira_fp = 0; " + vbCrLf
            res += " SET @qtd_bandeira_inc = 0; " + vbCrLf
            res += " SET @vlr_bandeira_inc = 0; " + vbCrLf
            res += " SET @cancelada = ''; " + vbCrLf + vbCrLf
        End If

        ' dropcreate is appended raw between the SETs and the SELECT, with no separator or
        ' escaping added, so it must bring its own spacing and statement terminators; with the
        ' default empty string the SELECT follows the SETs directly.
        res += dropcreate

        ' The aux_ figures computed in the derived table are repeated first so each report row
        ' carries its intermediate values, followed by a constant '-' separator column before the
        ' report fields.
        res += " SELECT `aux_grupo_gd`, " + vbCrLf
        res += "        `aux_fase`, " + vbCrLf
        res += "        `aux_injetado_faturado`, " + vbCrLf
        res += "        `aux_total_lido`, " + vbCrLf
        res += "        `aux_consumo_faturado_liq_fp`, " + vbCrLf
        res += "        `aux_consumo_lido_f_ponta`, " + vbCrLf
        res += "        `aux_consumo_fatu_f_ponta`, " + vbCrLf
        res += "        `aux_valor_fatu_f_ponta`, " + vbCrLf
        res += "        `aux_consumo_lido_incentivado`, " + vbCrLf
        res += "        `aux_consumo_fatu_incentivado`, " + vbCrLf
        res += "        `aux_valor_fatu_incentivado`, " + vbCrLf

        res += "        `aux_inj_fatu_ponta`, " + vbCrLf
        res += "        `aux_vlr_inj_fatu_ponta`, " + vbCrLf
        res += "        `aux_inj_fatu_inter`, " + vbCrLf
        res += "        `aux_vlr_inj_fatu_inter`, " + vbCrLf
        res += "        `aux_inj_fatu_f_ponta`, " + vbCrLf
        res += "        `aux_vlr_inj_fatu_f_ponta`, " + vbCrLf
        res += "        `aux_inj_fatu_inct`, " + vbCrLf
        res += "        `aux_vlr_inj_fatu_inct`, " + vbCrLf

        res += "        `aux_qtd_bandeira_fp`, " + vbCrLf
        res += "        `aux_vlr_bandeira_fp`, " + vbCrLf
        res += "        `aux_qtd_bandeira_inc`, " + vbCrLf
        res += "        `aux_vlr_bandeira_inc`, " + vbCrLf
        res += "        `aux_cancelada`, " + vbCrLf + vbCrLf
        res += "        '-' AS `separador`, " + vbCrLf + vbCrLf

        res += "        `zona`, " + vbCrLf
        res += "        `livro`, " + vbCrLf
        res += "        `conta`, " + vbCrLf
        ' numnf holds only a sign marker: -1 on cancelled rows and 1 otherwise, taken from the
        ' aux_cancelada flag that canceladas fixes for the whole result.
        res += "        IF(`aux_cancelada` = 'S', -1, 1) AS `numnf`, " + vbCrLf
        ' In the arrecadacao view every row gets the constant period 99999; otherwise cancelled
        ' rows report anomes_cancelamento and the rest anomes_fat. Both branches are cast to
        ' DECIMAL(15,0) so the column has one numeric type.
        If arrecadacao Then
            res += "        CONVERT('99999', DECIMAL(15,0)) AS `anomes_fat`, " + vbCrLf
        Else
            res += "        CONVERT(IF(`aux_cancelada` = 'S', `anomes_cancelamento`, `anomes_fat`), DECIMAL(15,0)) AS `anomes_fat`, " + vbCrLf
        End If
        res += "        `associado`, " + vbCrLf

        ' A ta whose characters 3–4 are 'AL' or 'A3' is grouped as 'Livre'; all others get the
        ' literal 'A+B' in the arrecadacao view or the row's own grupo. The value is also stored
        ' in @grupo because later expressions that write `grupo` read the source column, not this
        ' alias, and use @grupo = 'Livre' to tell free consumers apart.
        res += String.Format("        @grupo := CASE WHEN MID(`ta`, 3, 2) = 'AL' OR MID(`ta`, 3, 2) = 'A3' THEN 'Livre' ELSE {0} END AS `grupo`, ", If(arrecadacao, "'A+B'", "`grupo`")) + vbCrLf + vbCrLf

        ' Class comes from codclas compared as text, in WHEN order: the exact code '6401' is
        ' tested before the generic '6', so it maps to '07 - Iluminação Pública' while '6210'
        ' gives '06 - Poder Público'. A first digit below '4' maps to Industrial and '9' to
        ' Residential; a NULL codclas matches no WHEN and yields '10 - Indefinido'.
        res += "        @classe := CASE WHEN MID(`ta`, 3, 2) = 'ALX' OR MID(`ta`, 3, 2) = 'A3X' THEN '02 - Consumidor Livre' " + vbCrLf
        res += "                        ELSE CONCAT(CASE WHEN LEFT(`codclas`, 1) < '4' THEN '03 - Industrial' " + vbCrLf
        res += "                                         WHEN LEFT(`codclas`, 1) = '4' THEN '04 - Comercial' " + vbCrLf
        res += "                                         WHEN LEFT(`codclas`, 1) = '5' THEN '05 - Rural' " + vbCrLf
        res += "                                         WHEN `codclas` = '6401'       THEN '07 - Iluminação Pública' " + vbCrLf
        res += "                                         WHEN LEFT(`codclas`, 1) = '6' THEN '06 - Poder Público' " + vbCrLf
        res += "                                         WHEN LEFT(`codclas`, 1) = '7' THEN '08 - Serviço Público' " + vbCrLf
        res += "                                         WHEN LEFT(`codclas`, 1) = '8' THEN '09 - Consumo Próprio' " + vbCrLf
        res += "                                         WHEN LEFT(`codclas`, 1) = '9' THEN '01 - Residencial e Baixa Renda' " + vbCrLf
        res += "                                         ELSE '10 - Indefinido' " + vbCrLf
        res += "                                    END) " + vbCrLf
        res += "                   END AS `classe`," + vbCrLf + vbCrLf

        ' Subclass refines the class: rural splits on irrigacao_aquicultura, public power splits
        ' on the two-digit prefixes 61, 62 and 63, and residential needs one of three exact codes.
        ' '6401' is caught before the 61/62/63 tests, and a 9xxx code other than 9101, 9110 or
        ' 9105 ends in '14 - Indefinido'. Every label starts with two digits and ' - ', five
        ' characters that subclasse_aux and descricao cut off with SUBSTRING(..., 6).
        res += "        @subclasse := CASE WHEN MID(`ta`, 3, 2) = 'ALX' OR MID(`ta`, 3, 2) = 'A3X' THEN '03 - Consumidor Livre' " + vbCrLf
        res += "                           ELSE CONCAT(CASE WHEN LEFT(`codclas`, 1) < '4' THEN '04 - Industrial' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 1) = '4' THEN '05 - Comercial' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 1) = '5' THEN CASE WHEN `irrigacao_aquicultura` = 1 THEN '06 - Rural Irrigacao/Aquicultura' " + vbCrLf
        res += "                                                                                    ELSE '07 - Rural' " + vbCrLf
        res += "                                                                               END " + vbCrLf
        res += "                                            WHEN `codclas` = '6401' THEN '11 - Iluminação Pública' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 2) = '61' THEN '08 - Poder Público Municipal' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 2) = '62' THEN '09 - Poder Público Estadual' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 2) = '63' THEN '10 - Poder Público Federal' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 1) = '7' THEN '12 - Água, Esgoto e Saneamento' " + vbCrLf
        res += "                                            WHEN LEFT(`codclas`, 1) = '8' THEN '13 - Consumo Próprio' " + vbCrLf
        res += "                                            WHEN `codclas` = '9101' THEN '02 - Residencial Normal' " + vbCrLf
        res += "                                            WHEN `codclas` = '9110' THEN '01 - Residencial Desconto Social' " + vbCrLf
        res += "                                            WHEN `codclas` = '9105' THEN '00 - Residencial Bx. Renda' " + vbCrLf
        res += "                                            ELSE '14 - Indefinido' " + vbCrLf
        res += "                                       END) " + vbCrLf
        res += "                      END AS `subclasse`, " + vbCrLf + vbCrLf

        ' Modality is decided by the source `grupo` column: group A by the tariff letters, with AL
        ' further split by livre_verde; group B by tarifa_branca first, then a codclas prefix
        ' '57', then irrigacao_aquicultura; any other group is 'Indefinido'. ' - C' is appended on
        ' cancelled rows and stripped with REPLACE wherever the bare modality is compared below.
        res += "        @modalidade := CONCAT(CASE WHEN `grupo` = 'A' THEN CASE WHEN MID(`ta`, 3, 2) = 'AV' THEN 'Horária Verde' " + vbCrLf
        res += "                                                                WHEN MID(`ta`, 3, 2) = 'AG' THEN 'Geração' " + vbCrLf
        res += "                                                                WHEN MID(`ta`, 3, 2) = 'AL' THEN CASE WHEN `livre_verde` = '0' THEN 'Horária Azul' " + vbCrLf
        res += "                                                                                                      ELSE 'Horária Verde' " + vbCrLf
        res += "                                                                                                 END " + vbCrLf
        res += "                                                                ELSE 'Horária Azul' " + vbCrLf
        res += "                                                           END " + vbCrLf
        res += "                                   WHEN `grupo` = 'B' THEN CASE WHEN `tarifa_branca` = 1 THEN 'Horária Branca' " + vbCrLf
        res += "                                                                WHEN LEFT(`codclas`, 2) = '57' THEN 'Irrigante' " + vbCrLf
        res += "                                                                WHEN `irrigacao_aquicultura` = 1 THEN 'Aquicultura' " + vbCrLf
        res += "                                                                ELSE 'Normal' " + vbCrLf
        res += "                                                           END " + vbCrLf
        res += "                                   ELSE 'Indefinido' " + vbCrLf
        res += "                              END, IF(`aux_cancelada` = 'S', ' - C', '')) AS `modalidade`, " + vbCrLf + vbCrLf

        ' Short label: subclass name without its 'NN - ' prefix, then the modality unless it is
        ' 'Normal', then the cancel mark. Example: a cancelled row with @subclasse '02 -
        ' Residencial Normal' and @modalidade 'Horária Branca - C' gives 'Residencial Normal -
        ' Horária Branca - C'; a non-cancelled '07 - Rural' with 'Normal' gives just 'Rural'.
        res += "        CONCAT(SUBSTRING(@subclasse, 6), IF(REPLACE(@modalidade, ' - C', '') <> 'Normal', CONCAT(' - ', REPLACE(@modalidade, ' - C', '')), ''), IF(`aux_cancelada` = 'S', ' - C', '')) AS `subclasse_aux`, " + vbCrLf + vbCrLf

        ' descricao joins three parts with single spaces: the subclass name (blank for Aquicultura
        ' and Irrigante, prefixed with 'Consumidor Livre ' for AL/A3 tariffs), the modality text
        ' (blank for Normal, renamed for Aquicultura and Irrigante), and a group-specific suffix.
        ' Blank parts still keep their separators, so a Normal commercial row with no suffix reads
        ' 'Comercial' followed by two spaces.
        res += "        CONCAT(IF(REPLACE(@modalidade, ' - C', '') IN ('Aquicultura', 'Irrigante'), '', IF(MID(`ta`, 3, 2) = 'AL' OR MID(`ta`, 3, 2) = 'A3', CONCAT('Consumidor Livre ', SUBSTRING(@subclasse, 6)), SUBSTRING(@subclasse, 6))), ' '," + vbCrLf
        res += "               IF(REPLACE(@modalidade, ' - C', '') = 'Normal', '', IF(REPLACE(@modalidade, ' - C', '') = 'Aquicultura', 'Rural Aquicultura', IF(REPLACE(@modalidade, ' - C', '') = 'Irrigante', 'Rural Irrigação', REPLACE(@modalidade, ' - C', '')))), ' ', " + vbCrLf
        ' Group A suffix, first match wins: '(69)' for A3 tariffs, then 'Parcialmente Cativo',
        ' then 'Autoprodutor' when items 0302010068 and 0302010069 add up to more than zero.
        res += "               CASE WHEN `grupo` = 'A' THEN CASE WHEN MID(`ta`, 3, 2) = 'A3' THEN '(69)' " + vbCrLf
        res += "                                                 WHEN `parcialmente_cativo` = 1 THEN 'Parcialmente Cativo' " + vbCrLf
        res += "                                                 WHEN (`BUSCAVALORITEM`(`itensserv`, '0302010068') + `BUSCAVALORITEM`(`itensserv`, '0302010069')) > 0 THEN 'Autoprodutor' " + vbCrLf
        res += "                                                 ELSE '' " + vbCrLf
        res += "                                            END " + vbCrLf
        ' Group B suffix: consumption bands of aux_consumo_faturado_liq_fp, only for codclas 9105
        ' (top band 221 and above) and 9101 (top band 1001 and above); every other class gets ''.
        ' Example: 180 kWh gives '(151 - 220)' for 9105 and '( 151 - 200)' for 9101, since the two
        ' codes use different band limits and padding.
        res += "                    WHEN `grupo` = 'B' THEN CASE WHEN `codclas` = '9105' THEN CASE WHEN `aux_consumo_faturado_liq_fp` <= 30               THEN '(  0 - 30)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN  31 AND  50 THEN '( 31 - 50)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN  51 AND 100 THEN '( 51 - 100)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 101 AND 150 THEN '(101 - 150)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 151 AND 220 THEN '(151 - 220)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` >= 221              THEN '(221 - ACIMA)' " + vbCrLf
        res += "                                                                                   ELSE '' " + vbCrLf
        res += "                                                                              END " + vbCrLf
        res += "                                                 WHEN `codclas` = '9101' THEN CASE WHEN `aux_consumo_faturado_liq_fp` <= 30                THEN '(   0 - 30)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN  31 AND   50 THEN '(  31 - 50)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN  51 AND  100 THEN '(  51 - 100)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 101 AND  150 THEN '( 101 - 150)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 151 AND  200 THEN '( 151 - 200)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 201 AND  300 THEN '( 201 - 300)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 301 AND  400 THEN '( 301 - 400)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 401 AND  500 THEN '( 401 - 500)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` BETWEEN 501 AND 1000 THEN '( 501 - 1000)' " + vbCrLf
        res += "                                                                                   WHEN `aux_consumo_faturado_liq_fp` >= 1001              THEN '(1001 - Acima)' " + vbCrLf
        res += "                                                                                   ELSE '' " + vbCrLf
        res += "                                                                              END " + vbCrLf
        res += "                                                 ELSE '' " + vbCrLf
        res += "                                            END " + vbCrLf
        res += "                    ELSE '' " + vbCrLf
        res += "               END, IF(`aux_cancelada` = 'S', ' - C', '')) AS `descricao`, " + vbCrLf + vbCrLf

        res += "        ta, " + vbCrLf

        ' Each measure below follows one pattern: choose a source by group and tariff, cast to
        ' DECIMAL(20,2), then multiply by -1 when aux_cancelada is 'S', so a cancelled invoice's
        ' 150.00 appears as -150.00 and offsets the billed row when both are summed. Conventional
        ' group B rows have no peak band, so their peak columns are 0.
        res += "        -- KWH PONTA " + vbCrLf
        ' For free consumers the peak kWh is split with the charge columns further down: fully
        ' free rows report 0 here and the whole item 0302010010 as enc_faturado_ponta, partially
        ' captive rows report 0302010010 minus 0302010060 here and 0302010060 there. Example: 1000
        ' and 300 give 700 kWh here and 300 as charges.
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302010010') - `BUSCAVALORITEM`(`itensserv`, '0302010060')), `BUSCAVALORITEM`(`itensserv`, '0302010010')), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030201018'), 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_consumido_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302010010') - `BUSCAVALORITEM`(`itensserv`, '0302010060')), `BUSCAVALORITEM`(`itensserv`, '0302010010')), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030201019') + `BUSCAVALORITEM`(`itensserv`, '0303010190') , 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302020010')), `BUSCAVALORITEM`(`itensserv`, '0302020010')), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030202019') + `BUSCAVALORITEM`(`itensserv`, '0303020075'), 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- KWH FORA PONTA " + vbCrLf
        ' Conventional group B takes off-peak figures from the derived table, where irrigation
        ' rows already have the incentive reading and surplus injected energy separated out. In
        ' the billed and value columns the white-tariff item codes are used only when item
        ' 0307010090 is zero; otherwise white-tariff rows also fall back to the aux_ figures.
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302010011') - `BUSCAVALORITEM`(`itensserv`, '0302010061')), `BUSCAVALORITEM`(`itensserv`, '0302010011')), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030201038'), `aux_consumo_lido_f_ponta`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_consumido_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302010011') - `BUSCAVALORITEM`(`itensserv`, '0302010061')), `BUSCAVALORITEM`(`itensserv`, '0302010011')), IF(`tarifa_branca` = 1 AND `BUSCAVALORITEM`(`itensserv`, '0307010090') = 0, `BUSCAVALORITEM`(`itensserv`, '030201039') + `BUSCAVALORITEM`(`itensserv`, '0303010390'), `aux_consumo_fatu_f_ponta`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302020011')), `BUSCAVALORITEM`(`itensserv`, '0302020011')), IF(`tarifa_branca` = 1 AND `BUSCAVALORITEM`(`itensserv`, '0307010090') = 0, `BUSCAVALORITEM`(`itensserv`, '030202039') + + `BUSCAVALORITEM`(`itensserv`, '0303020077'), `aux_valor_fatu_f_ponta`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- KWH INTERMEDIÁRIO " + vbCrLf
        ' The intermediate band exists only for group B on the white tariff; group A and
        ' conventional B rows report 0.
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030201028'), 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_consumido_intermediario`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030201029') + `BUSCAVALORITEM`(`itensserv`, '0303010290'), 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_faturado_intermediario`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '030202029') + `BUSCAVALORITEM`(`itensserv`, '0303020076'), 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_faturado_intermediario`, " + vbCrLf + vbCrLf

        res += "        -- KWH INCENTIVADO " + vbCrLf
        ' Incentive columns expose the derived-table figures for group B irrigation/aquaculture
        ' rows and give 0 for every other row.
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`irrigacao_aquicultura` = 1, `aux_consumo_lido_incentivado`, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_consumido_incentivado`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`irrigacao_aquicultura` = 1, `aux_consumo_fatu_incentivado`, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_faturado_incentivado`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`irrigacao_aquicultura` = 1, `aux_valor_fatu_incentivado`, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_faturado_incentivado`, " + vbCrLf + vbCrLf

        res += "        -- KWH INJ. PONTA " + vbCrLf
        ' Injected peak energy: group A reads item codes directly, white-tariff B takes the billed
        ' quantity from aux_inj_fatu_ponta and the value as a negated item, and conventional B
        ' reports 0.
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302012010'), IF(`tarifa_branca` = 1, 0, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_consumido_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302012010'), IF(`tarifa_branca` = 1, `aux_inj_fatu_ponta`, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302022010'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0303020075') * -1, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_inj_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- KWH INJ. FORA PONTA " + vbCrLf
        ' Conventional B reads injected off-peak kWh as the sum of items 0302020996 and
        ' 0302020989, while the billed quantity and value come from aux_inj_fatu_f_ponta and
        ' aux_vlr_inj_fatu_f_ponta, which share injected energy between the off-peak and incentive
        ' bands.
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302012011'), IF(`tarifa_branca` = 1, 0, `BUSCAVALORITEM`(`itensserv`, '0302020996') + `BUSCAVALORITEM`(`itensserv`, '0302020989'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_consumido_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302012011'), IF(`tarifa_branca` = 1, `aux_inj_fatu_f_ponta`, `aux_inj_fatu_f_ponta`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_faturado_fora_ponta`, " + vbCrLf
        ' For group A the value is forced non-positive before the cancellation flip: multiplying
        ' by -1 only when the item is positive turns 120.00 into -120.00 and leaves -120.00
        ' unchanged.
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302022011') * IF(`BUSCAVALORITEM`(`itensserv`, '0302022011') > 0, -1, 1), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0303020077') * -1, `aux_vlr_inj_fatu_f_ponta`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_inj_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- KWH INJ. INTERMEDIÁRIO " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`tarifa_branca` = 1, 0, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_consumido_intermediario`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`tarifa_branca` = 1, `aux_inj_fatu_inter`, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_faturado_intermediario`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0303020076') * -1, 0)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_inj_faturado_intermediario` , " + vbCrLf + vbCrLf

        res += "        -- KWH INJ. INCENTIVADO " + vbCrLf
        ' Injected incentive energy reports the split made in aux_inj_fatu_inct and
        ' aux_vlr_inj_fatu_inct, only for group B irrigation/aquaculture rows.
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`irrigacao_aquicultura` = 0, 0, 0                      )), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_consumido_incentivado`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`irrigacao_aquicultura` = 0, 0, `aux_inj_fatu_inct`    )), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kwh_inj_faturado_incentivado`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', 0, IF(`irrigacao_aquicultura` = 0, 0, `aux_vlr_inj_fatu_inct`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kwh_inj_faturado_incentivado`,   " + vbCrLf + vbCrLf

        res += "        -- DEMANDA PONTA " + vbCrLf
        ' Demand, demand difference and last-demand columns read item codes for group A only;
        ' group B rows get 0.
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010021'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kw_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020021'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kw_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- DEMANDA FORA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010023'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kw_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020023'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kw_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- DIF. DEMANDA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010121'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `dif_kw_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020121'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_dif_kw_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- DIF. DEMANDA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010123'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `dif_kw_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020123'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_dif_kw_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- ULT. DEMANDA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010022'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `ult_kw_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020022'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_ult_kw_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- ULT. DEMANDA FORA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010026'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `ult_kw_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020026'), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_ult_kw_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- ENCARGOS LIVRE PONTA " + vbCrLf
        ' Free-consumer charges mirror the peak and off-peak kWh split above: fully free rows
        ' carry the entire item, partially captive rows only the 0302010060/0302010061 share.
        ' Non-free group A rows and all group B rows get 0.
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302010010'), `BUSCAVALORITEM`(`itensserv`, '0302010060')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `enc_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302020010'), `BUSCAVALORITEM`(`itensserv`, '0302020060')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_enc_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- ENCARGOS LIVRE FORA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302010011'), `BUSCAVALORITEM`(`itensserv`, '0302010061')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `enc_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302020011'), `BUSCAVALORITEM`(`itensserv`, '0302020061')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_enc_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- DEVOLUÇÃO AUTOPRODUÇÃO PONTA " + vbCrLf
        ' Self-production returns read items 0302010068/0302020068 and 0302010069/0302020069 only
        ' for fully free group A rows; non-free group A rows and group B rows get 0.
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302010068'), `BUSCAVALORITEM`(`itensserv`, '0000000000')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `devolucao_encargo_ape_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302020068'), `BUSCAVALORITEM`(`itensserv`, '0000000000')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_devolucao_encargo_ape_ponta`, " + vbCrLf + vbCrLf

        res += "        -- DEVOLUÇÃO AUTOPRODUÇÃO FORA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302010069'), `BUSCAVALORITEM`(`itensserv`, '0000000000')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `devolucao_encargo_ape_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', IF(@grupo = 'Livre', IF(`parcialmente_cativo` = 0, `BUSCAVALORITEM`(`itensserv`, '0302020069'), `BUSCAVALORITEM`(`itensserv`, '0000000000')), 0), 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_devolucao_encargo_ape_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- BANDEIRA PONTA " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302110010'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0302110190'), `BUSCAVALORITEM`(`itensserv`, '0000000000'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `ban_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302120010'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0302120190'), `BUSCAVALORITEM`(`itensserv`, '0000000000'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_ban_faturado_ponta`, " + vbCrLf + vbCrLf

        res += "        -- BANDEIRA FORA PONTA " + vbCrLf
        ' Conventional group B takes the off-peak flag quantity from aux_qtd_bandeira_fp, which
        ' for irrigation rows already excludes the incentive share. Its value uses item 030212009
        ' directly for non-irrigation rows and the prorated aux_vlr_bandeira_fp for irrigation
        ' rows.
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302110011'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0302110390'), `aux_qtd_bandeira_fp`)), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `ban_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302120011'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0302120390'), IF(`irrigacao_aquicultura` = 0, `BUSCAVALORITEM`(`itensserv`, '030212009'),`aux_vlr_bandeira_fp`))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_ban_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- BANDEIRA INTERMEDIÁRIO " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0000000000'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0302110290'), `BUSCAVALORITEM`(`itensserv`, '0000000000'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `ban_faturado_intermediario`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0000000000'), IF(`tarifa_branca` = 1, `BUSCAVALORITEM`(`itensserv`, '0302120290'), `BUSCAVALORITEM`(`itensserv`, '0000000000'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_ban_faturado_intermediario`, " + vbCrLf + vbCrLf

        res += "        -- BANDEIRA INCENTIVADO " + vbCrLf
        ' For irrigation rows the incentive flag quantity and value come from the derived table;
        ' added to the off-peak flag columns they give back the full flag item 030211009 and its
        ' amount 030212009.
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0000000000'), IF(`irrigacao_aquicultura` = 1, `aux_qtd_bandeira_inc`, `BUSCAVALORITEM`(`itensserv`, '0000000000'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `ban_faturado_incentivado`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0000000000'), IF(`irrigacao_aquicultura` = 1, `aux_vlr_bandeira_inc`, `BUSCAVALORITEM`(`itensserv`, '0000000000'))), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_ban_faturado_incentivado`, " + vbCrLf + vbCrLf

        res += "        -- REATIVOS " + vbCrLf
        ' Reactive energy and reactive power columns carry no group test, so every row reads its
        ' items.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302010013'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kvarh_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020013'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kvarh_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302010014'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kvarh_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020014'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kvarh_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302010027'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kvar_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020027'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kvar_faturado_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302010028'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `kvar_faturado_fora_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020028'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `vlr_kvar_faturado_fora_ponta`, " + vbCrLf + vbCrLf

        res += "        -- RECEITA DE ENERGIA COMPENSADA " + vbCrLf
        ' Compensated energy revenue sums several item codes per band; the incentive band reads a
        ' single item.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020075') + `BUSCAVALORITEM`(`itensserv`, '0302022020') + `BUSCAVALORITEM`(`itensserv`, '0302022030') + `BUSCAVALORITEM`(`itensserv`, '0302022040'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `receita_energia_compensada_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020076'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `receita_energia_compensada_intermediario`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020078') + `BUSCAVALORITEM`(`itensserv`, '0302020077') + `BUSCAVALORITEM`(`itensserv`, '0302022050') + `BUSCAVALORITEM`(`itensserv`, '0302022060') + `BUSCAVALORITEM`(`itensserv`, '0302022070'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `receita_energia_compensada_fora_ponta`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0000000000'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `receita_energia_compensada_incentivado`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9030'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `convenios`, " + vbCrLf
        ' diversos subtracts the three 9080 items that encargo_financeiro reports on its own, so
        ' the two columns together equal item 9080 with those three counted once.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9080') - (`BUSCAVALORITEM`(`itensserv`, '9080000061') + `BUSCAVALORITEM`(`itensserv`, '9080000066') + `BUSCAVALORITEM`(`itensserv`, '9080000067')), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `diversos`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9040') + `BUSCAVALORITEM`(`itensserv`, '9050'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `taxados`,       " + vbCrLf
        ' devolucoes subtracts from item 9070 the subitems that are reported separately (the
        ' subsidy columns, retencao, bonus_red and subvencao), then negates. Example on a
        ' non-cancelled row: 9070 = -500 with those subitems summing to -120 gives -380, reported
        ' as 380.00.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070') - (`BUSCAVALORITEM`(`itensserv`, '9070000001') + `BUSCAVALORITEM`(`itensserv`, '9070000002') + `BUSCAVALORITEM`(`itensserv`, '9070000003') + " + vbCrLf
        res += "                                                         `BUSCAVALORITEM`(`itensserv`, '9070000008') + `BUSCAVALORITEM`(`itensserv`, '9070000009') + `BUSCAVALORITEM`(`itensserv`, '9070000062') + " + vbCrLf
        res += "                                                         `BUSCAVALORITEM`(`itensserv`, '9070000076') + `BUSCAVALORITEM`(`itensserv`, '9070000078') + `BUSCAVALORITEM`(`itensserv`, '9070000088') + " + vbCrLf
        res += "                                                         `BUSCAVALORITEM`(`itensserv`, '9070000094') + `BUSCAVALORITEM`(`itensserv`, '9070000095') + `BUSCAVALORITEM`(`itensserv`, '9070000087') + " + vbCrLf
        res += "                                                         `BUSCAVALORITEM`(`itensserv`, '9070000091')), DECIMAL(20, 2)) * -1  * IF(`aux_cancelada` = 'S', -1, 1) AS `devolucoes`, " + vbCrLf + vbCrLf

        ' Subsidy columns are negated like devolucoes and flipped again when cancelled: a stored
        ' -50 becomes 50.00, or -50.00 on a cancelled row.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000002'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subsidio_rural`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000001'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subsidio_sanemaneto`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000062'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subsidio_baixa_renda`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000008'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subsidio_irrigante_bandeira`,  " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000009'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subsidio_irrigante`,  " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000087') + `BUSCAVALORITEM`(`itensserv`, '9070000091') + `BUSCAVALORITEM`(`itensserv`, '9070000095'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subsidio_usina`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0301000003'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `iluminacao_publica`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9080000061') + `BUSCAVALORITEM`(`itensserv`, '9080000066') + `BUSCAVALORITEM`(`itensserv`, '9080000067'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `encargo_financeiro`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020032') /*- `BUSCAVALORITEM`(`itensserv`, '9070000087') - `BUSCAVALORITEM`(`itensserv`, '9070000091')*/, DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `EUSD`, " + vbCrLf + vbCrLf

        ' Free-market and self-production discounts and returns (desc_, dev_dif_) are negated,
        ' while the matching charges (cob_dif_) keep the stored sign.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020055'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `desc_kwh_livre`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020057'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `dev_dif_kwh_livre`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020058'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `cob_dif_kwh_livre`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020048'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `desc_kwh_ape`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020049'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `dev_dif_kwh_ape`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020050'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `cob_dif_kwh_ape`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020051'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `desc_kw_livre`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020053'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `dev_dif_kw_livre`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020054'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `cob_dif_kw_livre`, " + vbCrLf + vbCrLf

        ' base_pis and base_cofins read the same item 0302020033, so they are always equal.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302030001') + `BUSCAVALORITEM`(`itensserv`, '0302030003'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `base_icms`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020033'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `base_pis`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302020033'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `base_cofins`, " + vbCrLf + vbCrLf

        ' ICMS adds four items; PIS and COFINS add a second item only on group A rows.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302030009') + `BUSCAVALORITEM`(`itensserv`, '0302062009') + `BUSCAVALORITEM`(`itensserv`, '0302030010') + `BUSCAVALORITEM`(`itensserv`, '0302063001'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `icms`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020029') + `BUSCAVALORITEM`(`itensserv`, '0302062029'), `BUSCAVALORITEM`(`itensserv`, '0302020029')), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `pis`, " + vbCrLf
        res += "        CONVERT(IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302020030') + `BUSCAVALORITEM`(`itensserv`, '0302062030'), `BUSCAVALORITEM`(`itensserv`, '0302020030')), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `cofins`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0602020001') + `BUSCAVALORITEM`(`itensserv`, '0604020001'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `icms_st`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0000000000'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `pis_st`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0000000000'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `cofins_st`, " + vbCrLf + vbCrLf

        ' retencao combines item 9070000088, which devolucoes leaves out, with item 9090, and is
        ' negated.
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000088') + `BUSCAVALORITEM`(`itensserv`, '9090'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `retencao`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000078'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `bonus_red`, " + vbCrLf
        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '9070000076'), DECIMAL(20, 2)) * -1 * IF(`aux_cancelada` = 'S', -1, 1) AS `subvencao`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302990080'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `encargo_cde_covid`, " + vbCrLf + vbCrLf

        res += "        CONVERT(`BUSCAVALORITEM`(`itensserv`, '0302990070'), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `encargo_cde_escassez_hidrica`, " + vbCrLf + vbCrLf

        ' IFNULL turns a missing valorliq or valortot into 0.00 instead of NULL; these are the
        ' last select columns, so no comma precedes FROM.
        res += "        CONVERT(IFNULL(`valorliq`, 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `valor_liquido`, " + vbCrLf
        res += "        CONVERT(IFNULL(`valortot`, 0), DECIMAL(20, 2)) * IF(`aux_cancelada` = 'S', -1, 1) AS `valor_total` " + vbCrLf

        ' The derived table keeps every source column through SELECT * and appends aux_ columns.
        ' Each aux_ expression assigns a user variable that later expressions on the same row
        ' read, so the query depends on evaluation in select-list order; moving a column ahead of
        ' the variable it reads would pick up the previous row's value or the SET default.
        res += " FROM ( " + vbCrLf
        res += " SELECT *,"

        ' @grupo_gd, read from item 0315010090, picks which formula the value columns use (cases
        ' 0, 1 and 2; any other value gives 0). @fase becomes a floor for billed quantity by
        ' supply phase: 'M' 30, 'B' 50, 'T' 100, anything else 0.
        res += vbCrLf + "        @grupo_gd := `BUSCAVALORITEM`(`itensserv`, '0315010090') AS `aux_grupo_gd`, " + vbCrLf
        res += "        @fase := IF(`fase` = 'M', 30, IF(`fase` = 'B', 50, IF(`fase` = 'T', 100, 0))) AS `aux_fase`, " + vbCrLf
        res += "        @injetado_faturado := `BUSCAVALORITEM`(`itensserv`, '0302020992') AS `aux_injetado_faturado`, " + vbCrLf
        ' For irrigation rows the incentive reading 0302990053 joins the total only when the
        ' setting row holds 'S'. If no setting row exists the LEFT JOIN yields NULL, so neither
        ' the 'S' nor the 'N' branch of any CASE below can match.
        res += "        @total_lido := `BUSCAVALORITEM`(`itensserv`, '030201008') + IF(`irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'S', `BUSCAVALORITEM`(`itensserv`, '0302990053'), 0) AS `aux_total_lido`, " + vbCrLf
        res += "        @consumo_faturado_liq_fp := `BUSCAVALORITEM`(`itensserv`, '030201009') AS `aux_consumo_faturado_liq_fp`, " + vbCrLf + vbCrLf

        ' Off-peak reading: conventional rows take all of @total_lido; irrigation rows with 'N'
        ' remove the incentive reading unless that goes negative (500 read, 200 incentive gives
        ' 300; 500 and 600 gives 500); irrigation rows with 'S' keep the raw reading. White-tariff
        ' non-irrigation rows get 0 here, and the outer query reads their consumed off-peak kWh
        ' from item 030201038.
        res += "        @consumo_lido_f_ponta := CASE WHEN `irrigacao_aquicultura` = 0 AND `tarifa_branca` = 0 THEN @total_lido " + vbCrLf
        res += "                                      WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'N' THEN IF(`BUSCAVALORITEM`(`itensserv`, '030201008') - `BUSCAVALORITEM`(`itensserv`, '0302990053') < 0, `BUSCAVALORITEM`(`itensserv`, '030201008'), `BUSCAVALORITEM`(`itensserv`, '030201008') - `BUSCAVALORITEM`(`itensserv`, '0302990053')) " + vbCrLf
        res += "                                      WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'S' THEN    `BUSCAVALORITEM`(`itensserv`, '030201008') " + vbCrLf
        res += "                                      ELSE 0 " + vbCrLf
        res += "                                 END AS `aux_consumo_lido_f_ponta`, " + vbCrLf + vbCrLf

        ' Billed off-peak: conventional rows add injected energy to item 030201009 only when the
        ' total would not exceed the reading. Example: 200 billed, 50 injected, reading 300 gives
        ' 250; with reading 240 it stays 200. Irrigation rows bill the reading raised to @fase,
        ' e.g. 42 kWh on phase 'B' becomes 50.
        res += "        @consumo_fatu_f_ponta := CASE WHEN `irrigacao_aquicultura` = 0 THEN `BUSCAVALORITEM`(`itensserv`, '030201009') + IF(@injetado_faturado + `BUSCAVALORITEM`(`itensserv`, '030201009') > @consumo_lido_f_ponta, 0, @injetado_faturado) " + vbCrLf
        res += "                                      WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'N' THEN IF(@consumo_lido_f_ponta < @fase, @fase, @consumo_lido_f_ponta) " + vbCrLf
        res += "                                      WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'S' THEN IF(@consumo_lido_f_ponta < @fase, @fase, @consumo_lido_f_ponta) " + vbCrLf
        res += "                                      ELSE 0 " + vbCrLf
        res += "                                 END AS `aux_consumo_fatu_f_ponta`, " + vbCrLf + vbCrLf

        ' Amounts are prorated by quantity: the item sum is divided by the larger of @total_lido
        ' and @fase, then multiplied by the billed off-peak kWh. Example with @grupo_gd 0 on an
        ' irrigation row: 400.00 / 500 × 300 = 240.00; conventional rows take item 030202009 as
        ' is. NULLIF makes a zero divisor NULL, so a row with no reading and @fase 0 yields NULL.
        res += "        @valor_fatu_f_ponta := CONVERT(CASE WHEN @grupo_gd = 0 THEN IF(`irrigacao_aquicultura` = 0, `BUSCAVALORITEM`(`itensserv`, '030202009'), ((`BUSCAVALORITEM`(`itensserv`, '030202009') / NULLIF(IF(@total_lido <  @fase, @fase, @total_lido), 0)) * @consumo_fatu_f_ponta)) " + vbCrLf
        res += "                                            WHEN @grupo_gd = 1 THEN ((IF(`codclas` IN (9105,9110), `BUSCAVALORITEM`(`itensserv`, '030202009'), `BUSCAVALORITEM`(`itensserv`, '0000000000')) + `BUSCAVALORITEM`(`itensserv`, '0303020090') + `BUSCAVALORITEM`(`itensserv`, '0304020090') + `BUSCAVALORITEM`(`itensserv`, '0307010090')) / NULLIF(IF(@total_lido <  @fase, @fase, @total_lido), 0)) * @consumo_fatu_f_ponta " + vbCrLf
        res += "                                            WHEN @grupo_gd = 2 THEN ((IF(`codclas` IN (9105,9110), `BUSCAVALORITEM`(`itensserv`, '030202009'), `BUSCAVALORITEM`(`itensserv`, '0302020079')) + `BUSCAVALORITEM`(`itensserv`, '0305020190') + `BUSCAVALORITEM`(`itensserv`, '0306020090') + `BUSCAVALORITEM`(`itensserv`, '0307010090')) / NULLIF(IF(@total_lido <  @fase, @fase, @total_lido), 0)) * @consumo_fatu_f_ponta " + vbCrLf
        res += "                                            ELSE 0 " + vbCrLf
        res += "                                       END, DECIMAL(20, 2)) AS `aux_valor_fatu_f_ponta`, " + vbCrLf + vbCrLf

        ' Billed incentive energy adds item 0302990054 to the part of injected energy that exceeds
        ' the off-peak reading. Example: 100 plus (400 injected − 300 read) gives 200;
        ' non-irrigation rows get 0.
        res += "        @consumo_lido_incentivado := `BUSCAVALORITEM`(`itensserv`, '0302990053') AS `aux_consumo_lido_incentivado`, " + vbCrLf
        res += "        @consumo_fatu_incentivado := IF(`irrigacao_aquicultura` = 0, 0, `BUSCAVALORITEM`(`itensserv`, '0302990054') + IF(@injetado_faturado > @consumo_lido_f_ponta, @injetado_faturado - @consumo_lido_f_ponta, 0)) AS `aux_consumo_fatu_incentivado`, " + vbCrLf + vbCrLf

        ' Prorated like aux_valor_fatu_f_ponta, with billed incentive kWh as multiplier; each
        ' @grupo_gd case sums a different set of items.
        res += "        @valor_fatu_incentivado := CONVERT(CASE WHEN @grupo_gd = 0 THEN (`BUSCAVALORITEM`(`itensserv`, '030202009') / NULLIF(IF(@total_lido <  @fase, @fase, @total_lido), 0)) * @consumo_fatu_incentivado " + vbCrLf
        res += "                                                WHEN @grupo_gd = 1 THEN ((`BUSCAVALORITEM`(`itensserv`, '0303020090') + `BUSCAVALORITEM`(`itensserv`, '0304020090')) / NULLIF(IF(@total_lido <  @fase, @fase, @total_lido), 0)) * @consumo_fatu_incentivado " + vbCrLf
        res += "                                                WHEN @grupo_gd = 2 THEN ((`BUSCAVALORITEM`(`itensserv`, '0302020079') + `BUSCAVALORITEM`(`itensserv`, '0305020190') + `BUSCAVALORITEM`(`itensserv`, '0306020090') + `BUSCAVALORITEM`(`itensserv`, '0307010090')) / NULLIF(IF(@total_lido <  @fase, @fase, @total_lido), 0)) * @consumo_fatu_incentivado " + vbCrLf
        res += "                                                ELSE 0 " + vbCrLf
        res += "                                           END, DECIMAL(20, 2)) AS `aux_valor_fatu_incentivado`, " + vbCrLf + vbCrLf

        ' Injected peak and intermediate quantities and values are copied from item codes; the
        ' outer query reads these quantities only on white-tariff rows.
        res += "        @inj_fatu_ponta := `BUSCAVALORITEM`(`itensserv`, '0303010190') AS `aux_inj_fatu_ponta`, " + vbCrLf
        res += "        @vlr_inj_fatu_ponta := `BUSCAVALORITEM`(`itensserv`, '0303020190') + `BUSCAVALORITEM`(`itensserv`, '0304020190') AS `aux_vlr_inj_fatu_ponta`, " + vbCrLf + vbCrLf

        res += "        @inj_fatu_inter := `BUSCAVALORITEM`(`itensserv`, '0303010290') AS `aux_inj_fatu_inter`, " + vbCrLf
        res += "        @vlr_inj_fatu_inter := `BUSCAVALORITEM`(`itensserv`, '0303020290') + `BUSCAVALORITEM`(`itensserv`, '0304020290') AS `aux_vlr_inj_fatu_inter`, " + vbCrLf + vbCrLf

        ' Injected off-peak billed kWh: conventional rows take all injected energy, white-tariff
        ' rows an item code, irrigation rows at most the billed off-peak kWh. Example: 400
        ' injected against 300 billed off-peak gives 300 here, and the remaining 100 goes to
        ' @inj_fatu_inct.
        res += "        @inj_fatu_f_ponta := CASE WHEN `irrigacao_aquicultura` = 0 AND `tarifa_branca` = 0 THEN @injetado_faturado " + vbCrLf
        res += "                                  WHEN `tarifa_branca` = 1                                 THEN `BUSCAVALORITEM`(`itensserv`, '0303010390') " + vbCrLf
        res += "                                  WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'N' THEN IF(@injetado_faturado > @consumo_fatu_f_ponta, @consumo_fatu_f_ponta, @injetado_faturado) " + vbCrLf
        res += "                                  WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'S' THEN IF(@injetado_faturado > @consumo_fatu_f_ponta, @consumo_fatu_f_ponta, @injetado_faturado) " + vbCrLf
        res += "                                  ELSE 0 " + vbCrLf
        res += "                             END AS `aux_inj_fatu_f_ponta`, " + vbCrLf + vbCrLf

        ' WHEN order decides the formula: @grupo_gd 0 is tested before the white-tariff check, so
        ' white-tariff rows use items 0303020390/0304020390 only when @grupo_gd is not 0. Cases 1
        ' and 2 prorate the injected amount by @inj_fatu_f_ponta / @injetado_faturado, case 2
        ' negated. Example: 60.00 over 400 injected with a 300 share gives 45.00, or -45.00 for
        ' case 2.
        res += "        @vlr_inj_fatu_f_ponta := CONVERT(CASE WHEN @grupo_gd = 0 AND @inj_fatu_f_ponta = 0 THEN 0.00 " + vbCrLf
        res += "                                              WHEN @grupo_gd = 0 AND @inj_fatu_f_ponta <> 0 THEN `BUSCAVALORITEM`(`itensserv`, '030302009') + `BUSCAVALORITEM`(`itensserv`, '030402009') " + vbCrLf
        res += "                                              WHEN `tarifa_branca` = 1 THEN `BUSCAVALORITEM`(`itensserv`, '0303020390') + `BUSCAVALORITEM`(`itensserv`, '0304020390') " + vbCrLf
        res += "                                              WHEN @grupo_gd = 1 THEN IF(@injetado_faturado = 0, 0.00, ((`BUSCAVALORITEM`(`itensserv`, '031302009') + `BUSCAVALORITEM`(`itensserv`, '031402009')) / NULLIF(@injetado_faturado, 0)) * @inj_fatu_f_ponta) " + vbCrLf
        res += "                                              WHEN @grupo_gd = 2 THEN IF(@injetado_faturado = 0, 0.00, ((`BUSCAVALORITEM`(`itensserv`, '0305020190') + `BUSCAVALORITEM`(`itensserv`, '0306020090')) / NULLIF(@injetado_faturado, 0)) * @inj_fatu_f_ponta * -1) " + vbCrLf
        res += "                                              ELSE 0 " + vbCrLf
        res += "                                         END, DECIMAL(20, 2)) AS `aux_vlr_inj_fatu_f_ponta`, " + vbCrLf + vbCrLf

        ' Leftover injected energy above the billed off-peak kWh, for irrigation rows only; with
        ' 400 injected and 300 billed it is 100. For irrigation rows with setting 'S' or 'N',
        ' @inj_fatu_f_ponta plus @inj_fatu_inct always equals @injetado_faturado.
        res += "        @inj_fatu_inct := CASE WHEN `irrigacao_aquicultura` = 0 THEN 0 " + vbCrLf
        res += "                               WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'N' THEN IF(@injetado_faturado > @consumo_fatu_f_ponta, @injetado_faturado - @consumo_fatu_f_ponta, 0) " + vbCrLf
        res += "                               WHEN `irrigacao_aquicultura` = 1 AND `cfg`.`valor` = 'S' THEN IF(@injetado_faturado > @consumo_fatu_f_ponta, @injetado_faturado - @consumo_fatu_f_ponta, 0) " + vbCrLf
        res += "                               ELSE 0 " + vbCrLf
        res += "                          END AS `aux_inj_fatu_inct`, " + vbCrLf + vbCrLf

        ' Value of the leftover, prorated like the off-peak injected value; case 0 or a zero
        ' leftover gives 0. Continuing the example for case 1: 60.00 / 400 × 100 = 15.00, which
        ' added to the 45.00 share returns the full 60.00.
        res += "        @vlr_inj_fatu_inct := CONVERT(CASE WHEN @grupo_gd = 0 OR @inj_fatu_inct = 0 THEN 0 " + vbCrLf
        res += "                                           WHEN @grupo_gd = 1 THEN ((`BUSCAVALORITEM`(`itensserv`, '031302009')  + `BUSCAVALORITEM`(`itensserv`, '031402009'))  / NULLIF(@injetado_faturado, 0)) * @inj_fatu_inct " + vbCrLf
        res += "                                           WHEN @grupo_gd = 2 THEN ((`BUSCAVALORITEM`(`itensserv`, '0305020190') + `BUSCAVALORITEM`(`itensserv`, '0306020090')) / NULLIF(@injetado_faturado, 0)) * @inj_fatu_inct * -1 " + vbCrLf
        res += "                                           ELSE 0 " + vbCrLf
        res += "                                      END, DECIMAL(20, 2)) AS `aux_vlr_inj_fatu_inct`, " + vbCrLf + vbCrLf

        ' Flag quantity 030211009 covers all billed energy; irrigation rows move the incentive
        ' part out: total minus billed incentive kWh plus the injected leftover. Example: 1000 −
        ' 300 + 100 = 800 off-peak, leaving 200 for @qtd_bandeira_inc.
        res += "        @qtd_bandeira_fp := CASE WHEN `irrigacao_aquicultura` = 1 AND `BUSCAVALORITEM`(`itensserv`, '030211009') <> 0 THEN (`BUSCAVALORITEM`(`itensserv`, '030211009') - @consumo_fatu_incentivado + @inj_fatu_inct) " + vbCrLf
        res += "                                 ELSE `BUSCAVALORITEM`(`itensserv`, '030211009') " + vbCrLf
        res += "                            END AS `aux_qtd_bandeira_fp`, " + vbCrLf + vbCrLf

        ' Both flag amounts use the unit price 030212009 / 030211009. The zero-quantity guard also
        ' avoids dividing by zero, because when 030211009 is 0 both quantities come out 0.
        ' Example: 50.00 over 1000 kWh gives 0.05, so 800 kWh is 40.00 and 200 kWh is 10.00,
        ' adding back to 50.00.
        res += "        @vlr_bandeira_fp := IF(@qtd_bandeira_fp = 0, 0, ((`BUSCAVALORITEM`(`itensserv`, '030212009') / `BUSCAVALORITEM`(`itensserv`, '030211009')) * @qtd_bandeira_fp)) AS `aux_vlr_bandeira_fp`, " + vbCrLf + vbCrLf

        ' The incentive flag quantity is what the off-peak quantity did not take, so for
        ' irrigation rows the two sum to 030211009.
        res += "        @qtd_bandeira_inc := CASE WHEN `irrigacao_aquicultura` = 1 THEN (`BUSCAVALORITEM`(`itensserv`, '030211009') - @qtd_bandeira_fp) " + vbCrLf
        res += "                                  ELSE 0 " + vbCrLf
        res += "                             END AS `aux_qtd_bandeira_inc`, " + vbCrLf + vbCrLf

        res += "        @vlr_bandeira_inc := IF(@qtd_bandeira_inc = 0, 0, ((`BUSCAVALORITEM`(`itensserv`, '030212009') / `BUSCAVALORITEM`(`itensserv`, '030211009')) * @qtd_bandeira_inc)) AS `aux_vlr_bandeira_inc`, " + vbCrLf

        ' The cancel flag is the same literal 'S' or 'N' on every row, set from canceladas; every
        ' sign flip, ' - C' suffix and period choice in the outer query reads it through
        ' aux_cancelada.
        res += "        @cancelada := '" + If(canceladas, "S", "N") + "' AS `aux_cancelada`, " + vbCrLf

        ' A NULL or zero matricula marks the row as not associated ('N'); any other value gives
        ' 'S'.
        res += "        IF(IFNULL(`matricula`, 0) = 0, 'N', 'S') AS `associado` " + vbCrLf

        ' Backticks inside tabela are doubled so the name stays a single quoted identifier. The
        ' LEFT JOIN keeps invoices when the setting row is missing, and if several rows share that
        ' setting name each invoice appears once per match.
        res += " FROM `" + Replace(tabela, "`", "``") + "` AS `faturas` " + vbCrLf
        res += " LEFT JOIN `configuracoes` `cfg` On `cfg`.`nome` = 'fatura.Calculo.GD.Irrigante.Medidor3Canais' " + vbCrLf

        ' where follows the join unchanged, so it must be empty or text that may follow the join
        ' and can refer to the faturas and cfg aliases. The derived table is then closed with an
        ' alias whose suffix follows canceladas, since MySQL requires a name for a subquery in
        ' FROM.
        res += where

        res += " ) rel_faturamento_911_II_" + If(canceladas, "canceladas", "faturamento") + " " + vbCrLf

        ' The returned text has no trailing semicolon, so the caller terminates or extends the
        ' statement.
        Return res

    End Function

End Module
