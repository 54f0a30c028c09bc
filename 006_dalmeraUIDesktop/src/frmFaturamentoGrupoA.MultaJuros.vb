' Computes a late-payment fine, prorated interest and monetary correction for a consumer unit's
' invoices that were paid after their due date, stores them in the multajuros table and attaches
' the pending ones to the invoice being built. It also fills that invoice's public-body tax
' withholdings. MultaJuros works in three steps: it clears earlier rows for invoices already cited
' in the current month's nftransicao entry, inserts a row for each late-paid invoice that has
' none, and then reads back every row not yet charged. The steps share the form's lngConsId,
' lngUnidId, faturamento_aberto, faturamento_atual, objDB and repDB, setting objDB.QUERY_NAME
' before each call. TextoSql escapes every text value placed in those SQL literals, and
' ProximoDiaUtil supplies the holiday grace check.
Imports dalmera.DB
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports System.Runtime.Serialization.Formatters.Binary
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.Facade
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL.RegraNegocio
Imports dalmera.Util
Imports dalmera.SuiteClient
Imports Newtonsoft.Json
Imports GemBox.Spreadsheet
Imports MetroFramework
Imports System.Data.OleDb
Imports MailKit.Net.Imap
Imports MailKit.Security
Imports MimeKit
Imports MailKit

