' Builds one MySQL query that lists billing units lacking a reading or an invoice for the billing
' month stored in `configuracoes` under 'mes.ano.faturamento', and judges each as billable or not.
' The inner select gathers each unit's dates from invoices, readings, cut records and neighbouring
' units on the same route. The outer select turns those into a `grupo` label and an
' 'Apto'/'Inapto' `fatura` flag, then keeps only labelled 'Apto' rows. An optional comma-separated
' route list is turned into an IN list by ListaRotasSql, and the rows replace the caller's
' DataTable.
Imports System.Collections.Generic
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE


Partial Module moduleGlobal

    ''' <summary>
    ''' dt is ByRef and is replaced by the result of Consultar2. An empty Rota applies no route
    ''' filter.
    ''' </summary>
    Public Sub Consulta_Unidades_Sem_Leituras_Ou_Sem_Faturas(ByRef dt As DataTable, Optional ByVal Rota As String = "")
        Dim SQL As String
        Dim ent As New entidadeAtualizaBancoDados
        Dim rep As New repositorioAtualizaBancoDados

        SQL = ""
        SQL += " SELECT " & vbNewLine
        SQL += " `zlc`, `rota`, `sequencia`, " & vbNewLine
        SQL += " `zona`, `livro`, `conta`, `cons_id`, `unid_id`, " & vbNewLine
        SQL += " `situacao`, `data_ligacao`, `data_corte`, `data_desligamento`, `nome`, " & vbNewLine
        SQL += " `dt_leitant`, `dataleit_ul`, `data_religacao`, `dataproxleit_ul`, " & vbNewLine
        ' Nulls become '' only in the output; the CASE expressions and WHERE below still read the
        ' derived table's raw columns, so they test real NULLs.
        SQL += " IFNULL(`numnf`,   '') AS `numnf`, " & vbNewLine
        SQL += " IFNULL(`dt_leit`, '') AS `dt_leitura`, " & vbNewLine
        SQL += vbNewLine
        ' No reading on a non-usina unit gives 'sem Leitura' only when the invoice is also
        ' missing, otherwise ''. A missing invoice gives 'sem Nota Fiscal' when a reading exists
        ' or the unit is usina. Rows left with '' are dropped by HAVING.
        SQL += "       CASE " & vbNewLine
        SQL += "       WHEN `dt_leit` IS NULL AND IFNULL(`usina`, 0) = 0 THEN" & vbNewLine
        SQL += "            CASE " & vbNewLine
        SQL += "            WHEN `numnf` IS NULL THEN 'Unidades Consumidoras sem Leitura'" & vbNewLine
        SQL += "            ELSE ''" & vbNewLine
        SQL += "            END" & vbNewLine
        SQL += "       WHEN `numnf` IS NULL THEN 'Unidades Consumidoras sem Nota Fiscal' " & vbNewLine
        SQL += "       ELSE '' " & vbNewLine
        SQL += "       END AS `grupo`, " & vbNewLine
        SQL += vbNewLine
        ' The period start is the first non-null of dt_leitant, dataleit_ul and dataleitant_ln.
        ' The end is the first non-null of dt_leit, dataproxleit_ul and dataleit_ln. The
        ' connection date is data_religacao, unless that is '1900-01-01' or before data_ligacao,
        ' in which case data_ligacao is used.
        SQL += "       CASE " & vbNewLine
        SQL += "       WHEN `situacao` = 'L' THEN " & vbNewLine
        SQL += "           CASE " & vbNewLine
        SQL += "           WHEN IFNULL(IF(`data_religacao` = '1900-01-01' OR `data_religacao` < `data_ligacao`, NULL, `data_religacao`),`data_ligacao`) BETWEEN IFNULL(IFNULL(`dt_leitant`, `dataleit_ul`), `dataleitant_ln`) AND IFNULL(IFNULL(`dt_leit`, `dataproxleit_ul`), `dataleit_ln`) THEN  " & vbNewLine
        SQL += "               CASE " & vbNewLine
        ' The 15-day test measures from data_ligacao, not from the reconnection date. A unit
        ' connected 10 days before the period end is 'Inapto'; one connected 20 days before is
        ' 'Apto'.
        SQL += "               WHEN DATEDIFF(IFNULL(IFNULL(`dt_leit`, `dataproxleit_ul`), `dataleit_ln`), `data_ligacao`) >= 15 THEN 'Apto' " & vbNewLine
        SQL += "               ELSE 'Inapto' " & vbNewLine
        SQL += "               END " & vbNewLine
        SQL += "           ELSE  " & vbNewLine
        SQL += "               CASE " & vbNewLine
        ' Outside the period, only a connection after the period end gives 'Inapto'. Both
        ' remaining branches give 'Apto'.
        SQL += "               WHEN IFNULL(IF(`data_religacao` = '1900-01-01' OR `data_religacao` < `data_ligacao`, NULL, `data_religacao`), `data_ligacao`) > IFNULL(IFNULL(`dt_leit`, `dataproxleit_ul`), `dataleit_ln`) THEN 'Inapto' " & vbNewLine
        SQL += "               WHEN `data_corte` IS NOT NULL AND `data_corte` BETWEEN IFNULL(IFNULL(`dt_leitant`, `dataleit_ul`), `dataleitant_ln`) And IFNULL(IFNULL(`dt_leit`, `dataproxleit_ul`), `dataleit_ln`) THEN 'Apto' " & vbNewLine
        SQL += "               ELSE 'Apto'" & vbNewLine
        SQL += "               END" & vbNewLine
        SQL += "           END " & vbNewLine
        ' For non-B units the neighbour dates are NULL, so BETWEEN is never true and cut or
        ' disconnected units fall to 'Inapto'.
        SQL += "       WHEN `situacao` = 'C' AND `data_corte` > IFNULL(`dt_leitant`, `dataleit_ul`) AND `data_corte` BETWEEN `dataleitant_ln` AND `dataleit_ln` THEN 'Apto' " & vbNewLine
        SQL += "       WHEN `situacao` = 'D' AND `data_desligamento` > IFNULL(`dt_leitant`, `dataleit_ul`) AND `data_desligamento` BETWEEN `dataleitant_ln` AND `dataleit_ln` THEN 'Inapto' " & vbNewLine
        SQL += "       ELSE 'Inapto' " & vbNewLine
        SQL += "       END AS fatura " & vbNewLine
        SQL += " FROM " & vbNewLine
        SQL += " ( " & vbNewLine
        SQL += "   SELECT " & vbNewLine
        SQL += "       `uc`.`id` AS `unid_id`, `uc`.`cons_id`, `uc`.`zona`, `uc`.`livro`,  `uc`.`conta`, `numnf`, `situacao`, `usina`, " & vbNewLine
        SQL += "       `data_ligacao`, " & vbNewLine
        SQL += "       `data_desligamento`, " & vbNewLine
        SQL += "       `data_religacao`," & vbNewLine
        ' A '1900-01-01' cut date counts as missing. The fallback is the non-null `datacorte` of
        ' this unit's `concorte` row with the latest `dataentrega`.
        SQL += "       IFNULL(IF(`data_corte` = '1900-01-01', NULL, `data_corte`),(SELECT `datacorte` FROM `concorte` WHERE `datacorte` IS NOT NULL AND `unid_id` = `uc`.`id` ORDER BY `dataentrega` DESC LIMIT 1)) AS `data_corte`, " & vbNewLine
        SQL += "       IFNULL(`dt_leit`, `dt_leit_atual`)          AS `dt_leit`, " & vbNewLine
        SQL += "       IFNULL(`dt_leitant`, `dt_leit_anterior`)    AS `dt_leitant`, " & vbNewLine
        SQL += "       `ul`.`dataleit`                             AS `dataleit_ul`, " & vbNewLine
        SQL += "       `ul`.`dataproxleit`                         AS `dataproxleit_ul`, " & vbNewLine
        SQL += "       `uc`.`nome`                                 AS `nome`, " & vbNewLine
        SQL += vbNewLine
        ' For group B, borrows the reading date of the next unit on the same route: the lowest
        ' sequence above this one, ties broken by unid_id. If there is none, it takes the nearest
        ' lower sequence. Route and sequence are compared as unsigned numbers, not text.
        SQL += "       CASE " & vbNewLine
        SQL += "       WHEN `uc`.`grupo` LIKE 'B%' THEN IFNULL(  " & vbNewLine
        SQL += "								                (SELECT `dt_leit` FROM `leitmensal` `ll` WHERE CAST(`ll`.`rota` AS UNSIGNED) = CAST(`uc`.`rota` AS UNSIGNED) AND CAST(`ll`.`seq` AS UNSIGNED) > CAST(`uc`.`sequencia` AS UNSIGNED) ORDER BY CAST(`ll`.`seq` AS UNSIGNED), `ll`.`unid_id` LIMIT 1), " & vbNewLine
        SQL += "								                (SELECT `dt_leit` FROM `leitmensal` `ll` WHERE CAST(`ll`.`rota` AS UNSIGNED) = CAST(`uc`.`rota` AS UNSIGNED) AND CAST(`ll`.`seq` AS UNSIGNED) < CAST(`uc`.`sequencia` AS UNSIGNED) ORDER BY CAST(`ll`.`seq` AS UNSIGNED) DESC, `ll`.`unid_id` LIMIT 1)) " & vbNewLine
        SQL += "       ELSE NULL" & vbNewLine
        SQL += "       END AS `dataleit_ln`," & vbNewLine
        SQL += vbNewLine
        SQL += "       CASE" & vbNewLine
        ' Same neighbour lookup as above, but for the previous reading date, giving the neighbour
        ' period start.
        SQL += "       WHEN `uc`.`grupo` LIKE 'B%' THEN IFNULL( "
        SQL += "										        (SELECT `dt_leitant` FROM `leitmensal` `ll` WHERE CAST(`ll`.`rota` AS UNSIGNED) = CAST(`uc`.`rota` AS UNSIGNED) AND CAST(`ll`.`seq`AS UNSIGNED) > CAST(`uc`.`sequencia` AS UNSIGNED) ORDER BY CAST(`ll`.`seq` AS UNSIGNED), `ll`.`unid_id` LIMIT 1), " & vbNewLine
        SQL += "                                               (SELECT `dt_leitant` FROM `leitmensal` `ll` WHERE CAST(`ll`.`rota` AS UNSIGNED) = CAST(`uc`.`rota` AS UNSIGNED) AND CAST(`ll`.`seq`AS UNSIGNED) < CAST(`uc`.`sequencia` AS UNSIGNED) ORDER BY CAST(`ll`.`seq` AS UNSIGNED) DESC, `ll`.`unid_id` LIMIT 1)) " & vbNewLine
        SQL += "       ELSE NULL" & vbNewLine
        SQL += "       END AS `dataleitant_ln`, " & vbNewLine
        SQL += vbNewLine
        SQL += "       CONCAT(`uc`.`zona`, '.', `uc`.`livro`, '.', `uc`.`conta`) AS `zlc`, " & vbNewLine
        ' Route and sequence are padded to at least the longest stored length. Bare numeric filter items
        ' still match numerically, but quoted ones must equal the padded text.
        SQL += "       LPAD(IFNULL(`uc`.`rota`, `uc`.`caderno`), GREATEST(`max_length_rota`, LENGTH(IFNULL(`uc`.`rota`, `uc`.`caderno`))), '0') AS `rota`, " & vbNewLine
        SQL += "       LPAD(`uc`.`sequencia`, `max_length_seq`, '0') AS `sequencia` " & vbNewLine
        SQL += vbNewLine
        SQL += "       FROM `uc_faturamento` `uc` " & vbNewLine
        ' The settings table is joined to every unit. The WHERE below keeps only its billing-month
        ' row, so each unit is paired with that single value.
        SQL += "       LEFT JOIN `configuracoes` ON 1 = 1" & vbNewLine
        ' Maximum lengths are taken over the whole table, so padding does not depend on the route
        ' filter.
        SQL += "       LEFT JOIN (SELECT MAX(LENGTH(`rota`)) AS `max_length_rota`, MAX(LENGTH(`sequencia`))  AS `max_length_seq` FROM `uc_faturamento`) AS `max_length_rota_seq` ON 1 = 1 " & vbNewLine
        ' Latest reading and next-reading dates from each unit's invoices with flgmedfat 'N'
        ' billed before the billing month. 'mm/yyyy' is reformatted to 'yyyymm' for comparison.
        SQL += "       LEFT JOIN (SELECT `unid_id`, MAX(`dataleit`) As `dataleit`, MAX(`dataproxleit`) AS `dataproxleit` FROM `nf` WHERE `flgmedfat` = 'N' AND `anomes_fat` < (SELECT DATE_FORMAT(STR_TO_DATE(`valor`, '%m/%Y'), '%Y%m') FROM `configuracoes` WHERE `nome` = 'mes.ano.faturamento') GROUP BY `unid_id`) AS `ul` ON `uc`.`id` = `ul`.`unid_id` " & vbNewLine
        SQL += "       LEFT JOIN `leitmensal` `lm` ON `uc`.`id` = `lm`.`unid_id` " & vbNewLine
        SQL += "       LEFT JOIN `leitura` `l` ON `uc`.`id` = `l`.`id_unid` And `l`.`anomes` = DATE_FORMAT(STR_TO_DATE(`configuracoes`.`valor`, '%m/%Y'), '%Y%m') " & vbNewLine
        SQL += "       LEFT JOIN `nf` ON `nf`.`unid_id`    = `uc`.`id` " & vbNewLine
        ' Group B invoices match on mesano_ref when codclas is 6401 or usina is 1, otherwise on
        ' anomes_fat. All other groups match on mesano_ref.
        SQL += "                     AND IF(`nf`.`grupo` = 'B', IF(`nf`.`codclas` = 6401 OR `nf`.`usina` = 1, `nf`.`mesano_ref`, `nf`.`anomes_fat`), `nf`.`mesano_ref`) =  DATE_FORMAT(STR_TO_DATE(`configuracoes`.`valor`, '%m/%Y'), '%Y%m') " & vbNewLine
        ' An invoice with flgmedfat 'S' counts only when cancelada_mesano equals the billing-month
        ' value. Status 'C' invoices never match.
        SQL += "                     AND (`nf`.`flgmedfat` =  'N' OR (`nf`.`flgmedfat` =  'S' AND `nf`.`cancelada_mesano` = `configuracoes`.`valor`)) " & vbNewLine
        SQL += "                     AND `nf`.`flgst`     <> 'C' " & vbNewLine
        SQL += "       WHERE `configuracoes`.`nome` = 'mes.ano.faturamento' " & vbNewLine
        SQL += "       AND `uc`.`id` <> 0 -- DIFERENTE DE 0, POIS A UC COM ID 0 É A UC DA EXEMPLAR QUE É USADA PARA TESTE. " & vbNewLine
        SQL += " ) AA " & vbNewLine
        SQL += " WHERE 1 = 1" & vbNewLine
        ' Keeps only units missing an invoice, a reading or both.
        SQL += " AND (`numnf` IS NULL OR `dt_leit` IS NULL)" & vbNewLine
        If Not Rota = "" Then
            SQL += " AND rota IN (" & ListaRotasSql(Rota) & ")" & vbNewLine
        End If
        ' HAVING is used because `fatura` and `grupo` are select aliases, which WHERE cannot see.
        SQL += " HAVING `fatura` = 'Apto' AND `grupo` <> '' " & vbNewLine
        ' Casting restores numeric order, so route 10 sorts after route 9 whatever the padding.
        SQL += " ORDER BY CAST(ROTA AS UNSIGNED), CAST(SEQUENCIA  AS UNSIGNED) ; " & vbNewLine
        ent.QUERY_NAME = SQL
        dt = rep.Consultar2(ent)
    End Sub

    ''' <summary>
    ''' Builds the body of an IN list. For example, " 12, 'A1' ,x'y" gives 12,'A1','x''y', and an
    ''' empty item such as in "1,,2" gives 1,'',2.
    ''' </summary>
    Private Function ListaRotasSql(ByVal Rota As String) As String
        Dim itens As New List(Of String)
        For Each parte As String In Rota.Split(","c)
            Dim item As String = parte.Trim()
            ' An empty item starts as non-numeric, so it becomes a quoted empty string.
            Dim numerico As Boolean = item.Length > 0
            For Each c As Char In item
                If c < "0"c OrElse c > "9"c Then
                    numerico = False
                    Exit For
                End If
            Next
            If numerico Then
                itens.Add(item)
            Else
                ' The length check keeps a lone quote character from counting as both the opening
                ' and the closing quote. Only one matching outer pair is removed.
                If item.Length >= 2 AndAlso (item.StartsWith("'") AndAlso item.EndsWith("'") OrElse item.StartsWith("""") AndAlso item.EndsWith("""")) Then
                    item = item.Substring(1, item.Length - 2)
                End If
                ' Backslashes are doubled before quotes are doubled, so the escapes added for
                ' quotes are not doubled again.
                itens.Add("'" & item.Replace("\", "\\").Replace("'", "''") & "'")
            End If
        Next
        Return String.Join(",", itens.ToArray())
    End Function

End Module
