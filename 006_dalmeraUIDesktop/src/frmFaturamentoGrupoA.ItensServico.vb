' Builds the list of service items for one Grupo A invoice from an entidadeFaturaNova and hands it
' to GerarItensServ together with the same entity. MontaItensServ_v2 first copies the
' already-billed items, then appends tax values, tariff amounts, meter readings, consumption and
' demand quantities, injected-energy compensation, discounts, substitution and withholding taxes,
' quality indicators and a few text-only entries. Each entry is a tuple of product code, numeric
' value, free text and a Boolean flag, kept in insertion order. The method also rewrites the
' consumption tariff codes on the entity when it is livre, so the caller and GerarItensServ see
' the rewritten codes.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Facade
Imports dalmera.SuiteClient
Imports dalmera.Domain
Imports dalmera.UI.Desktop.MessageBoxAlert

#End Region

Partial Public Class frmFaturamentoGrupoA
    Inherits Form

#Region "Itens de Servico"

    ''' <summary>
    ''' Every entry is appended in a fixed order, and the same code can appear more than once with
    ''' different text, such as the auto-production codes per month or the compensation codes for
    ''' ponta and fora ponta, so consumers of the list must not assume unique codes. entidade is
    ''' changed in place (the codigo_* fields of four tariff objects), and the sub-objects it reads
    ''' must all be non-null or the member access throws.
    ''' </summary>
    Private Sub MontaItensServ_v2(ByRef entidade As entidadeFaturaNova)
        ' Holds the rounded, sign-stripped value of the current billed item; it is reassigned on
        ' every pass that is not skipped, so no value leaks from one item to the next.
        Dim ValorAliquot As Decimal = 0
        ' Tuple layout is (product code, value, text, flag). Money-like entries such as taxes,
        ' tariffs, compensation and discounts are added with True, while readings, quantities,
        ' rates and indicators are added with False.
        Dim ListaItensServ As New List(Of (String, Double, String, Boolean))

        ' Copies the previously billed items first, so they lead the list ahead of every computed
        ' entry.
        For Each item In entidade.itensFaturados
            ' Or evaluates both sides. A Nothing cProd still compares equal to an empty string in
            ' Visual Basic, so this does not throw; blank codes and ENERGACLST are skipped.
            If (String.IsNullOrWhiteSpace(item.cProd) Or item.cProd = "ENERGACLST") Then
                Continue For
            ElseIf item.valor = 0 Then
                Continue For
            ElseIf {"0302020068", "0302020069"}.Contains(item.valor) Then
                ' Rounds to two places and then strips the sign, so the stored value is always
                ' non-negative. For example, -12.345 rounds to -12.34 (Math.Round on Decimal uses
                ' round-half-to-even by default) and times -1 gives 12.34.
                ValorAliquot = Math.Round(item.valor, 2) * If(item.valor < 0, -1, 1)
            Else
                ValorAliquot = Math.Round(item.valor, 2) * If(item.valor < 0, -1, 1)
            End If

            ' item.referencia must be non-null because Trim is called on it; the trimmed reference
            ' becomes the text of the entry.
            ListaItensServ.Add((item.cProd, Convert.ToDouble(ValorAliquot), item.referencia.Trim(), True))
        Next

        ' PIS, COFINS and ICMS values are always added, even when zero, unlike the tariff lines
        ' below, which are gated on a positive amount.
        ListaItensServ.Add(("0302020029", Convert.ToDouble(entidade.valor_pis), "", True))
        ListaItensServ.Add(("0302020030", Convert.ToDouble(entidade.valor_cofins), "", True))
        ListaItensServ.Add(("0302030009", Convert.ToDouble(entidade.valor_icms), "", True))

        ' The three substitution-tax values are only listed for livre invoices.
        If entidade.livre Then
            ListaItensServ.Add(("0602020002", Convert.ToDouble(entidade.valor_pis_st), "", True))
            ListaItensServ.Add(("0602020003", Convert.ToDouble(entidade.valor_cof_st), "", True))
            ListaItensServ.Add(("0602020001", Convert.ToDouble(entidade.valor_icm_st), "", True))
        End If

        ' For livre invoices each consumption tariff code has AV, AA and A3 substrings replaced by
        ' AL in that order. For example, a code XAV1 becomes XAL1 and XA31 becomes XAL1. Non-livre
        ' codes are left untouched. The codes must be non-null when livre, since Replace is called
        ' on them.
        entidade.TarifaConsumoPonta.codigo_tusd = If(entidade.livre, entidade.TarifaConsumoPonta.codigo_tusd.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoPonta.codigo_tusd)
        entidade.TarifaConsumoPonta.codigo_te = If(entidade.livre, entidade.TarifaConsumoPonta.codigo_te.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoPonta.codigo_te)
        entidade.TarifaConsumoPonta.codigo_total = If(entidade.livre, entidade.TarifaConsumoPonta.codigo_total.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoPonta.codigo_total)
        ' Same substitution for the fora ponta consumption tariff. Only the four Consumo tariffs
        ' are rewritten; the demand and Ape codes are used as they stand.
        entidade.TarifaConsumoForaPonta.codigo_tusd = If(entidade.livre, entidade.TarifaConsumoForaPonta.codigo_tusd.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoForaPonta.codigo_tusd)
        entidade.TarifaConsumoForaPonta.codigo_te = If(entidade.livre, entidade.TarifaConsumoForaPonta.codigo_te.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoForaPonta.codigo_te)
        entidade.TarifaConsumoForaPonta.codigo_total = If(entidade.livre, entidade.TarifaConsumoForaPonta.codigo_total.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoForaPonta.codigo_total)

        ' Each tariff component is listed only when strictly positive, so zero or negative amounts
        ' produce no entry, and the rewritten codes from above are the ones emitted.
        If entidade.TarifaConsumoPonta.tusd > 0 Then ListaItensServ.Add((entidade.TarifaConsumoPonta.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoPonta.tusd), "", True))

        If entidade.TarifaConsumoPonta.te > 0 Then ListaItensServ.Add((entidade.TarifaConsumoPonta.codigo_te, Convert.ToDouble(entidade.TarifaConsumoPonta.te), "", True))

        If entidade.TarifaConsumoPonta.total > 0 Then ListaItensServ.Add((entidade.TarifaConsumoPonta.codigo_total, Convert.ToDouble(entidade.TarifaConsumoPonta.total), "", True))

        If entidade.TarifaConsumoForaPonta.tusd > 0 Then ListaItensServ.Add((entidade.TarifaConsumoForaPonta.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoForaPonta.tusd), "", True))

        If entidade.TarifaConsumoForaPonta.te > 0 Then ListaItensServ.Add((entidade.TarifaConsumoForaPonta.codigo_te, Convert.ToDouble(entidade.TarifaConsumoForaPonta.te), "", True))

        If entidade.TarifaConsumoForaPonta.total > 0 Then ListaItensServ.Add((entidade.TarifaConsumoForaPonta.codigo_total, Convert.ToDouble(entidade.TarifaConsumoForaPonta.total), "", True))

        ' Demand tariffs follow the same rule, with separate codes for the contracted and exceeded
        ' parts.
        If entidade.TarifaDemandaPonta.contratada > 0 Then ListaItensServ.Add((entidade.TarifaDemandaPonta.codigo_contratada, Convert.ToDouble(entidade.TarifaDemandaPonta.contratada), "", True))

        If entidade.TarifaDemandaPonta.ultrapassada > 0 Then ListaItensServ.Add((entidade.TarifaDemandaPonta.codigo_ultrapassada, Convert.ToDouble(entidade.TarifaDemandaPonta.ultrapassada), "", True))

        If entidade.TarifaDemandaForaPonta.contratada > 0 Then ListaItensServ.Add((entidade.TarifaDemandaForaPonta.codigo_contratada, Convert.ToDouble(entidade.TarifaDemandaForaPonta.contratada), "", True))

        If entidade.TarifaDemandaForaPonta.ultrapassada > 0 Then ListaItensServ.Add((entidade.TarifaDemandaForaPonta.codigo_ultrapassada, Convert.ToDouble(entidade.TarifaDemandaForaPonta.ultrapassada), "", True))

        ' The Ape consumption tariffs are emitted with their own stored codes under the same
        ' positive-only rule.
        If entidade.TarifaConsumoPontaApe.tusd > 0 Then ListaItensServ.Add((entidade.TarifaConsumoPontaApe.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoPontaApe.tusd), "", True))

        If entidade.TarifaConsumoPontaApe.te > 0 Then ListaItensServ.Add((entidade.TarifaConsumoPontaApe.codigo_te, Convert.ToDouble(entidade.TarifaConsumoPontaApe.te), "", True))

        If entidade.TarifaConsumoPontaApe.total > 0 Then ListaItensServ.Add((entidade.TarifaConsumoPontaApe.codigo_total, Convert.ToDouble(entidade.TarifaConsumoPontaApe.total), "", True))

        If entidade.TarifaConsumoForaPontaApe.tusd > 0 Then ListaItensServ.Add((entidade.TarifaConsumoForaPontaApe.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoForaPontaApe.tusd), "", True))

        If entidade.TarifaConsumoForaPontaApe.te > 0 Then ListaItensServ.Add((entidade.TarifaConsumoForaPontaApe.codigo_te, Convert.ToDouble(entidade.TarifaConsumoForaPontaApe.te), "", True))

        If entidade.TarifaConsumoForaPontaApe.total > 0 Then ListaItensServ.Add((entidade.TarifaConsumoForaPontaApe.codigo_total, Convert.ToDouble(entidade.TarifaConsumoForaPontaApe.total), "", True))

        ' From here on, meter data (previous and current reading, residue, constant and read
        ' consumption) is added unconditionally with the flag False, one group per quantity and
        ' post.
        ListaItensServ.Add(("0302040007", Convert.ToDouble(entidade.kWhPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040008", Convert.ToDouble(entidade.kWhPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("RES_KWH_PO", Convert.ToDouble(entidade.kWhPonta.Residuo), "", False))
        ListaItensServ.Add(("CON_KWH_PO", Convert.ToDouble(entidade.kWhPonta.Constante), "", False))
        ListaItensServ.Add(("0302040009", Convert.ToDouble(entidade.kWhForaPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040010", Convert.ToDouble(entidade.kWhForaPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("RES_KWH_FP", Convert.ToDouble(entidade.kWhForaPonta.Residuo), "", False))
        ListaItensServ.Add(("CON_KWH_FP", Convert.ToDouble(entidade.kWhForaPonta.Constante), "", False))
        ListaItensServ.Add(("0302040011", Convert.ToDouble(entidade.kWPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040012", Convert.ToDouble(entidade.kWPonta.LeituraAtual), "", False))
        ' The kW groups have no residue entry, only previous reading, current reading and
        ' constant.
        ListaItensServ.Add(("CON_KW_PON", Convert.ToDouble(entidade.kWPonta.Constante), "", False))
        ListaItensServ.Add(("0302040013", Convert.ToDouble(entidade.kWForaPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040014", Convert.ToDouble(entidade.kWForaPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("CON_KW_FPT", Convert.ToDouble(entidade.kWForaPonta.Constante), "", False))
        ListaItensServ.Add(("0302040015", Convert.ToDouble(entidade.kVarhPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040016", Convert.ToDouble(entidade.kVarhPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("R_KVARH_PO", Convert.ToDouble(entidade.kVarhPonta.Residuo), "", False))
        ListaItensServ.Add(("C_KVARH_PO", Convert.ToDouble(entidade.kVarhPonta.Constante), "", False))
        ' The kVArh and kVAr groups also carry the read consumption alongside the readings.
        ListaItensServ.Add(("L_KVARH_PO", Convert.ToDouble(entidade.kVarhPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("0302040017", Convert.ToDouble(entidade.kVarhForaPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040018", Convert.ToDouble(entidade.kVarhForaPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("R_KVARH_FP", Convert.ToDouble(entidade.kVarhForaPonta.Residuo), "", False))
        ListaItensServ.Add(("C_KVARH_FP", Convert.ToDouble(entidade.kVarhForaPonta.Constante), "", False))
        ListaItensServ.Add(("L_KVARH_FP", Convert.ToDouble(entidade.kVarhForaPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("AN_KVAR_PO", Convert.ToDouble(entidade.kVarPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("AT_KVAR_PO", Convert.ToDouble(entidade.kVarPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("RE_KVAR_PO", Convert.ToDouble(entidade.kVarPonta.Residuo), "", False))
        ListaItensServ.Add(("CO_KVAR_PO", Convert.ToDouble(entidade.kVarPonta.Constante), "", False))
        ListaItensServ.Add(("LE_KVAR_PO", Convert.ToDouble(entidade.kVarPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("AN_KVAR_FP", Convert.ToDouble(entidade.kVarForaPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("AT_KVAR_FP", Convert.ToDouble(entidade.kVarForaPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("RE_KVAR_FP", Convert.ToDouble(entidade.kVarForaPonta.Residuo), "", False))
        ListaItensServ.Add(("CO_KVAR_FP", Convert.ToDouble(entidade.kVarForaPonta.Constante), "", False))
        ListaItensServ.Add(("LE_KVAR_FP", Convert.ToDouble(entidade.kVarForaPonta.ConsumoLido), "", False))
        ' Average MWh and hours are listed as plain quantities.
        ListaItensServ.Add(("0302040030", Convert.ToDouble(entidade.mwh_medio), "", False))
        ListaItensServ.Add(("0302040031", Convert.ToDouble(entidade.mwh_horas), "", False))
        ' Current-month auto-producer allocation is listed with empty text; the loop below reuses
        ' the same two codes for other months.
        ListaItensServ.Add(("0302010068", Convert.ToDouble(entidade.kWhPonta.AlocacaoAutoProdutor), "", False))
        ListaItensServ.Add(("0302010069", Convert.ToDouble(entidade.kWhForaPonta.AlocacaoAutoProdutor), "", False))

        ' Adds one ponta and one fora ponta entry per element, with that element's Referencia as
        ' text. With two extra months, each of the codes 0302010068 and 0302010069 appears three
        ' times in total, and only the text tells the entries apart.
        For Each el In entidade.AutoProducaoOutrosMeses
            ListaItensServ.Add(("0302010068", Convert.ToDouble(el.QtdPonta), el.Referencia, False))
            ListaItensServ.Add(("0302010069", Convert.ToDouble(el.QtdForaPonta), el.Referencia, False))
        Next

        ' parcialmente_cativo is checked first, so it wins over micro_geracao when both are set.
        ' For example, with ponta cativo 100 and livre 50, code 0302010010 gets 150 and code
        ' 0302010060 gets 50.
        If entidade.parcialmente_cativo Then
            ListaItensServ.Add(("0302010010", Convert.ToDouble(entidade.kWhPonta.ConsumoFaturadoCativo + entidade.kWhPonta.ConsumoFaturadoLivre), "", False))
            ListaItensServ.Add(("0302010011", Convert.ToDouble(entidade.kWhForaPonta.ConsumoFaturadoCativo + entidade.kWhForaPonta.ConsumoFaturadoLivre), "", False))
            ListaItensServ.Add(("0302010060", Convert.ToDouble(entidade.kWhPonta.ConsumoFaturadoLivre), "", False))
            ListaItensServ.Add(("0302010061", Convert.ToDouble(entidade.kWhForaPonta.ConsumoFaturadoLivre), "", False))
        ElseIf entidade.micro_geracao Then
            ListaItensServ.Add(("0302010010", Convert.ToDouble(entidade.kWhPonta.ConsumoLidoCativo), "", False))
            ListaItensServ.Add(("0302010011", Convert.ToDouble(entidade.kWhForaPonta.ConsumoLidoCativo), "", False))
        Else
            ListaItensServ.Add(("0302010010", Convert.ToDouble(entidade.kWhPonta.ConsumoFaturado), "", False))
            ListaItensServ.Add(("0302010011", Convert.ToDouble(entidade.kWhForaPonta.ConsumoFaturado), "", False))
        End If

        ' Demand quantities per post, in this order: read, contracted, billed, difference,
        ' exceeded and previous contracted value.
        ListaItensServ.Add(("0302010019", Convert.ToDouble(entidade.kWPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("0302010020", Convert.ToDouble(entidade.demanda_contratada_ponta), "", False))
        ListaItensServ.Add(("0302010021", Convert.ToDouble(entidade.kWPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302010121", Convert.ToDouble(entidade.kWPonta.ConsumoDiferenca), "", False))
        ListaItensServ.Add(("0302010022", Convert.ToDouble(entidade.kWPonta.ConsumoUltrapassado), "", False))
        ListaItensServ.Add(("0302010030", Convert.ToDouble(entidade.demanda_contratada_anterior_ponta), "", False))
        ListaItensServ.Add(("0302010023", Convert.ToDouble(entidade.kWForaPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("0302010024", Convert.ToDouble(entidade.demanda_contratada_fora_ponta), "", False))
        ListaItensServ.Add(("0302010025", Convert.ToDouble(entidade.kWForaPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302010123", Convert.ToDouble(entidade.kWForaPonta.ConsumoDiferenca), "", False))
        ListaItensServ.Add(("0302010026", Convert.ToDouble(entidade.kWForaPonta.ConsumoUltrapassado), "", False))
        ListaItensServ.Add(("0302010034", Convert.ToDouble(entidade.demanda_contratada_anterior_fora_ponta), "", False))
        ' Generation demand billed and the billed kVArh and kVAr quantities follow.
        ListaItensServ.Add(("0302010070", Convert.ToDouble(entidade.kWGeracao.DemandaGeracaoFaturado), "", False))
        ListaItensServ.Add(("0302010013", Convert.ToDouble(entidade.kVarhPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302010014", Convert.ToDouble(entidade.kVarhForaPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302010027", Convert.ToDouble(entidade.kVarPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302010028", Convert.ToDouble(entidade.kVarForaPonta.ConsumoFaturado), "", False))
        ' Injected-energy readings and quantities for ponta, split into total and GD1, GD2 and GD3
        ' read and billed figures.
        ListaItensServ.Add(("0302040021", Convert.ToDouble(entidade.kWhInjPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040022", Convert.ToDouble(entidade.kWhInjPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("RES_INJ_PO", Convert.ToDouble(entidade.kWhInjPonta.Residuo), "", False))
        ListaItensServ.Add(("0302012010", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("0302012020", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302012021", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLidoGD1), "", False))
        ListaItensServ.Add(("0302012022", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturadoGD1), "", False))
        ListaItensServ.Add(("0302012023", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLidoGD2), "", False))
        ListaItensServ.Add(("0302012024", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturadoGD2), "", False))
        ListaItensServ.Add(("0302012025", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLidoGD3), "", False))
        ListaItensServ.Add(("0302012026", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturadoGD3), "", False))
        ' Same injected-energy layout for fora ponta, each with its own code.
        ListaItensServ.Add(("0302040023", Convert.ToDouble(entidade.kWhInjForaPonta.LeituraAnterior), "", False))
        ListaItensServ.Add(("0302040024", Convert.ToDouble(entidade.kWhInjForaPonta.LeituraAtual), "", False))
        ListaItensServ.Add(("RES_INJ_FP", Convert.ToDouble(entidade.kWhInjForaPonta.Residuo), "", False))
        ListaItensServ.Add(("0302012011", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLido), "", False))
        ListaItensServ.Add(("0302012027", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturado), "", False))
        ListaItensServ.Add(("0302012028", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLidoGD1), "", False))
        ListaItensServ.Add(("0302012029", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturadoGD1), "", False))
        ListaItensServ.Add(("0302012030", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLidoGD2), "", False))
        ListaItensServ.Add(("0302012031", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturadoGD2), "", False))
        ListaItensServ.Add(("0302012032", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLidoGD3), "", False))
        ListaItensServ.Add(("0302012033", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturadoGD3), "", False))
        ' Each compensation amount is the billed GD quantity times one tariff component, rounded
        ' to two places. The text records the factors, such as (1000 x 0.12345) for a value of
        ' 123.45, formatted with the current culture. All twelve combinations are added even when
        ' a factor is zero.
        ListaItensServ.Add(("0302022021", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.tusd, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoPontaGD1.tusd})", True))
        ListaItensServ.Add(("0302022022", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.te, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoPontaGD1.te})", True))
        ListaItensServ.Add(("0302022023", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.tusd_negativa, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoPontaGD1.tusd_negativa})", True))
        ListaItensServ.Add(("0302022024", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.te_negativa, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoPontaGD1.te_negativa})", True))
        ListaItensServ.Add(("0302022031", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.tusd, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoPontaGD2.tusd})", True))
        ListaItensServ.Add(("0302022032", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.te, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoPontaGD2.te})", True))
        ListaItensServ.Add(("0302022033", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.tusd_negativa, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoPontaGD2.tusd_negativa})", True))
        ListaItensServ.Add(("0302022034", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.te_negativa, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoPontaGD2.te_negativa})", True))
        ListaItensServ.Add(("0302022041", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.tusd, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoPontaGD3.tusd})", True))
        ListaItensServ.Add(("0302022042", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.te, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoPontaGD3.te})", True))
        ListaItensServ.Add(("0302022043", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.tusd_negativa, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoPontaGD3.tusd_negativa})", True))
        ListaItensServ.Add(("0302022044", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.te_negativa, 2)), $"({entidade.kWhInjPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoPontaGD3.te_negativa})", True))
        ' Fora ponta compensation reuses the same twelve codes as ponta, so each code appears
        ' twice in the list, once per post, in ponta then fora ponta order.
        ListaItensServ.Add(("0302022021", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.tusd, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoForaPontaGD1.tusd})", True))
        ListaItensServ.Add(("0302022022", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.te, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoForaPontaGD1.te})", True))
        ListaItensServ.Add(("0302022023", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.tusd_negativa, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoForaPontaGD1.tusd_negativa})", True))
        ListaItensServ.Add(("0302022024", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.te_negativa, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD1} x {entidade.TarifaCompensacaoForaPontaGD1.te_negativa})", True))

        ListaItensServ.Add(("0302022031", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.tusd, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoForaPontaGD2.tusd})", True))
        ListaItensServ.Add(("0302022032", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.te, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoForaPontaGD2.te})", True))
        ListaItensServ.Add(("0302022033", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.tusd_negativa, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoForaPontaGD2.tusd_negativa})", True))
        ListaItensServ.Add(("0302022034", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.te_negativa, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD2} x {entidade.TarifaCompensacaoForaPontaGD2.te_negativa})", True))
        ListaItensServ.Add(("0302022041", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.tusd, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoForaPontaGD3.tusd})", True))
        ListaItensServ.Add(("0302022042", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.te, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoForaPontaGD3.te})", True))
        ListaItensServ.Add(("0302022043", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.tusd_negativa, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoForaPontaGD3.tusd_negativa})", True))
        ListaItensServ.Add(("0302022044", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.te_negativa, 2)), $"({entidade.kWhInjForaPonta.ConsumoFaturadoGD3} x {entidade.TarifaCompensacaoForaPontaGD3.te_negativa})", True))
        ' PIS and COFINS bases are flagged True, while their rates, listed next, are flagged
        ' False.
        ListaItensServ.Add(("0302020033", Convert.ToDouble(entidade.base_pis), "", True))
        ListaItensServ.Add(("0302020034", Convert.ToDouble(entidade.base_cofins), "", True))
        ListaItensServ.Add(("40PIS00001", Convert.ToDouble(entidade.aliquota_pis), "", False))
        ListaItensServ.Add(("40COF00001", Convert.ToDouble(entidade.aliquota_cofins), "", False))
        ListaItensServ.Add(("0302030001", Convert.ToDouble(entidade.base_icms), "", True))
        ListaItensServ.Add(("0302030002", Convert.ToDouble(entidade.aliquota_icms), "", False))
        ' The IBS and CBS rate, base and value are all added with the flag False, including the
        ' values.
        ListaItensServ.Add(("0802020035", Convert.ToDouble(entidade.aliquota_ibs), "", False))
        ListaItensServ.Add(("0802020036", Convert.ToDouble(entidade.base_ibs), "", False))
        ListaItensServ.Add(("0802020037", Convert.ToDouble(entidade.valor_ibs), "", False))
        ListaItensServ.Add(("0802020038", Convert.ToDouble(entidade.aliquota_cbs), "", False))
        ListaItensServ.Add(("0802020039", Convert.ToDouble(entidade.base_cbs), "", False))
        ListaItensServ.Add(("0802020040", Convert.ToDouble(entidade.valor_cbs), "", False))
        ' The percentages of the provisional discounts are listed as they are, taken from the kWh
        ' ponta and kW ponta objects.
        ListaItensServ.Add(("0302010055", Convert.ToDouble(entidade.DescProvkWhPonta.percentual), "", False))
        ListaItensServ.Add(("0302010051", Convert.ToDouble(entidade.DescProvkWPonta.percentual), "", False))
        ' The discount amount is qtd times percentual divided by 100, rounded to two places. For
        ' example, qtd 200 and percentual 15 give 30.00, with text (200 x 15 - ref). Ponta and
        ' fora ponta both go under 0302020051.
        ListaItensServ.Add(("0302020051", Convert.ToDouble(Math.Round(entidade.DescProvkWPonta.qtd * (entidade.DescProvkWPonta.percentual / 100), 2)), $"({entidade.DescProvkWPonta.qtd} x {entidade.DescProvkWPonta.percentual} - {entidade.DescProvkWPonta.referencia})", True))
        ListaItensServ.Add(("0302020051", Convert.ToDouble(Math.Round(entidade.DescProvkWForaPonta.qtd * (entidade.DescProvkWForaPonta.percentual / 100), 2)), $"({entidade.DescProvkWForaPonta.qtd} x {entidade.DescProvkWForaPonta.percentual} - {entidade.DescProvkWForaPonta.referencia})", True))

        ' Retroactive discounts are turned into entries one per qualifying row. The collection
        ' must be non-null because Count is read on it.
        If entidade.DescontosRetroativos.Count > 0 Then
            For Each item In entidade.DescontosRetroativos
                ' And evaluates both sides. Rows whose SIT is * or whose VLRPAGO is zero or
                ' negative produce nothing.
                If item.SIT <> "*" And item.VLRPAGO > 0 Then
                    ' The convenio code picks the target code. The first pair maps to 0302020053
                    ' and the second pair to 0302020054. Any other convenio is dropped, and the
                    ' row's REF becomes the entry text.
                    If {"0302020064", "0302020065"}.Contains(item.CONVENIO) Then
                        ListaItensServ.Add(("0302020053", Convert.ToDouble(item.VLRPAGO), item.REF, True))
                    ElseIf {"0302020066", "0302020067"}.Contains(item.CONVENIO) Then
                        ListaItensServ.Add(("0302020054", Convert.ToDouble(item.VLRPAGO), item.REF, True))
                    End If
                End If
            Next
        End If

        ' Only the ponta percentual_aplicacao decides which code both lines use. A negative ponta
        ' value sends both to 0302020053, and each is multiplied by -1. For example, qtd 100 at
        ' -10 gives 100 x -0.1 x -1 = 10.00. The fora ponta sign is not checked separately.
        If entidade.DescRealkWPonta.percentual_aplicacao < 0 Then
            ListaItensServ.Add(("0302020053", Convert.ToDouble(Math.Round(entidade.DescRealkWPonta.qtd * (entidade.DescRealkWPonta.percentual_aplicacao / 100) * -1, 2)), "", True))
            ListaItensServ.Add(("0302020053", Convert.ToDouble(Math.Round(entidade.DescRealkWForaPonta.qtd * (entidade.DescRealkWForaPonta.percentual_aplicacao / 100) * -1, 2)), "", True))
        Else
            ' When the ponta percentual is zero or positive, both amounts go to 0302020054
            ' unchanged in sign. A zero percentual still adds two 0.00 entries.
            ListaItensServ.Add(("0302020054", Convert.ToDouble(Math.Round(entidade.DescRealkWPonta.qtd * (entidade.DescRealkWPonta.percentual_aplicacao / 100), 2)), "", True))
            ListaItensServ.Add(("0302020054", Convert.ToDouble(Math.Round(entidade.DescRealkWForaPonta.qtd * (entidade.DescRealkWForaPonta.percentual_aplicacao / 100), 2)), "", True))
        End If

        ' Purchased energy and the intermediate ICMS base and value are listed as quantities.
        ListaItensServ.Add(("0601010001", Convert.ToDouble(entidade.energia_comprada), "", False))
        ListaItensServ.Add(("0601010002", Convert.ToDouble(entidade.base_icms_intermediaria), "", False))
        ListaItensServ.Add(("0601010003", Convert.ToDouble(entidade.valor_icms_intermediario), "", False))
        ' This entry carries its data in the text, the price-reference string, with the value
        ' fixed at 0.
        ListaItensServ.Add(("0601010004", 0.0, $"{entidade.referencia_preco_medio}", False))
        ListaItensServ.Add(("0601010005", Convert.ToDouble(entidade.preco_medio), "", False))
        ListaItensServ.Add(("0601010006", Convert.ToDouble(entidade.consumo_preco_medio), "", False))
        ' Substitution-tax rates are flagged False, while their bases are flagged True. These are
        ' added regardless of livre, unlike the substitution-tax values near the top.
        ListaItensServ.Add(("0601020002", Convert.ToDouble(entidade.aliquota_pis_st), "", False))
        ListaItensServ.Add(("0602010002", Convert.ToDouble(entidade.base_pis_st), "", True))
        ListaItensServ.Add(("0601020003", Convert.ToDouble(entidade.aliquota_cofins_st), "", False))
        ListaItensServ.Add(("0602010003", Convert.ToDouble(entidade.base_cofins_st), "", True))
        ListaItensServ.Add(("0601020001", Convert.ToDouble(entidade.aliquota_icms_st), "", False))
        ListaItensServ.Add(("0602010001", Convert.ToDouble(entidade.base_icms_st), "", True))
        ' Withholdings for PIS, COFINS, CSLL and IRPJ are always listed, zero or not.
        ListaItensServ.Add(("9090000001", Convert.ToDouble(entidade.valor_retencao_pis), "", True))
        ListaItensServ.Add(("9090000002", Convert.ToDouble(entidade.valor_retencao_cofins), "", True))
        ListaItensServ.Add(("9090000003", Convert.ToDouble(entidade.valor_retencao_csll), "", True))
        ListaItensServ.Add(("9090000004", Convert.ToDouble(entidade.valor_retencao_irpj), "", True))
        ' Targets, then realised values, for DEC, FEC, DIC, FIC and DMIC, followed by the
        ' compensation value.
        ListaItensServ.Add(("0302080101", Convert.ToDouble(entidade.meta_dec), "", False))
        ListaItensServ.Add(("0302080102", Convert.ToDouble(entidade.meta_fec), "", False))
        ListaItensServ.Add(("0302080103", Convert.ToDouble(entidade.meta_dic), "", False))
        ListaItensServ.Add(("0302080104", Convert.ToDouble(entidade.meta_fic), "", False))
        ListaItensServ.Add(("0302080105", Convert.ToDouble(entidade.meta_dmic), "", False))
        ListaItensServ.Add(("0302080001", Convert.ToDouble(entidade.realizado_dec), "", False))
        ListaItensServ.Add(("0302080002", Convert.ToDouble(entidade.realizado_fec), "", False))
        ListaItensServ.Add(("0302080003", Convert.ToDouble(entidade.realizado_dic), "", False))
        ListaItensServ.Add(("0302080004", Convert.ToDouble(entidade.realizado_fic), "", False))
        ListaItensServ.Add(("0302080005", Convert.ToDouble(entidade.realizado_dmic), "", False))
        ListaItensServ.Add(("0302080097", Convert.ToDouble(entidade.indicador_vlr_ressarcimento_cm), "", False))
        ' Text-only entry: the indicator reference goes in the text and the value is 0.
        ListaItensServ.Add(("0302080099", 0.0, $"{entidade.indicador_referencia}", False))
        ' perdas_consumo is scaled by 100 and written only as text, so 0.025 appears as 2.5 in the
        ' current culture's number format, while the numeric value stays 0.
        ListaItensServ.Add(("PERDATRANS", 0.0, $"{entidade.perdas_consumo * 100}", False))

        ' Only for micro-generation. The value is 1 when the fora ponta GD1 percentage converts to
        ' 100, and 2 for any other percentage.
        If entidade.micro_geracao = True Then ListaItensServ.Add(("0315010090", CDbl(If(Convert.ToDouble(entidade.kWhInjForaPonta.PercentualGD1) = "100", 1, 2)), "", False))

        ' The full list, duplicates and zero entries included, is passed in insertion order along
        ' with the already-modified entity.
        GerarItensServ(ListaItensServ, entidade)
    End Sub

#End Region


End Class