Partial Public Class frmFaturamentoGrupoA
    Inherits Form

    ''' <summary>
    ''' Works on the entity by reference and ends by replacing entidade.MultaJurosCorrecao, so any
    ''' list set on it earlier is discarded.
    ''' </summary>
    Private Sub MultaJuros(ByRef entidade As entidadeFaturaNova)

        Dim strQuery As String
        Dim numnfMulta As String
        Dim mesanoMulta As String

        ' The configured fine percentage becomes a fraction, so a setting of 2 gives 0.02.
        Dim perc_multa As Double = CDbl(moduleGlobal.GetConfig("multa", Nothing, Nothing, "")) / 100
        ' The configured rate is treated as yearly and turned into a monthly fraction, so a
        ' setting of 12 gives 0.01.
        Dim perc_juros As Double = CDbl(moduleGlobal.GetConfig("percentual.juros", Nothing, Nothing, "")) / 12 / 100

        Dim strNumNF As String
        Dim strMesAno As String
        Dim strAnoMesFatur As String
        Dim dataPagamento As DateTime
        Dim dataVencimento As DateTime

        Dim dVlrIP As Double
        Dim dVlrConv As Double
        Dim dVlr_M As Double
        Dim dVlr_J As Double
        Dim dVlr_Correcao As Double
        Dim dVlr_Isento As Double
        Dim dVlr_Total As Double

        Dim difDias As Long
        Dim diaSemanaVencimento As Long
        Dim ano_mes As Long
        Dim ano_mes_dif As Long

        Dim mes As Long
        Dim ano As Long

        Dim _dblPercentual As Double
        Dim _dblDiasEfetivo As Long
        Dim numFeriados As Long

        ' Holds one entry per calendar month between the due date and the payment date: the yyyyMM
        ' key, the counted days, the correction index, then the month and the year.
        Dim dsValorRateado As List(Of (String, Long, Double, Long, Long)) '(ano_mes,dias,perc)
        dsValorRateado = New List(Of (String, Long, Double, Long, Long))

        Dim valorCM As Double
        Dim valorMulta As Double
        Dim valorJuros As Double

        'deleta multa/juros de possíveis tabelas geradas anteriormente
        Dim rep As New repositorioMultaJuros

        strQuery = ""
        ' Takes the text after the last '$' of the item and strips the characters listed in the
        ' bracket class; the first space-separated word is read as the invoice number and the last
        ' as its month/year.
        strQuery += " SELECT UPPER(Trim(REGEXP_REPLACE(SUBSTRING_INDEX(`multa_juros`.`item_linha`, '$', -1), '[(FATURA)]', ''))) AS `referencia_multa`, " & vbCrLf
        strQuery += "        SUBSTRING_INDEX(UPPER(Trim(REGEXP_REPLACE(SUBSTRING_INDEX(`multa_juros`.`item_linha`, '$', -1), '[(FATURA)]', ''))), ' ', 1) AS `numnf_multa`, " & vbCrLf
        strQuery += "        SUBSTRING_INDEX(UPPER(Trim(REGEXP_REPLACE(SUBSTRING_INDEX(`multa_juros`.`item_linha`, '$', -1), '[(FATURA)]', ''))), ' ', -1) AS `mesano_multa` " & vbCrLf
        strQuery += " FROM ( SELECT SUBSTRING_INDEX(SUBSTRING_INDEX(`itensServ`, ';', `n`), ';', -1) AS `item_linha`" & vbCrLf
        strQuery += "        FROM `nftransicao`" & vbCrLf
        ' Joining to numbers_aux yields one row per ';'-separated item of itensServ, because the
        ' count of separators plus one bounds n.
        strQuery += "        LEFT JOIN `numbers_aux` ON CHAR_LENGTH(`itensServ`) - CHAR_LENGTH(REPLACE(`itensServ`, ';', '')) >= n - 1" & vbCrLf
        strQuery += String.Format("        WHERE `cons_id` = '{0}' ", lngConsId) & vbCrLf
        strQuery += String.Format("          AND `unid_id` = '{0}' ", lngUnidId) & vbCrLf
        strQuery += String.Format("          AND `mesano` = '{0}' ", TextoSql(faturamento_aberto)) & vbCrLf
        strQuery += "          AND `fatura_complementar` = 0 " & vbCrLf
        ' Only the fine item code is kept, so the cleanup below touches only invoices whose fine
        ' is already cited in this month's entry.
        strQuery += " HAVING SUBSTRING(`item_linha`, 1, 10) IN ('9080000061')) `multa_juros`" & vbCrLf

        objDB.QUERY_NAME = strQuery

        Dim dt2 As DataTable = repDB.Consultar(objDB)

        If dt2.Rows.Count Then
            For Each Row2 As DataRow In dt2.Rows
                ' A null number becomes 0, which the delete below then matches as the text '0'.
                numnfMulta = IIf(IsDBNull(Row2("numnf_multa")), 0, Row2("numnf_multa"))
                mesanoMulta = IIf(IsDBNull(Row2("mesano_multa")), "", Row2("mesano_multa"))

                ' When mesano_mais_um is set, the month is moved forward by one, e.g. 05/2024
                ' becomes 06/2024, before it is used as the key.
                mesanoMulta = If(mesano_mais_um, Convert.ToDateTime(mesanoMulta).AddMonths(1).ToString("MM/yyyy"), mesanoMulta)

                ' Rows marked isento are never deleted here, so exemptions survive a rerun of
                ' billing.
                strQuery = String.Format(" DELETE FROM `multajuros` WHERE `cons_id` = '{0}' AND `unid_id` = '{1}' AND `mesano` = '{2}' AND `numnf` = '{3}' AND `isento` = 0; ", lngConsId, lngUnidId, TextoSql(mesanoMulta), TextoSql(numnfMulta))
                objDB.QUERY_NAME = strQuery

                repDB.Execute(objDB)
            Next
        End If

        strQuery = ""
        strQuery += " SELECT `nf`.`numnf`, " & vbCrLf
        strQuery += "        `nf`.`mesano`, " & vbCrLf
        strQuery += "        `nf`.`datavenc`, " & vbCrLf
        strQuery += "        `nf`.`datapag`, " & vbCrLf
        strQuery += "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'), '%Y%m%d'),'%m/%Y') AS `anomes_fat`, " & vbCrLf
        strQuery += "        BUSCAVALORITEM(`nf`.`itensserv`, '0301000003') AS `iluminacao_publica`, " & vbCrLf
        strQuery += "        BUSCAVALORITEM(`nf`.`itensserv`, '903000')     AS `convenios`, " & vbCrLf
        strQuery += "        BUSCAVALORITEM(`nf`.`itensserv`, '9080000061') AS `multa`, " & vbCrLf
        strQuery += "        BUSCAVALORITEM(`nf`.`itensserv`, '9080000066') AS `juros`, " & vbCrLf
        strQuery += "        BUSCAVALORITEM(`nf`.`itensserv`, '9080000067') AS `correcao`, " & vbCrLf
        ' The exempt amount is every item under the 9080 prefix minus the fine, interest and
        ' correction items.
        strQuery += "        BUSCAVALORITEM(`nf`.`itensserv`, '9080') - BUSCAVALORITEM(`nf`.`itensserv`, '9080000061') - BUSCAVALORITEM(`nf`.`itensserv`, '9080000066') - BUSCAVALORITEM(`nf`.`itensserv`, '9080000067') AS `isento`, " & vbCrLf
        strQuery += "        `nf`.`valortot`                                AS `total` " & vbCrLf
        strQuery += " FROM `nf` " & vbCrLf
        ' This LEFT JOIN, together with the IS NULL test below, keeps only invoices that have no
        ' multajuros row yet, so a rerun does not insert duplicates.
        strQuery += " LEFT JOIN `multajuros` ON `nf`.`numnf` = `multajuros`.`numnf` AND `nf`.`mesano` = `multajuros`.`mesano` " & vbCrLf
        strQuery += " WHERE `nf`.`flgst` = 'P' " & vbCrLf
        strQuery += "   AND `nf`.`datapag` > `datavenc` " & vbCrLf
        strQuery += String.Format("   AND `nf`.`cons_id` = '{0}' ", lngConsId) & vbCrLf
        strQuery += String.Format("   AND `nf`.`unid_id` = '{0}' ", lngUnidId) & vbCrLf

        ' The payment window runs from one month before the current billing month to the invoice
        ' emission date.
        strQuery += String.Format("   AND `nf`.`datapag` BETWEEN '{0}' AND '{1}' ", CDate(faturamento_atual).AddMonths(-1).ToString("yyyy-MM-dd"), CDate(entidade.data_emissao).ToString("yyyy-MM-dd")) & vbCrLf
        strQuery += "   AND `multajuros`.`codigo` IS NULL  " & vbCrLf

        objDB.QUERY_NAME = strQuery

        Dim dt As DataTable = repDB.Consultar2(objDB)

        If dt.Rows.Count > 0 Then

            For Each Row As DataRow In dt.Rows

                ' The totals are reset for each invoice because the variables are declared once,
                ' outside the loop.
                valorCM = 0
                valorMulta = 0
                valorJuros = 0
                numFeriados = 0
                dsValorRateado.Clear()

                strNumNF = IIf(IsDBNull(Row("numnf")), "", Row("numnf"))
                strMesAno = IIf(IsDBNull(Row("mesano")), "", Row("mesano"))
                strAnoMesFatur = IIf(IsDBNull(Row("anomes_fat")), "", Row("anomes_fat"))
                ' A missing date falls back to 01/01/1900; the query already requires datapag to
                ' be later than datavenc.
                dataPagamento = IIf(IsDBNull(Row("datapag")), CDate("01/01/1900"), Row("datapag"))
                dataVencimento = IIf(IsDBNull(Row("datavenc")), CDate("01/01/1900"), Row("datavenc"))

                dVlrIP = IIf(IsDBNull(Row("iluminacao_publica")), 0, Row("iluminacao_publica"))
                dVlrConv = IIf(IsDBNull(Row("convenios")), 0, Row("convenios"))
                dVlr_M = IIf(IsDBNull(Row("multa")), 0, Row("multa"))
                dVlr_J = IIf(IsDBNull(Row("juros")), 0, Row("juros"))
                dVlr_Correcao = IIf(IsDBNull(Row("correcao")), 0, Row("correcao"))
                dVlr_Isento = IIf(IsDBNull(Row("isento")), 0, Row("isento"))
                dVlr_Total = IIf(IsDBNull(Row("total")), 0, Row("total"))

                ' The base for all three charges is the invoice total without public lighting,
                ' agreements, earlier fine, interest, correction or exempt items. It is floored at
                ' zero below.
                If dVlr_Total > 0 Then
                    dVlr_Total -= (dVlrIP + dVlrConv + dVlr_M + dVlr_J + dVlr_Correcao + dVlr_Isento)
                End If

                If dVlr_Total < 0 Then
                    dVlr_Total = 0
                End If

                ' Counts calendar days late; holidays are subtracted further down.
                difDias = DateDiff("d", dataVencimento, dataPagamento)
                diaSemanaVencimento = Weekday(dataVencimento)

                ano_mes = dataVencimento.ToString("yyyyMM")
                ano_mes_dif = dataPagamento.ToString("yyyyMM")

                ' The yyyyMM value is held as a number so that months compare in order. For
                ' example, due 20 Jan 2024 and paid 5 Mar 2024 gives Jan 11 days, Feb 29 days and
                ' Mar 5 days.
                While ano_mes <= ano_mes_dif
                    mes = Strings.Right(ano_mes, 2)
                    ano = Strings.Left(ano_mes, 4)

                    _dblPercentual = ModuloGlobal.IndiceCMDia(mes, ano, True)

                    ' If the payment falls in a later month, the due month counts only the days
                    ' after the due day (31 - 20 = 11 in the example).
                    If (mes = dataVencimento.Month) And (ano = dataVencimento.Year) And (dataPagamento.Month <> dataVencimento.Month Or dataPagamento.Year <> dataVencimento.Year) Then
                        _dblDiasEfetivo = System.DateTime.DaysInMonth(ano, mes) - dataVencimento.Day
                    ElseIf (mes = dataVencimento.Month) And (ano = dataVencimento.Year) And (dataPagamento.Month = dataVencimento.Month) And (dataPagamento.Year = dataVencimento.Year) Then
                        ' If payment and due date are in the same month, only the gap between the
                        ' two days counts.
                        _dblDiasEfetivo = dataPagamento.Day - dataVencimento.Day
                    ElseIf (mes = dataPagamento.Month) And (ano = dataPagamento.Year) Then
                        ' In the payment month, days are counted up to the payment day.
                        _dblDiasEfetivo = dataPagamento.Day
                    Else
                        ' A month strictly between the two dates counts in full.
                        _dblDiasEfetivo = System.DateTime.DaysInMonth(ano, mes)
                    End If

                    dsValorRateado.Add((ano_mes, _dblDiasEfetivo, _dblPercentual, mes, ano))

                    ' Steps to the next month through DateTime, so December rolls over into
                    ' January of the next year.
                    ano_mes = New DateTime(ano, mes, 1).AddMonths(1).ToString("yyyyMM")
                End While

                ' Walks every day from the due date through the payment date inclusive.
                Dim dia As Date = CDate(dataVencimento)

                While dia <= CDate(dataPagamento)

                    ' 7 and 1 are Saturday and Sunday. Holidays on weekends are not counted.
                    If Weekday(dia, FirstDayOfWeek.Sunday) <> 7 And Weekday(dia, FirstDayOfWeek.Sunday) <> 1 Then
                        ' A holiday is counted only when it falls on a weekday, because weekend
                        ' days are already excluded.
                        If ModuloGlobal.VerificaFeriado(dia) Then
                            numFeriados += 1
                        End If
                    End If

                    dia = dia.AddDays(1)
                End While

                ' The net delay is used for the grace checks and stored as diasatraso; the
                ' proration below still uses calendar days.
                difDias -= numFeriados

                If difDias > 0 Then
                    ' In VB And binds tighter than Or, so a Saturday due date allows up to 2 days
                    ' and a Sunday due date up to 1 day before charging. A holiday due date paid
                    ' by the next business day is also skipped.
                    If difDias < 3 And diaSemanaVencimento = 7 Or difDias < 2 And diaSemanaVencimento = 1 Then
                        Continue For
                    ElseIf ModuloGlobal.VerificaFeriado(dataVencimento) And dataPagamento <= ProximoDiaUtil(dataVencimento) Then
                        Continue For
                    End If

                    ' The fine is a flat fraction of the base, whatever the length of the delay.
                    valorMulta = perc_multa * dVlr_Total

                    For Each rateio As (String, Long, Double, Long, Long) In dsValorRateado
                        ' Each month adds its index in percent, prorated by days. With an index of
                        ' 0.5, 15 of 30 days and a base of 100, this gives 0.005 / 30 × 15 × 100 =
                        ' 0.25.
                        valorCM += (rateio.Item3 / 100 / Date.DaysInMonth(rateio.Item5, rateio.Item4)) * rateio.Item2 * dVlr_Total
                        ' Interest uses the same monthly rate for every month, prorated by days.
                        ' With a rate of 0.01, 15 of 30 days and a base of 100, this gives 0.5.
                        valorJuros += (perc_juros / Date.DaysInMonth(rateio.Item5, rateio.Item4)) * rateio.Item2 * dVlr_Total
                    Next

                    strQuery = ""

                    strQuery += " INSERT INTO `multajuros` "
                    strQuery += String.Format(" SET `zona`         = '{0}', ", TextoSql(entidade.zona)) & vbCrLf
                    strQuery += String.Format("     `livro`        = '{0}', ", TextoSql(entidade.livro)) & vbCrLf
                    strQuery += String.Format("     `conta`        = '{0}', ", TextoSql(entidade.conta)) & vbCrLf
                    strQuery += String.Format("     `numnf`        = '{0}', ", TextoSql(strNumNF)) & vbCrLf
                    strQuery += String.Format("     `mesano`       = '{0}', ", TextoSql(strMesAno)) & vbCrLf
                    strQuery += String.Format("     `diasatraso`   = '{0}', ", difDias) & vbCrLf
                    ' Commas are replaced with dots so the decimal literal stays valid when the
                    ' culture uses a comma separator.
                    strQuery += String.Format("     `vlrmulta`     = '{0}', ", Math.Round(valorMulta, 2).ToString.Replace(",", ".")) & vbCrLf
                    strQuery += String.Format("     `vlrjuros`     = '{0}', ", Math.Round(valorJuros, 2).ToString.Replace(",", ".")) & vbCrLf
                    strQuery += String.Format("     `vlrcm`        = '{0}', ", Math.Round(valorCM, 2).ToString.Replace(",", ".")) & vbCrLf
                    ' New rows start as not charged and are tagged with the current billing month.
                    strQuery += "     `cobrado`      = 'N', " & vbCrLf
                    strQuery += String.Format("     `mesano_fatur` = '{0}', ", TextoSql(faturamento_atual)) & vbCrLf
                    strQuery += "     `dat_processo`  = current_date, " & vbCrLf
                    strQuery += String.Format("     `cons_id`      = '{0}', ", lngConsId) & vbCrLf
                    strQuery += String.Format("     `unid_id`      = '{0}'; ", lngUnidId) & vbCrLf

                    objDB.QUERY_NAME = strQuery

                    repDB.Execute(objDB)

                End If
            Next
        End If

        strQuery = ""
        strQuery += " SELECT `multajuros`.`codigo`, " & vbCrLf
        strQuery += "        `multajuros`.`zona`, " & vbCrLf
        strQuery += "        `multajuros`.`livro`, " & vbCrLf
        strQuery += "        `multajuros`.`conta`, " & vbCrLf
        strQuery += "        `multajuros`.`cons_id`, " & vbCrLf
        strQuery += "        `multajuros`.`unid_id`, " & vbCrLf
        strQuery += "        `multajuros`.`numnf`, " & vbCrLf
        strQuery += "        `multajuros`.`mesano`, " & vbCrLf
        strQuery += "        `multajuros`.`diasatraso`, " & vbCrLf
        strQuery += "        `multajuros`.`vlrmulta`, " & vbCrLf
        strQuery += "        `multajuros`.`vlrjuros`, " & vbCrLf
        strQuery += "        `multajuros`.`vlrcm`, " & vbCrLf
        strQuery += "        `multajuros`.`cobrado`, " & vbCrLf
        strQuery += "        `multajuros`.`isento`, " & vbCrLf
        strQuery += "        `multajuros`.`dat_processo`," & vbCrLf
        strQuery += "        `multajuros`.`mesano_fatur`, " & vbCrLf
        strQuery += "        DATE_FORMAT(STR_TO_DATE(CONCAT(`nf`.`anomes_fat`,'01'), '%Y%m%d'),'%m/%Y') AS `anomes_fat` " & vbCrLf
        strQuery += " FROM `multajuros` " & vbCrLf
        strQuery += " LEFT JOIN `nf` ON `nf`.`numnf` = `multajuros`.`numnf` And `nf`.`mesano` = `multajuros`.`mesano` " & vbCrLf
        strQuery += String.Format(" WHERE `multajuros`.`cons_id` = '{0}'", lngConsId) & vbCrLf
        strQuery += String.Format("   AND `multajuros`.`unid_id` = '{0}'", lngUnidId) & vbCrLf
        ' Loads rows still not charged, plus rows already charged in this same billing month, so
        ' rebuilding this month's invoice includes them again.
        strQuery += String.Format("   AND (`multajuros`.`cobrado` = 'N' OR (`multajuros`.`cobrado` = 'S' AND `multajuros`.`mesano_fatur` = '{0}'))", TextoSql(faturamento_atual)) & vbCrLf
        strQuery += "   AND `multajuros`.`isento`  = 0" & vbCrLf

        objDB.QUERY_NAME = strQuery

        dt = repDB.Consultar(objDB)

        ' Maps the columns to entidadeMultaJuros objects through ConvertDataTable.
        entidade.MultaJurosCorrecao = regraNegocioGlobal.ConvertDataTable(Of entidadeMultaJuros)(dt)

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted MySQL literal;
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the date itself when it is already a business day. Otherwise it moves forward one
    ''' day at a time past weekends (1 is Sunday, 7 is Saturday) and holidays.
    ''' </summary>
    Private Function ProximoDiaUtil(ByVal data_vencimento As DateTime) As DateTime

        Dim NaoUtil() As Integer = {1, 7}

        ProximoDiaUtil = data_vencimento

        While ModuloGlobal.VerificaFeriado(ProximoDiaUtil) OrElse NaoUtil.Contains(Weekday(ProximoDiaUtil)) = True
            ProximoDiaUtil = ProximoDiaUtil.AddDays(1)
        End While

    End Function


    Private Sub RetencoesPoderPublico(ByRef entidade As entidadeFaturaNova)

        ' Each item's base is rounded before summing, so the total may differ from rounding the
        ' unrounded sum.
        Dim base_ret_pp As Object = entidade.itensFaturados.Sum(Function(x) Math.Round(x.base_retencao_pp, 2))
        Dim perc_irpj As Object = 1.2
        Dim perc_csll As Object = 1
        Dim perc_pis As Object = 0.65
        Dim perc_cofins As Object = 3

        ' The rates are percentages, so a base of 1000 gives IRPJ 12, CSLL 10, PIS 6.5 and COFINS
        ' 30.
        Dim valor_retencao_irpj As Object = base_ret_pp * (perc_irpj / 100)
        Dim valor_retencao_csll As Object = base_ret_pp * (perc_csll / 100)
        Dim valor_retencao_pis As Object = base_ret_pp * (perc_pis / 100)
        Dim valor_retencao_cofins As Object = base_ret_pp * (perc_cofins / 100)

        ' IRPJ is always set. The other three withholdings are written only for classes starting
        ' with 63; otherwise they keep whatever values they already had.
        entidade.valor_retencao_irpj = Math.Round(valor_retencao_irpj, 2)

        If Strings.Left(entidade.classe, 2) = "63" Then
            entidade.valor_retencao_csll = Math.Round(valor_retencao_csll, 2)
            entidade.valor_retencao_pis = Math.Round(valor_retencao_pis, 2)
            entidade.valor_retencao_cofins = Math.Round(valor_retencao_cofins, 2)
        End If

    End Sub

End Class
