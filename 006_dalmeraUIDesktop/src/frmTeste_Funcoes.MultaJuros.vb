' Computes late-payment fines, daily interest and monetary correction for the paid bills of one
' fixed consumer and unit, and prepares Pix charges for a single bill. MultaJuros first deletes
' the non-exempt multajuros rows already charged on the current billing month's bill under item
' 9080000061, which makes those bills match the next query again. It then recomputes and inserts
' one row for each late-paid bill that has no multajuros row. Rates come from GetConfig, and day
' counting relies on IndiceCMDia, VerificaFeriado and ProximoDiaUtil. AtualizarPix runs on its
' own: it loads one bill and calls GerarPix only for SICOOB bills that pass the automatic-debit
' and Pix checks.
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports dalmera.BLL
Imports GemBox.Spreadsheet
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmTeste_Funcoes
    Inherits Form

    ''' <summary>
    ''' One entidadeAtualizaBancoDados instance is reused for every statement, so QUERY_NAME must be
    ''' set right before each Consultar or Execute call. The steps must run in order: delete, then
    ''' select and insert, then the final select.
    ''' </summary>
    Private Sub MultaJuros()
        Dim entidadeAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim sql As String
        Dim dtfatura As DataTable
        Dim numnf As String
        Dim mesano As String

        ' The configured value is a percentage, so a setting of 2 gives 0.02 of the bill base.
        Dim percentual_multa As Double = CDbl(GetConfig("multa", Nothing, Nothing, "")) / 100
        ' The configured rate is annual and is turned into a monthly fraction: 12 / 12 / 100 =
        ' 0.01 per month.
        Dim percentual_juros As Double = CDbl(GetConfig("percentual.juros", Nothing, Nothing, "")) / 12 / 100
        Dim vlrcm As Double
        Dim vlrmulta As Double
        Dim vlrjuros As Double
        Dim numeroNF As String
        Dim mesanoNF As String
        Dim anomes_faturado As String
        Dim datapag As Date
        Dim datavenc As Date
        Dim valor_iluminacao_publica As Double
        Dim valor_convenios As Double
        Dim valor_multa As Double
        Dim valor_juros As Double
        Dim valor_correcao As Double
        Dim valor_isento As Double
        Dim valtot As Double
        Dim dias_em_atraso As Long
        Dim dias_da_semana As Long
        Dim ano_mes_inicial As Long
        Dim ano_mes_final As Long
        Dim Mes_tratado As Long
        Dim Ano_tratado As Long
        Dim indice_cm_percentual As Double
        Dim dias_mes_atual As Long
        ' Each entry holds (yyyyMM, days counted in that month, CM index percent, month, year),
        ' one entry per calendar month between due date and payment date.
        Dim collection As New List(Of (String, Long, Double, Long, Long))()
        Dim data_percorrer As Date
        Dim contador_feriado As Long

        Dim repositorioMultaJuros As New repositorioMultaJuros

        Dim mesano_fatur As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
        Dim usar_mes_anterior As Boolean = False
        ' Because the flag is False, mesano_referencia equals mesano_fatur. The True branch moves
        ' it one month back, and the delete loop applies the matching forward shift.
        Dim mesano_referencia As String = If(Not usar_mes_anterior, mesano_fatur, Convert.ToDateTime(mesano_fatur).AddMonths(-1).ToString("MM/yyyy"))

        ' Every query, delete and insert in MultaJuros is limited to this consumer and unit pair.
        Dim cons_id_tratativa As Object = 19594
        Dim unid_id_tratativa As Object = 6873

        sql = String.Empty
        ' This takes the text after the last '$' of each item. The bracket pattern is a character
        ' class, so it removes every single '(', ')', 'F', 'A', 'T', 'U' and 'R' character. The
        ' result is trimmed and upper-cased, and the first and last space-separated tokens become
        ' the bill number and month.
        sql &= " SELECT UPPER(Trim(REGEXP_REPLACE(SUBSTRING_INDEX(`multa_juros`.`item_linha`, '$', -1), '[(FATURA)]', ''))) AS `referencia_multa`, " & vbNewLine
        sql &= "        SUBSTRING_INDEX(UPPER(Trim(REGEXP_REPLACE(SUBSTRING_INDEX(`multa_juros`.`item_linha`, '$', -1), '[(FATURA)]', ''))), ' ', 1) AS `numnf_multa`, " & vbNewLine
        sql &= "        SUBSTRING_INDEX(UPPER(Trim(REGEXP_REPLACE(SUBSTRING_INDEX(`multa_juros`.`item_linha`, '$', -1), '[(FATURA)]', ''))), ' ', -1) AS `mesano_multa` " & vbNewLine
        ' The join with numbers_aux gives one row per n, from 1 up to the number of ';' separators
        ' plus one. The nested SUBSTRING_INDEX then picks the nth item, so "A;B;C" with n = 2
        ' yields "B".
        sql &= " FROM ( SELECT SUBSTRING_INDEX(SUBSTRING_INDEX(`itensServ`, ';', `n`), ';', -1) AS `item_linha`" & vbNewLine
        sql &= String.Format("        FROM `{0}`", tabela_nf) & vbNewLine
        sql &= "        LEFT JOIN `numbers_aux` ON CHAR_LENGTH(`itensServ`) - CHAR_LENGTH(REPLACE(`itensServ`, ';', '')) >= n - 1" & vbNewLine
        sql &= String.Format("        WHERE `cons_id` = '{0}' ", cons_id_tratativa) & vbNewLine
        sql &= String.Format("          AND `unid_id` = '{0}' ", unid_id_tratativa) & vbNewLine
        sql &= String.Format("          AND `mesano` = '{0}' ", mesano_fatur) & vbNewLine
        sql &= "          AND `fatura_complementar` = 0 " & vbNewLine
        ' Only items whose first ten characters are the fine code 9080000061 are kept.
        sql &= " HAVING SUBSTRING(`item_linha`, 1, 10) IN ('9080000061')) `multa_juros`" & vbNewLine

        entidadeAtualizaBancoDados.QUERY_NAME = sql
        dtfatura = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

        If dtfatura.Rows.Count <> 0 Then
            For Each RowMultaJuros As DataRow In dtfatura.Rows

                ' A null bill number falls back to 0, which targets a numnf that is unlikely to
                ' match.
                numnf = IIf(IsDBNull(RowMultaJuros.Item("numnf_multa")) = True, 0, RowMultaJuros.Item("numnf_multa"))

                mesano = IIf(IsDBNull(RowMultaJuros.Item("mesano_multa")) = True, "", RowMultaJuros.Item("mesano_multa"))
                mesano = If(Not usar_mes_anterior, mesano, Convert.ToDateTime(mesano).AddMonths(1).ToString("MM/yyyy"))

                ' Only rows with isento = 0 are removed. Exempt rows stay, and because the next
                ' query excludes bills that have any multajuros row, exempt bills are never
                ' recomputed.
                sql = String.Format(" DELETE FROM `multajuros` WHERE `cons_id` = '{0}' AND `unid_id` = '{1}' AND `mesano` = '{2}' AND `numnf` = '{3}' AND `isento` = 0; ", cons_id_tratativa, unid_id_tratativa, mesano, numnf)

                entidadeAtualizaBancoDados.QUERY_NAME = sql
                repositorioAtualizaBancoDados.Execute(entidadeAtualizaBancoDados)

            Next
        End If

        sql = ""
        sql &= " SELECT `nf`.`numnf`, " & vbNewLine
        sql &= "        `nf`.`mesano`, " & vbNewLine
        sql &= "        `nf`.`datavenc`, " & vbNewLine
        sql &= "        `nf`.`datapag`, " & vbNewLine
        ' Turns the yyyyMM billing field into MM/yyyy, for example 202403 becomes 03/2024.
        sql &= "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'), '%Y%m%d'),'%m/%Y') AS `anomes_fat`, " & vbNewLine
        sql &= "        BUSCAVALORITEM(`nf`.`itensserv`, '0301000003') AS `iluminacao_publica`, " & vbNewLine
        sql &= "        BUSCAVALORITEM(`nf`.`itensserv`, '903000')     AS `convenios`, " & vbNewLine
        sql &= "        BUSCAVALORITEM(`nf`.`itensserv`, '9080000061') AS `multa`, " & vbNewLine
        sql &= "        BUSCAVALORITEM(`nf`.`itensserv`, '9080000066') AS `juros`, " & vbNewLine
        sql &= "        BUSCAVALORITEM(`nf`.`itensserv`, '9080000067') AS `correcao`, " & vbNewLine
        ' The isento column is the value of the '9080' code minus the fine, interest and
        ' correction values returned for their own codes.
        sql &= "        BUSCAVALORITEM(`nf`.`itensserv`, '9080') - BUSCAVALORITEM(`nf`.`itensserv`, '9080000061') - BUSCAVALORITEM(`nf`.`itensserv`, '9080000066') - BUSCAVALORITEM(`nf`.`itensserv`, '9080000067') AS `isento`, " & vbNewLine
        sql &= "        `nf`.`valortot`                                AS `total` " & vbNewLine
        sql &= " FROM `nf` " & vbNewLine
        ' Together with the codigo IS NULL filter, this join keeps only bills that have no
        ' multajuros row for the same numnf and mesano.
        sql &= " LEFT JOIN `multajuros` ON `nf`.`numnf` = `multajuros`.`numnf` AND `nf`.`mesano` = `multajuros`.`mesano` " & vbNewLine
        sql &= " WHERE `nf`.`flgst` = 'P' " & vbNewLine
        sql &= "   AND `nf`.`datapag` > `datavenc` " & vbNewLine
        sql &= String.Format("   AND `nf`.`cons_id` = '{0}' ", cons_id_tratativa) & vbNewLine
        sql &= String.Format("   AND `nf`.`unid_id` = '{0}' ", unid_id_tratativa) & vbNewLine
        ' The window runs from the first day of the month before the reference month up to
        ' tomorrow. For example, a reference of 05/2024 covers payments from 2024-04-01 on.
        sql &= String.Format("   AND `nf`.`datapag` BETWEEN '{0}' AND '{1}' ", CDate(mesano_referencia).AddMonths(-1).ToString("yyyy-MM-dd"), Date.Now.AddDays(+1).ToString("yyyy-MM-dd")) & vbNewLine
        sql &= "   AND `multajuros`.`codigo` IS NULL  " & vbNewLine
        sql &= " ORDER BY `nf`.`anomes_fat`  " & vbNewLine

        entidadeAtualizaBancoDados.QUERY_NAME = sql
        dtfatura = repositorioAtualizaBancoDados.Consultar2(entidadeAtualizaBancoDados)

        If dtfatura.Rows.Count > 0 Then
            For Each RowPagos As DataRow In dtfatura.Rows
                ' The accumulators are declared outside the loop, so they must be reset for each
                ' bill. Otherwise one bill's fine and interest would add onto the next.
                vlrcm = 0
                vlrmulta = 0
                vlrjuros = 0
                contador_feriado = 0
                collection.Clear()

                numeroNF = IIf(IsDBNull(RowPagos.Item("numnf")) = True, "", RowPagos.Item("numnf"))
                mesanoNF = IIf(IsDBNull(RowPagos.Item("mesano")) = True, "", RowPagos.Item("mesano"))
                anomes_faturado = IIf(IsDBNull(RowPagos.Item("anomes_fat")) = True, "", RowPagos.Item("anomes_fat"))
                ' Missing dates fall back to 01/01/1900, which gives a zero day count when both
                ' dates are missing.
                datapag = IIf(IsDBNull(RowPagos.Item("datapag")) = True, CDate("01/01/1900"), RowPagos.Item("datapag"))
                datavenc = IIf(IsDBNull(RowPagos.Item("datavenc")) = True, CDate("01/01/1900"), RowPagos.Item("datavenc"))
                valor_iluminacao_publica = IIf(IsDBNull(RowPagos.Item("iluminacao_publica")) = True, 0, RowPagos.Item("iluminacao_publica"))
                valor_convenios = IIf(IsDBNull(RowPagos.Item("convenios")) = True, 0, RowPagos.Item("convenios"))
                valor_multa = IIf(IsDBNull(RowPagos.Item("multa")) = True, 0, RowPagos.Item("multa"))
                valor_juros = IIf(IsDBNull(RowPagos.Item("juros")) = True, 0, RowPagos.Item("juros"))
                valor_correcao = IIf(IsDBNull(RowPagos.Item("correcao")) = True, 0, RowPagos.Item("correcao"))
                valor_isento = IIf(IsDBNull(RowPagos.Item("isento")) = True, 0, RowPagos.Item("isento"))
                valtot = IIf(IsDBNull(RowPagos.Item("total")) = True, 0, RowPagos.Item("total"))

                ' The charge base excludes lighting, agreements and earlier charges. For example,
                ' 150 − (20 + 10 + 3 + 1 + 1 + 0) = 115. Any negative result is clamped to 0.
                If valtot > 0 Then
                    valtot -= valor_iluminacao_publica + valor_convenios + valor_multa + valor_juros + valor_correcao + valor_isento
                End If
                If valtot < 0 Then valtot = 0

                ' This counts calendar days: due 2024-01-25 and paid 2024-03-10 gives 45.
                dias_em_atraso = DateDiff("d", datavenc, datapag)
                ' With the default Sunday-first week, 1 means Sunday and 7 means Saturday. The
                ' grace rule below depends on these values.
                dias_da_semana = Weekday(datavenc)

                ' Comparing yyyyMM as numbers keeps the month loop correct across year ends, since
                ' 202412 < 202501.
                ano_mes_inicial = CLng(datavenc.ToString("yyyyMM"))
                ano_mes_final = CLng(datapag.ToString("yyyyMM"))

                While ano_mes_inicial <= ano_mes_final
                    Mes_tratado = CLng(Strings.Right(ano_mes_inicial, 2))
                    Ano_tratado = CLng(Strings.Left(ano_mes_inicial, 4))
                    indice_cm_percentual = ModuloGlobal.IndiceCMDia(Mes_tratado, Ano_tratado, True)

                    ' Each month gets its share of days. For due 01-25 and paid 03-10 in 2024, the
                    ' split is January 31 − 25 = 6, February 29 and March 10, which adds up to 45.
                    ' When both dates fall in the same month, the count is the payment day minus
                    ' the due day.
                    If Mes_tratado = datavenc.Month And Ano_tratado = datavenc.Year And (Not (datapag.Month = datavenc.Month And datapag.Year = datavenc.Year)) Then
                        dias_mes_atual = Date.DaysInMonth(Ano_tratado, Mes_tratado) - datavenc.Day
                    ElseIf Mes_tratado = datavenc.Month And Ano_tratado = datavenc.Year And datapag.Month = datavenc.Month And datapag.Year = datavenc.Year Then
                        dias_mes_atual = datapag.Day - datavenc.Day
                    ElseIf Mes_tratado = datapag.Month And Ano_tratado = datapag.Year Then
                        dias_mes_atual = datapag.Day
                    Else
                        dias_mes_atual = Date.DaysInMonth(Ano_tratado, Mes_tratado)
                    End If

                    collection.Add((ano_mes_inicial, dias_mes_atual, indice_cm_percentual, Mes_tratado, Ano_tratado))

                    ' Stepping through a real date handles the year rollover, so 202412 is
                    ' followed by 202501 rather than 202413.
                    ano_mes_inicial = New Date(Ano_tratado, Mes_tratado, 1).AddMonths(1).ToString("yyyyMM")
                End While

                ' The walk covers due date through payment date inclusive. It counts only holidays
                ' that fall on a weekday, so a holiday on a weekend is not subtracted.
                data_percorrer = datavenc
                While Not data_percorrer > datapag
                    If Not Weekday(data_percorrer, FirstDayOfWeek.Sunday) = 7 And Not Weekday(data_percorrer, FirstDayOfWeek.Sunday) = 1 Then
                        If ModuloGlobal.VerificaFeriado(data_percorrer) Then
                            contador_feriado += 1
                        End If
                    End If

                    data_percorrer = data_percorrer.AddDays(1)
                End While
                dias_em_atraso -= contador_feriado

                If dias_em_atraso > 0 Then
                    ' This is a grace rule: a bill due on Saturday and paid fewer than 3 days
                    ' late, or due on Sunday and paid fewer than 2 days late, gets no charge. In
                    ' practice, payment by the following Monday is on time.
                    If (dias_em_atraso < 3 And dias_da_semana = 7) Or (dias_em_atraso < 2 And dias_da_semana = 1) Then
                    Else
                        ' A bill due on a holiday and paid by the next business day skips the
                        ' insert entirely.
                        If VerificaFeriado(datavenc) And datapag <= ProximoDiaUtil(datavenc) Then GoTo prox_resgistro
                        ' The fine is a flat share of the base, so 0.02 × 115 = 2.30.
                        vlrmulta = percentual_multa * valtot

                        For Each item In collection
                            ' Correction is prorated by day within each month. With an index of
                            ' 0.5%, a 30-day month with 10 counted days and a base of 100, it adds
                            ' 0.005 / 30 × 10 × 100 ≈ 0.1667.
                            vlrcm += (item.Item3 / 100) / Date.DaysInMonth(item.Item5, item.Item4) * item.Item2 * valtot
                            ' Interest uses the same daily proration: 0.01 / 30 × 10 × 100 ≈
                            ' 0.3333 for 10 days of a 30-day month.
                            vlrjuros += (percentual_juros / Date.DaysInMonth(item.Item5, item.Item4)) * item.Item2 * valtot
                        Next

                        sql = ""
                        sql &= " INSERT INTO `multajuros` "
                        sql &= String.Format(" SET `zona`         = '{0}', ", "001") & vbNewLine
                        sql &= String.Format("     `livro`        = '{0}', ", "26") & vbNewLine
                        sql &= String.Format("     `conta`        = '{0}', ", "000097") & vbNewLine
                        sql &= String.Format("     `numnf`        = '{0}', ", numeroNF) & vbNewLine
                        sql &= String.Format("     `mesano`       = '{0}', ", mesanoNF) & vbNewLine
                        sql &= String.Format("     `diasatraso`   = '{0}', ", dias_em_atraso) & vbNewLine
                        ' Values are rounded to cents, and any comma decimal separator from the
                        ' current culture is replaced by a dot for the SQL literal.
                        sql &= String.Format("     `vlrmulta`     = '{0}', ", Math.Round(vlrmulta, 2).ToString.Replace(",", ".")) & vbNewLine
                        sql &= String.Format("     `vlrjuros`     = '{0}', ", Math.Round(vlrjuros, 2).ToString.Replace(",", ".")) & vbNewLine
                        sql &= String.Format("     `vlrcm`        = '{0}', ", Math.Round(vlrcm, 2).ToString.Replace(",", ".")) & vbNewLine
                        sql &= "     `cobrado`      = 'N', " & vbNewLine
                        ' Each new row is stamped with the reference billing month and marked as
                        ' not yet charged ('N').
                        sql &= String.Format("     `mesano_fatur` = '{0}', ", mesano_referencia) & vbNewLine
                        sql &= "     `dat_processo`  = current_date, " & vbNewLine
                        sql &= String.Format("     `cons_id`      = '{0}', ", cons_id_tratativa) & vbNewLine
                        sql &= String.Format("     `unid_id`      = '{0}'; ", unid_id_tratativa) & vbNewLine

                        entidadeAtualizaBancoDados.QUERY_NAME = sql
                        repositorioAtualizaBancoDados.Execute(entidadeAtualizaBancoDados)
                    End If
prox_resgistro:
                Else
                End If
            Next
        End If

        sql = ""
        ' This selects the non-exempt rows of this consumer and unit that are still uncharged, or
        ' that were charged in the reference month, along with the bill's billing month.
        sql &= " SELECT `multajuros`.`codigo`, " & vbNewLine
        sql &= "        `multajuros`.`zona`, " & vbNewLine
        sql &= "        `multajuros`.`livro`, " & vbNewLine
        sql &= "        `multajuros`.`conta`, " & vbNewLine
        sql &= "        `multajuros`.`cons_id`, " & vbNewLine
        sql &= "        `multajuros`.`unid_id`, " & vbNewLine
        sql &= "        `multajuros`.`numnf`, " & vbNewLine
        sql &= "        `multajuros`.`mesano`, " & vbNewLine
        sql &= "        `multajuros`.`diasatraso`, " & vbNewLine
        sql &= "        `multajuros`.`vlrmulta`, " & vbNewLine
        sql &= "        `multajuros`.`vlrjuros`, " & vbNewLine
        sql &= "        `multajuros`.`vlrcm`, " & vbNewLine
        sql &= "        `multajuros`.`cobrado`, " & vbNewLine
        sql &= "        `multajuros`.`isento`, " & vbNewLine
        sql &= "        `multajuros`.`dat_processo`," & vbNewLine
        sql &= "        `multajuros`.`mesano_fatur`, " & vbNewLine
        sql &= "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'), '%Y%m%d'),'%m/%Y') AS `anomes_fat` " & vbNewLine
        sql &= " FROM `multajuros` " & vbNewLine
        sql &= " LEFT JOIN `nf` ON `nf`.`numnf` = `multajuros`.`numnf` And `nf`.`mesano` = `multajuros`.`mesano` " & vbNewLine
        sql &= String.Format(" WHERE `multajuros`.`cons_id` = '{0}'", cons_id_tratativa) & vbNewLine
        sql &= String.Format("   AND `multajuros`.`unid_id` = '{0}'", unid_id_tratativa) & vbNewLine
        sql &= String.Format("   AND (`multajuros`.`cobrado` = 'N' OR (`multajuros`.`cobrado` = 'S' AND `multajuros`.`mesano_fatur` = '{0}'))", mesano_referencia) & vbNewLine
        sql &= "   AND `multajuros`.`isento`  = 0" & vbNewLine

        entidadeAtualizaBancoDados.QUERY_NAME = sql
        dtfatura = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
    End Sub

    ''' <summary>
    ''' Returns the first date on or after the given date that is neither a holiday nor a Saturday
    ''' or Sunday. A business day is returned unchanged.
    ''' </summary>
    Private Function ProximoDiaUtil(data_vencimento As Date) As Date
        Dim Diasemana As Integer() = {1, 7}

        ' For example, a Saturday followed by a Monday holiday moves on to Tuesday.
        While VerificaFeriado(data_vencimento) OrElse Diasemana.Contains(Weekday(data_vencimento, FirstDayOfWeek.Sunday))
            data_vencimento = data_vencimento.AddDays(1)
        End While

        Return data_vencimento
    End Function

    ''' <summary>
    ''' Looks up one bill by number and billing month and generates a SICOOB Pix for it when the
    ''' checks below pass.
    ''' </summary>
    Private Sub AtualizarPix(NUMNF As String, ANOMES_FAT As String)

        Dim NOME_BANCO As String
        Dim MESANO_BASE As String
        Dim SQL As String
        Dim objDataCamposFatura As Object
        Dim ds As Object

        'Seleção dos Parametros --------------------------------------------------------------------------------------------------------
        Dim entidadeConfiguracoes As entidadeConfiguracoes
        Dim repositorioConfiguracoes As repositorioConfiguracoes
        Dim resultConfiguracoes As Object
        Dim AddDebitoAutomatico As Object
        '---------------------------------------------------------------------------------------------------------------------------------

        'Conjunto de objetos para montar o resultado dos dados --------------------------------------------------------------------------
        Dim entidadeBanco As entidadeBanco

        Dim NumeroBanco As String

        Dim entidadeNfTransicao As entidadeNfTransicao
        Dim repositorioNfTransicao As repositorioNfTransicao

        Dim entidadeNfTransicaoPix As entidadeNfTransicaoPix
        Dim repositorioNfTransicaoPix As repositorioNfTransicaoPix
        Dim resultNfTransicaoPix As Object
        '---------------------------------------------------------------------------------------------------------------------------------
        Try
            entidadeConfiguracoes = New entidadeConfiguracoes
            repositorioConfiguracoes = New repositorioConfiguracoes
            entidadeBanco = New entidadeBanco
            entidadeNfTransicao = New entidadeNfTransicao
            repositorioNfTransicao = New repositorioNfTransicao
            entidadeNfTransicaoPix = New entidadeNfTransicaoPix
            repositorioNfTransicaoPix = New repositorioNfTransicaoPix

            'Preparar pesquisa NF----------------------------------------------------------------------------------------------------------
            '-- Seleção de Parâmetros ----------------------------------------------------------------------------------------------------
            entidadeConfiguracoes.NOME = "gerar.debitoautomatico.pix"
            resultConfiguracoes = repositorioConfiguracoes.Select(entidadeConfiguracoes)

            ' Pix for automatic-debit bills is allowed only when the configuration entry exists.
            ' If the entry is absent, ds is "N".
            AddDebitoAutomatico = IIf(resultConfiguracoes.Count <> 0, True, False)
            ds = IIf(AddDebitoAutomatico = True, Trim(GetConfig("gerar.debitoautomatico.pix", Nothing, Nothing, "")), "N")
            '------------------------------------------------------------------------------------------------------------------------------

            SQL = String.Empty
            ' These filter fragments are handed to SelectOthersTables_3 through TA. The values are
            ' inserted without quotes, so they are compared as numbers.
            SQL &= String.Format(" AND FATURAS.NUMNF = {0}", NUMNF) & vbNewLine
            SQL &= String.Format(" AND FATURAS.ANOMES_FAT = {0}", ANOMES_FAT) & vbNewLine

            entidadeNfTransicao.TA = SQL

            objDataCamposFatura = repositorioNfTransicao.SelectOthersTables_3(entidadeNfTransicao)
            'FIM DA PESQUISA DA NF DO CONSUMIDOR-----------------------------------------------

            If Not objDataCamposFatura.Count = 0 Then

                For Each resultNfTransicaoBoleto As entidadeNfTransicao In objDataCamposFatura

                    ' When ds is "N", bills that have both an agency and a checking account are
                    ' skipped, which excludes automatic-debit bills.
                    If ds = "N" Then
                        Dim AGENCIA As String = IIf(IsDBNull(resultNfTransicaoBoleto.AGENCIA) = True, String.Empty, resultNfTransicaoBoleto.AGENCIA)
                        Dim CONTA_CORRENTE As String = IIf(IsDBNull(resultNfTransicaoBoleto.CONTA_CORRENTE) = True, String.Empty, resultNfTransicaoBoleto.CONTA_CORRENTE)

                        If Not String.IsNullOrEmpty(AGENCIA) And Not String.IsNullOrEmpty(CONTA_CORRENTE) Then Continue For
                    End If

                    entidadeNfTransicaoPix.MESANO = IIf(IsDBNull(resultNfTransicaoBoleto.MESANO) = True, "", resultNfTransicaoBoleto.MESANO)
                    ' Only bills that already have a matching group "B" Pix transition row are
                    ' processed.
                    entidadeNfTransicaoPix.GRUPO = "B"
                    entidadeNfTransicaoPix.NUMNF = IIf(IsDBNull(resultNfTransicaoBoleto.NUMNF) = True, 0, resultNfTransicaoBoleto.NUMNF)

                    resultNfTransicaoPix = repositorioNfTransicaoPix.Select(entidadeNfTransicaoPix)

                    If Not resultNfTransicaoPix.Count = 0 Then
                        ' Bills with a zero or negative total are left untouched.
                        If resultNfTransicaoBoleto.VALORTOT > 0 Then
                            NOME_BANCO = IIf(IsDBNull(resultNfTransicaoBoleto.BANCO_FATUR) = True, String.Empty, resultNfTransicaoBoleto.BANCO_FATUR)

                            '--Seleção do Banco---------------------------------------------------------------------------------------------------------
                            entidadeBanco.BAN_ID = Convert.ToInt32(NOME_BANCO)
                            ' BANCO_FATUR holds a bank id. If it is empty, Convert.ToInt32 throws
                            ' and the Catch ends the method.
                            entidadeBanco = CarregaDadosBanco(entidadeBanco)

                            NumeroBanco = entidadeBanco.NRBCO

                            ' Maps the bank's numeric code to a display name. Unlisted codes
                            ' produce an empty name.
                            Select Case NumeroBanco
                                Case "756"
                                    NOME_BANCO = "SICOOB"
                                Case "001"
                                    NOME_BANCO = "BANCO DO BRASIL"
                                Case "104"
                                    NOME_BANCO = "CAIXA ECONOMICA"
                                Case "237"
                                    NOME_BANCO = "BRADESCO"
                                Case Else
                                    NOME_BANCO = String.Empty
                            End Select

                            ' Only SICOOB generates a Pix. Any other bank leaves the whole method,
                            ' so the remaining bills in the loop are not processed.
                            If NOME_BANCO = "SICOOB" Then
                                GerarPix(resultNfTransicaoBoleto, NOME_BANCO, entidadeBanco, "B")
                            Else
                                Exit Sub
                            End If
                            '----------------------------------------------------------------------------------------------------------------------------
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any exception raised above ends the method; nothing is rethrown or shown to the
            ' user.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs the full fine and interest recalculation for the fixed consumer and unit.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MultaJuros()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The numeric arguments are converted implicitly to the String parameters: bill 1198569
        ' and billing month 202509.
        AtualizarPix(1198569, 202509)
    End Sub

End Class
