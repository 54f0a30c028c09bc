' Loads the billing items for the current consumer unit and month from the database. It also
' computes the public-lighting charge and two sector charges, storing every result on the
' entidadeFaturaNova it receives. Each loader parses faturamento_atual ("MM/yyyy") into a date and
' builds a SQL string filtered by lngConsId and lngUnidId. It runs that SQL through the shared
' objDB/repDB pair and maps the rows into typed lists on the entity. Parcelamento also writes each
' returned installment back, so the same month can be billed again without losing it.
' IluminacaoPublica and the two charge methods read consumption and tariffs already on the entity,
' so those must be filled before they run.
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL.RegraNegocio

Imports dalmera.Util

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

#Region "Datasets"

#End Region

#Region "Busca informacoes no banco para montar os itens faturados"
    Private Sub Parcelamento(ByVal entidade As entidadeFaturaNova)
        Dim strQuery As String = ""
        Dim dt As DataTable
        Dim repParcelamento As New repositorioParcelamento

        ' ParseExact throws if faturamento_atual is not "MM/yyyy"; the result is day 1 of that
        ' month, and both the SQL filters and the ANOMES_FAT stamp below are derived from it.
        Dim dtm_faturamento As DateTime = DateTime.ParseExact(faturamento_atual, "MM/yyyy", Nothing)

        strQuery = ""
        strQuery += " SELECT `parcelamento`.`id`, " & vbCrLf
        strQuery += "        `parcelamento`.`zona`, " & vbCrLf
        strQuery += "        `parcelamento`.`livro`, " & vbCrLf
        strQuery += "        `parcelamento`.`conta`, " & vbCrLf
        strQuery += "        `parcelamento`.`cons_id`, " & vbCrLf
        strQuery += "        `parcelamento`.`unid_id`, " & vbCrLf
        strQuery += "        `parcelamento`.`codigo`, " & vbCrLf
        strQuery += "        `parcelamento`.`valor`, " & vbCrLf
        strQuery += "        `parcelamento`.`data_referencia`, " & vbCrLf
        strQuery += "        `parcelamento`.`id_parcela`, " & vbCrLf
        strQuery += "        `parcelamento`.`numero_parcela`, " & vbCrLf
        strQuery += "        `parcelamento`.`referencia`, " & vbCrLf
        strQuery += "        `parcelamento`.`dt_cadastro`, " & vbCrLf
        strQuery += "        `parcelamento`.`anomes_fat`, " & vbCrLf
        strQuery += "        `parcelamento`.`flg` " & vbCrLf
        strQuery += " FROM `parcelamento` " & vbCrLf
        strQuery += $" WHERE `cons_id` = '{lngConsId}' " & vbCrLf
        strQuery += $"   AND `unid_id` = '{lngUnidId}' " & vbCrLf
        ' Installments match only if their reference year and month equal the billing month.
        strQuery += $"   AND YEAR(`data_referencia`) = '{Year(dtm_faturamento)}' " & vbCrLf
        strQuery += $"   AND MONTH(`data_referencia`) = '{Month(dtm_faturamento)}' " & vbCrLf
        ' An installment is taken if it is unbilled (flag empty or null) or was already flagged P
        ' for this same year-month. Rebilling the month therefore picks the same rows again, while
        ' a row flagged for another month is skipped.
        strQuery += $"   AND ((`flg` = '' OR `flg` IS NULL) OR (FLG = 'P' AND `anomes_fat` = '{dtm_faturamento.ToString("yyyyMM")}')) " & vbCrLf

        Me.objDB.QUERY_NAME = strQuery

        dt = Me.repDB.Consultar(Me.objDB)

        entidade.Parcelamento = regraNegocioGlobal.ConvertDataTable(Of entidadeParcelamento)(dt)

        ' Each loaded installment is stamped with flag P and the billing year-month (for example
        ' "202503") and saved through repParcelamento, so the filter above still matches it on a
        ' rerun of this month.
        If entidade.Parcelamento.Count > 0 Then
            For Each _Parcelamento As entidadeParcelamento In entidade.Parcelamento
                _Parcelamento.ANOMES_FAT = dtm_faturamento.ToString("yyyyMM")
                _Parcelamento.FLG = "P"
                repParcelamento.Update(_Parcelamento)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills one of three lists from the same query: DescontosRetroativos when descontoCCEE is set,
    ''' otherwise Devolucoes when devolucao is set, otherwise Convenios. If both flags are true, the
    ''' rows go to DescontosRetroativos.
    ''' </summary>
    Private Sub Convenios(ByVal entidade As entidadeFaturaNova, Optional ByVal devolucao As Boolean = False, Optional ByVal descontoCCEE As Boolean = False)
        Dim strQuery As String = ""
        Dim dt As DataTable
        Dim repConvenios As New repositorioConvenios

        Dim dtm_faturamento As DateTime = DateTime.ParseExact(faturamento_atual, "MM/yyyy", Nothing)

        strQuery = ""
        strQuery += " SELECT `convenios`.`id`, " & vbCrLf
        strQuery += "        `convenios`.`zona`, " & vbCrLf
        strQuery += "        `convenios`.`livro`, " & vbCrLf
        strQuery += "        `convenios`.`conta`, " & vbCrLf
        strQuery += "        `convenios`.`cons_id`, " & vbCrLf
        strQuery += "        `convenios`.`unid_id`, " & vbCrLf
        strQuery += "        `convenios`.`sit`, " & vbCrLf
        strQuery += "        `convenios`.`convenio`, " & vbCrLf
        strQuery += "        `codigos`.`descri` AS `descricao`, " & vbCrLf
        strQuery += "        `codigos`.`codclass` AS `codclass`, " & vbCrLf
        strQuery += "        `convenios`.`ref`, " & vbCrLf
        strQuery += "        `convenios`.`dt_ini`, " & vbCrLf
        strQuery += "        `convenios`.`dt_fim`, " & vbCrLf
        strQuery += "        `convenios`.`valor` AS `valor` " & vbCrLf
        strQuery += " FROM `convenios` " & vbCrLf
        strQuery += " LEFT JOIN `codigos` ON `convenios`.`convenio` = `codigos`.`num` " & vbCrLf
        strQuery += $" WHERE `convenios`.`cons_id` = '{lngConsId}' " & vbCrLf
        strQuery += $"   AND `convenios`.`unid_id` = '{lngUnidId}' " & vbCrLf
        ' An agreement is active when day 1 of the billing month lies within dt_ini..dt_fim,
        ' inclusive at both ends.
        strQuery += $"   AND '{dtm_faturamento.ToString("yyyy-MM-dd")}' BETWEEN `convenios`.`dt_ini` AND `convenios`.`dt_fim` " & vbCrLf
        ' With devolucao the code must fall in the 9070000000–9070999999 range; without it that
        ' range is excluded, so ordinary agreements and refunds never overlap.
        strQuery += $"   AND `convenios`.`convenio` {If(devolucao, "", "NOT")} BETWEEN '9070000000' AND '9070999999' " & vbCrLf
        ' Paid agreements are included only when tied to this same invoice number and billing
        ' year-month, which keeps them on a reissued bill.
        strQuery += $"   AND (IFNULL(`convenios`.`sit`, '') IN ('Novo', 'Alterado') OR (IFNULL(`convenios`.`sit`, '') IN ('Pago') AND `numnf` = '{strNumNF}' AND `anomes_fat` = {strAnomesFat}))" & vbCrLf
        ' The ten listed codes are taken only when descontoCCEE is set and are excluded otherwise.
        strQuery += $"   AND `convenios`.`convenio` { If(descontoCCEE, "", "NOT")} IN ('0302020055', '0302020048', '0302020062', '0302020063', '0302020057', '0302020058', '0302020064', '0302020065', '0302020066', '0302020067')" & vbCrLf
        Me.objDB.QUERY_NAME = strQuery

        dt = Me.repDB.Consultar(Me.objDB)


        If descontoCCEE Then
            entidade.DescontosRetroativos = regraNegocioGlobal.ConvertDataTable(Of entidadeConvenios)(dt)
        Else
            If devolucao Then
                entidade.Devolucoes = regraNegocioGlobal.ConvertDataTable(Of entidadeConvenios)(dt)
            Else
                entidade.Convenios = regraNegocioGlobal.ConvertDataTable(Of entidadeConvenios)(dt)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads fees active on day 1 of the billing month, excluding Cancelado and Removido; a null
    ''' status counts as '' and is kept.
    ''' </summary>
    Private Sub Taxas(ByVal entidade As entidadeFaturaNova)
        Dim strQuery As String = ""
        Dim dt As DataTable
        Dim repTaxas As New repositorioTaxas

        Dim dtm_faturamento As DateTime = DateTime.ParseExact(faturamento_atual, "MM/yyyy", Nothing)

        strQuery = ""
        strQuery += " SELECT `taxas`.`zona`, " & vbCrLf
        strQuery += "        `taxas`.`livro`, " & vbCrLf
        strQuery += "        `taxas`.`conta`, " & vbCrLf
        strQuery += "        `taxas`.`cons_id`, " & vbCrLf
        strQuery += "        `taxas`.`unid_id`, " & vbCrLf
        strQuery += "        `taxas`.`sit`, " & vbCrLf
        strQuery += "        `taxas`.`codigo`, " & vbCrLf
        strQuery += "        `codigos`.`descri` AS `descricao`, " & vbCrLf
        strQuery += "        `codigos`.`codclass` AS `codclass`, " & vbCrLf
        strQuery += "        `taxas`.`ref`, " & vbCrLf
        strQuery += "        `taxas`.`dt_ini`, " & vbCrLf
        strQuery += "        `taxas`.`dt_fim`, " & vbCrLf
        strQuery += "        SUM(`taxas`.`valor`) AS `valor` " & vbCrLf

        strQuery += " FROM `taxas` " & vbCrLf
        strQuery += " LEFT JOIN `codigos` ON `taxas`.`codigo` = `codigos`.`num` " & vbCrLf
        strQuery += $" WHERE `taxas`.`cons_id` = '{lngConsId}' " & vbCrLf
        strQuery += $"   AND `taxas`.`unid_id` = '{lngUnidId}' " & vbCrLf
        strQuery += "   AND IFNULL(`taxas`.`sit`, '') NOT IN ('Cancelado', 'Removido') " & vbCrLf
        strQuery += $"   AND '{dtm_faturamento.ToString("yyyy-MM-dd")}' BETWEEN `taxas`.`dt_ini` AND `taxas`.`dt_fim` " & vbCrLf
        ' Rows with the same account keys, codigo and ref are summed into one line. Two fee rows
        ' of 10 and 5 under one code and ref come back as a single valor of 15.
        strQuery += " GROUP BY `taxas`.`zona`, `taxas`.`livro`, `taxas`.`conta`, `taxas`.`cons_id`, `taxas`.`unid_id`, `taxas`.`codigo`, `taxas`.`ref`; "
        Me.objDB.QUERY_NAME = strQuery

        dt = Me.repDB.Consultar(Me.objDB)

        entidade.Taxas = regraNegocioGlobal.ConvertDataTable(Of entidadeTaxas)(dt)
    End Sub
#Region "Encargos"
    Private Sub IluminacaoPublica(ByRef entidade As entidadeFaturaNova)
        Dim strQuery1 As String = ""
        Dim dt1 As DataTable
        ' Total read kWh (peak plus off-peak) selects the consumption band in the cip table and is
        ' the default base for percentage charges.
        Dim dblTotalConsumo As Decimal = entidade.kWhPonta.ConsumoLido + entidade.kWhForaPonta.ConsumoLido
        Dim decValorCip As Decimal = 0

        Dim strTipoValor As String = ""
        Dim dblValor As Double = 0
        Dim lngFaixaIni As Long = 0
        Dim lngFaixaFim As Long = 0

        strQuery1 = ""
        strQuery1 += " SELECT * " & vbCrLf
        strQuery1 += " FROM `cip` " & vbCrLf
        strQuery1 += $" WHERE `cidade` = '{lngCodCidade}' " & vbCrLf
        ' Class codes starting with 6 match on their first two characters, and all others on the
        ' first one. For example, "61..." looks up classe "61", while "3..." looks up "3".
        strQuery1 += $"   AND `classe` = '{If(Strings.Left(strCodClasse, 1) <> 6, Strings.Left(strCodClasse, 1), Strings.Left(strCodClasse, 2))}' " & vbCrLf
        ' The decimal is written with a dot instead of a comma so the SQL literal is numeric
        ' regardless of the machine's decimal separator; 1234,5 becomes "1234.5".
        strQuery1 += $"   AND '{dblTotalConsumo.ToString.Replace(",", ".")}' BETWEEN `faixa_ini` AND `faixa_fim` " & vbCrLf
        strQuery1 += $"   AND `data` <= '{entidade.data_leitura_atual.ToString("yyyy-MM-dd")}' " & vbCrLf
        strQuery1 += "   AND `grupo` IN ('A', 'T') " & vbCrLf
        ' Only the newest cip row dated on or before the current reading date is used, so the loop
        ' below runs at most once.
        strQuery1 += " ORDER BY `data` DESC " & vbCrLf
        strQuery1 += " LIMIT 0, 1; "
        objDB.QUERY_NAME = strQuery1

        dt1 = repDB.Consultar(objDB)

        If dt1.Rows.Count <> 0 Then
            For Each drwCip As DataRow In dt1.Rows
                ' A missing tipo is treated as "F" (fixed value), and missing numbers are treated
                ' as 0.
                strTipoValor = UCase(Trim(IIf(IsDBNull(drwCip("tipo")), "F", drwCip("tipo"))))
                dblValor = IIf(IsDBNull(drwCip("valor")), 0, drwCip("valor"))
                lngFaixaIni = IIf(IsDBNull(drwCip("faixa_ini")), 0, drwCip("faixa_ini"))
                lngFaixaFim = IIf(IsDBNull(drwCip("faixa_fim")), 0, drwCip("faixa_fim"))

                ' Type P is a percentage. If consumption exceeds the band end, the band end is the
                ' base: faixa_fim 500 with valor 10 gives 500 × 0.10 = 50.00.
                If strTipoValor = "P" Then
                    If dblTotalConsumo > lngFaixaFim Then
                        decValorCip = Math.Round(lngFaixaFim * (dblValor / 100), 2)
                    Else
                        ' This setting replaces the base with the value TarifaProporcional returns
                        ' for code "01B4011101" over the reading period.
                        If CBool(GetConfig("calcular.cip.pela.tarifa.ip", False, Nothing, "")) Then
                            dblTotalConsumo = TarifaProporcional(lngUnidId, entidade.data_leitura_anterior, entidade.data_leitura_atual, "01B4011101", "tarifa", 1, "", "")
                            decValorCip = Math.Round(dblTotalConsumo * (dblValor / 100), 2)

                        ElseIf CBool(GetConfig("calcular.cip.pela.tarifa.consumo", False, Nothing, "")) Then
                            ' Here the base becomes the money value of billed consumption: captive
                            ' kWh times the full tariff plus free-market kWh times the TUSD only.
                            dblTotalConsumo = 0
                            dblTotalConsumo += entidade.kWhPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoPonta.total
                            dblTotalConsumo += entidade.kWhPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoPonta.tusd
                            dblTotalConsumo += entidade.kWhForaPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoForaPonta.total
                            dblTotalConsumo += entidade.kWhForaPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoForaPonta.tusd
                            decValorCip = Math.Round(dblTotalConsumo * (dblValor / 100), 2)

                        Else
                            decValorCip = Math.Round(dblTotalConsumo * (dblValor / 100), 2)
                        End If
                    End If

                ElseIf strTipoValor = "F" Then
                    ' For type F, these city codes scale the fixed amount by the index values
                    ' gdblUfita or gdblUfir.
                    If lngCodCidade = 6957 Then
                        dblValor = dblValor * gdblUfita

                    ElseIf lngCodCidade = 6891 Then
                        dblValor = dblValor * gdblUfir

                    ElseIf lngCodCidade = 7115 Then
                        ' For city 7115, classes 61 and 64 pay nothing. Other classes pay a
                        ' percentage of billed consumption value: captive off-peak 1000 kWh × 0.50
                        ' gives 500, and valor 5 then yields 25.00.
                        If Strings.Left(strCodClasse, 2) = 61 Or Strings.Left(strCodClasse, 2) = 64 Then
                            dblValor = 0
                        Else
                            dblTotalConsumo = 0
                            dblTotalConsumo += entidade.kWhPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoPonta.total
                            dblTotalConsumo += entidade.kWhPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoPonta.tusd
                            dblTotalConsumo += entidade.kWhForaPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoForaPonta.total
                            dblTotalConsumo += entidade.kWhForaPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoForaPonta.tusd
                            dblValor = Math.Round(dblTotalConsumo * (dblValor / 100), 2)

                        End If
                    End If

                    decValorCip = Math.Round(dblValor, 2)
                End If

            Next
        End If

        ' When no cip row matches or tipo is neither P nor F, valor_cip is stored as 0.
        entidade.valor_cip = decValorCip

    End Sub

    Private Sub EncargoCovid(ByRef entidade As entidadeFaturaNova)
        ' Only free-market kWh is charged. For example, 300 peak plus 700 off-peak at a tariff of
        ' 0.01234 gives 1000 × 0.01234 = 12.34, rounded to cents.
        entidade.encargo_cde_covid = Math.Round((entidade.kWhPonta.ConsumoFaturadoLivre + entidade.kWhForaPonta.ConsumoFaturadoLivre) * entidade.TarifaContaCovid, 2)
    End Sub

    Private Sub EncargoEscassezHidrica(ByRef entidade As entidadeFaturaNova)
        ' Uses the same free-market kWh base as EncargoCovid, but multiplies it by
        ' TarifaContaEscas.
        entidade.encargo_cde_esc_hid = Math.Round((entidade.kWhPonta.ConsumoFaturadoLivre + entidade.kWhForaPonta.ConsumoFaturadoLivre) * entidade.TarifaContaEscas, 2)
    End Sub


#End Region
#End Region

End Class
