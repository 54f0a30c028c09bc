' Turns a computed invoice entity into one ordered list of coded service items and hands it to
' GerarItensServ as the method's last step. MontaItensServ reads the entity's consumption, demand,
' reactive, injected-energy, discount, tax, subsidy and indicator figures. It builds each item as
' a code, a value, a reference text and a flag, and appends it to a local list. Two values that
' are not passed in are also read: strModalidade picks the generation-demand items, and
' gstrEmpresa_UF decides whether the subsidy block is added. When livre is set, the method
' rewrites consumption tariff codes on entidade before reading them, so the entity is changed by
' the call.
Imports AxMSFlexGridLib
Imports System.Data.SqlClient
Imports System.Windows.Forms.Application
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports MetroFramework
Imports dalmera.UI.Desktop.Module.moduleGlobal


Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every service item for the invoice in a fixed order and passes the whole list to
    ''' GerarItensServ at the end. Most items are added whatever their value, so zero quantities
    ''' still produce 0.00 entries. Only the tariff-rate items near the end are filtered on a
    ''' positive value. Several codes are added more than once, for prior-month APE, fora ponta GD
    ''' breakdown, retroactive discounts and demand discount totals, and are told apart only by
    ''' position or reference text. Convenios, Taxas, MultaJurosCorrecao, Parcelamento,
    ''' DescontosRetroativos, Devolucoes and AutoProducaoOutrosMeses must not be Nothing, because
    ''' Count is read or they are enumerated directly.
    ''' </summary>
    Private Sub MontaItensServ(ByRef entidade As ENTIDADE.entidadeFaturaNova)

        ' Each tuple holds a code, a value, a reference text and a flag. The list is local, so
        ' every call rebuilds all items from entidade and nothing is kept between calls. Codes are
        ' plain strings, and nothing stops one code from being added several times.
        Dim itensServ As New List(Of (codigo As String, valor As Double, referencia As String, ok As Boolean))

        ' The partial branch adds four charge items: codes 10 and 11 for the captive share and 60
        ' and 61 for the free share. All four are added even when one share is zero.
        If entidade.parcialmente_cativo Then

            ' A partially captive consumer pays the captive share at the full total tariff and the
            ' free share at tusd only, for example 1000 kWh × 0.45678 = 456.78. Math.Round without
            ' a MidpointRounding argument rounds half to even, so 0.125 becomes 0.12 and 0.375
            ' becomes 0.38. The reference text uses the current culture's number format.
            itensServ.Add(("0302020010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoPonta.total, 2)), String.Format("({0} x {1})", entidade.kWhPonta.ConsumoFaturadoCativo, entidade.TarifaConsumoPonta.total), True))
            ' Fora ponta captive share, with the same formula as the ponta line above but the fora
            ' ponta kWh and tariff.
            itensServ.Add(("0302020011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoForaPonta.total, 2)), String.Format("({0} x {1})", entidade.kWhForaPonta.ConsumoFaturadoCativo, entidade.TarifaConsumoForaPonta.total), True))
            ' Free ponta share at tusd alone, for example 500 kWh × 0.2 = 100.00. The captive
            ' share above is charged at the total tariff instead.
            itensServ.Add(("0302020060", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoPonta.tusd, 2)), String.Format("({0} x {1})", entidade.kWhPonta.ConsumoFaturadoLivre, entidade.TarifaConsumoPonta.tusd), True))
            ' Fora ponta free share. Codes 0302020060 and 0302020061 appear in the charge section
            ' only in this branch.
            itensServ.Add(("0302020061", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoForaPonta.tusd, 2)), String.Format("({0} x {1})", entidade.kWhForaPonta.ConsumoFaturadoLivre, entidade.TarifaConsumoForaPonta.tusd), True))

        ElseIf entidade.micro_geracao Then
            ' parcialmente_cativo is tested first, so a consumer flagged both ways is billed as
            ' partial. The micro-generation branch bills read captive consumption, not billed
            ' consumption, and adds no free or APE items. The subsidy block and the informative
            ' consumption block repeat this same branch order.
            itensServ.Add(("0302020010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoLidoCativo * entidade.TarifaConsumoPonta.total, 2)), String.Format("({0} x {1})", entidade.kWhPonta.ConsumoLidoCativo, entidade.TarifaConsumoPonta.total), True))
            ' Fora ponta read captive consumption at the full total tariff. Micro-generation has
            ' no separate free-share items.
            itensServ.Add(("0302020011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoLidoCativo * entidade.TarifaConsumoForaPonta.total, 2)), String.Format("({0} x {1})", entidade.kWhForaPonta.ConsumoLidoCativo, entidade.TarifaConsumoForaPonta.total), True))
        Else

            ' A free consumer on the normal path pays tusd only, and a captive one pays the total
            ' tariff. The reference shows whichever tariff was used.
            itensServ.Add(("0302020010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturado * If(entidade.livre, entidade.TarifaConsumoPonta.tusd, entidade.TarifaConsumoPonta.total), 2)), String.Format("({0} x {1})", entidade.kWhPonta.ConsumoFaturado, If(entidade.livre, entidade.TarifaConsumoPonta.tusd, entidade.TarifaConsumoPonta.total)), True))
            ' Fora ponta counterpart. With livre false and 2000 kWh at a total of 0.5, the value
            ' is 1000.00.
            itensServ.Add(("0302020011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturado * If(entidade.livre, entidade.TarifaConsumoForaPonta.tusd, entidade.TarifaConsumoForaPonta.total), 2)), String.Format("({0} x {1})", entidade.kWhForaPonta.ConsumoFaturado, If(entidade.livre, entidade.TarifaConsumoForaPonta.tusd, entidade.TarifaConsumoForaPonta.total)), True))
            ' The APE charge uses the difference between the current and previous tusd. The value
            ' uses the unrounded difference, while the reference shows it rounded to 5 places, so
            ' the printed product can be off by a cent. For example, 1000 × (0.123456 − 0.1) =
            ' 23.456, which becomes 23.46.
            itensServ.Add(("0302020068", Convert.ToDouble(Math.Round(entidade.kWhPonta.AlocacaoAutoProdutor * (entidade.TarifaConsumoPontaApe.tusd - entidade.TarifaConsumoPontaApe.tusd_aplicacao_anterior), 2)), String.Format("({0} x {1})", entidade.kWhPonta.AlocacaoAutoProdutor, Math.Round(entidade.TarifaConsumoPontaApe.tusd - entidade.TarifaConsumoPontaApe.tusd_aplicacao_anterior, 5)), True))
            ' Fora ponta APE. If tusd_aplicacao_anterior is larger than tusd, the difference is
            ' negative and the item becomes a credit, for example 100 × (0.1 − 0.12) = −2.00.
            itensServ.Add(("0302020069", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.AlocacaoAutoProdutor * (entidade.TarifaConsumoForaPontaApe.tusd - entidade.TarifaConsumoForaPontaApe.tusd_aplicacao_anterior), 2)), String.Format("({0} x {1})", entidade.kWhForaPonta.AlocacaoAutoProdutor, Math.Round(entidade.TarifaConsumoForaPontaApe.tusd - entidade.TarifaConsumoForaPontaApe.tusd_aplicacao_anterior, 5)), True))

            'APE 2 ,1
            For Each _hr In entidade.AutoProducaoOutrosMeses


                ' Each prior month adds another pair under the same codes 0302020068/69, and only
                ' the "REF." prefix tells them apart. These charges exist only in the non-partial,
                ' non-micro-generation branch.
                itensServ.Add(("0302020068", Convert.ToDouble(Math.Round(_hr.QtdPonta * (_hr.TusdApePonta - _hr.TusdPonta), 2)), String.Format("REF. {0} ({1} x {2})", _hr.Referencia, _hr.QtdPonta, Math.Round((_hr.TusdApePonta - _hr.TusdPonta), 5)), True))
                ' Fora ponta counterpart for the same prior month. An empty
                ' AutoProducaoOutrosMeses adds nothing in this loop.
                itensServ.Add(("0302020069", Convert.ToDouble(Math.Round(_hr.QtdForaPonta * (_hr.TusdApeForaPonta - _hr.TusdForaPonta), 2)), String.Format("REF. {0} ({1} x {2})", _hr.Referencia, _hr.QtdForaPonta, Math.Round((_hr.TusdApeForaPonta - _hr.TusdForaPonta), 5)), True))

            Next

        End If

        ' The flag tariff applies only to captive billed consumption and is skipped when the
        ' tariff is zero or negative.
        If entidade.TarifaBandeira > 0 Then
            ' TarifaBandeira is one rate shared by ponta and fora ponta, for example 1000 kWh ×
            ' 0.02 = 20.00. It multiplies ConsumoFaturadoCativo in every branch, even though the
            ' normal and micro-generation branches charged other consumption fields above.
            itensServ.Add(("0302120010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturadoCativo * entidade.TarifaBandeira, 2)), String.Format("({0} x {1})", entidade.kWhPonta.ConsumoFaturadoCativo, entidade.TarifaBandeira), True))
            ' Fora ponta flag item, at the same single rate as the ponta line.
            itensServ.Add(("0302120011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturadoCativo * entidade.TarifaBandeira, 2)), String.Format("({0} x {1})", entidade.kWhForaPonta.ConsumoFaturadoCativo, entidade.TarifaBandeira), True))
        End If
        'consumo anterior
        itensServ.Add(("0302022010", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturado * (-entidade.TarifaConsumoPonta.total), 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturado, entidade.TarifaConsumoPonta.total), True))
        ' Injected energy is credited by negating the total tariff, for example 200 kWh × −0.5 =
        ' −100.00. The reference shows the positive tariff.
        itensServ.Add(("0302022011", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturado * (-entidade.TarifaConsumoForaPonta.total), 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturado, entidade.TarifaConsumoForaPonta.total), True))

        ' GD1, GD2 and GD3 compensation items are always added, so an empty quantity still
        ' produces a 0.00 entry.
        itensServ.Add(("0302022020", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.total, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoPontaGD1.total), True))
        ' GD2 ponta compensation uses its own tariff record. GD1, GD2 and GD3 are each listed as a
        ' separate item and are not summed.
        itensServ.Add(("0302022030", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.total, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoPontaGD2.total), True))
        ' GD3 ponta compensation. Ponta codes step by 10 from 0302022020, and the fora ponta codes
        ' continue from 0302022050.
        itensServ.Add(("0302022040", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.total, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoPontaGD3.total), True))

        ' Fora ponta GD1 compensation at the fora ponta GD1 total. No negation is applied here,
        ' unlike the injected consumption credit, so the sign of the result follows the tariff.
        itensServ.Add(("0302022050", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.total, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoForaPontaGD1.total), True))
        ' Fora ponta GD2 compensation, with the same pattern as GD1.
        itensServ.Add(("0302022060", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.total, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoForaPontaGD2.total), True))
        ' Fora ponta GD3 compensation closes the six always-added GD items.
        itensServ.Add(("0302022070", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.total, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoForaPontaGD3.total), True))


        ' Billed ponta demand at the contracted tariff, for example 300 kW × 20.00 = 6000.00.
        itensServ.Add(("0302020021", Convert.ToDouble(Math.Round(entidade.kWPonta.ConsumoFaturado * entidade.TarifaDemandaPonta.contratada, 2)), String.Format("({0} x {1})", entidade.kWPonta.ConsumoFaturado, entidade.TarifaDemandaPonta.contratada), True))
        ' The demand difference is charged at the contracted tariff. Only exceeded demand uses the
        ' ultrapassada tariff.
        itensServ.Add(("0302020121", Convert.ToDouble(Math.Round(entidade.kWPonta.ConsumoDiferenca * entidade.TarifaDemandaPonta.contratada, 2)), String.Format("({0} x {1})", entidade.kWPonta.ConsumoDiferenca, entidade.TarifaDemandaPonta.contratada), True))

        ' Exceeded ponta demand at the ultrapassada rate, for example 20 kW × 40.00 = 800.00.
        itensServ.Add(("0302020022", Convert.ToDouble(Math.Round(entidade.kWPonta.ConsumoUltrapassado * entidade.TarifaDemandaPonta.ultrapassada, 2)), String.Format("({0} x {1})", entidade.kWPonta.ConsumoUltrapassado, entidade.TarifaDemandaPonta.ultrapassada), True))
        ' Fora ponta billed demand uses code 0302020023. Its informative quantity later uses
        ' 0302010025, while 0302010023 there holds the read value.
        itensServ.Add(("0302020023", Convert.ToDouble(Math.Round(entidade.kWForaPonta.ConsumoFaturado * entidade.TarifaDemandaForaPonta.contratada, 2)), String.Format("({0} x {1})", entidade.kWForaPonta.ConsumoFaturado, entidade.TarifaDemandaForaPonta.contratada), True))

        ' Fora ponta demand difference, again at the contracted rate rather than the exceeded
        ' rate.
        itensServ.Add(("0302020123", Convert.ToDouble(Math.Round(entidade.kWForaPonta.ConsumoDiferenca * entidade.TarifaDemandaForaPonta.contratada, 2)), String.Format("({0} x {1})", entidade.kWForaPonta.ConsumoDiferenca, entidade.TarifaDemandaForaPonta.contratada), True))

        ' Fora ponta exceeded demand uses code 0302020026, not a code next to 0302020023.
        itensServ.Add(("0302020026", Convert.ToDouble(Math.Round(entidade.kWForaPonta.ConsumoUltrapassado * entidade.TarifaDemandaForaPonta.ultrapassada, 2)), String.Format("({0} x {1})", entidade.kWForaPonta.ConsumoUltrapassado, entidade.TarifaDemandaForaPonta.ultrapassada), True))

        ' strModalidade is not a parameter, so its value at call time decides between the three AG
        ' items and the single 0302020070 item.
        If strModalidade = "AG" Then

            ' Under AG the generation demand charge goes under 0302020032 instead of 0302020070.
            ' Two more items with a one-space reference follow it.
            itensServ.Add(("0302020032", Convert.ToDouble(Math.Round(entidade.kWGeracao.DemandaGeracaoFaturado * entidade.TarifaDemandaGeracao.aplicacao, 2)), String.Format("({0} x {1})", entidade.kWGeracao.DemandaGeracaoFaturado, entidade.TarifaDemandaGeracao.aplicacao), True))
            ' The connection charge is rounded to two places. Its reference is a single space, not
            ' the empty string the tax items use.
            itensServ.Add(("9080000098", Convert.ToDouble(Math.Round(entidade.encargo_conexao, 2)), " ", True))
            ' The reduction is the generation demand charge negated and scaled by a percentage.
            ' For example, 500 kW × 10.00 × 20 / 100 gives −1000.00.
            itensServ.Add(("9070000095", Convert.ToDouble(Math.Round((((entidade.kWGeracao.DemandaGeracaoFaturado * (-entidade.TarifaDemandaGeracao.aplicacao)) * entidade.percentual_reducao_geracao) / 100), 2)), " ", True))

        Else

            ' Outside AG only the generation demand charge is added, with no connection charge and
            ' no reduction item.
            itensServ.Add(("0302020070", Convert.ToDouble(Math.Round(entidade.kWGeracao.DemandaGeracaoFaturado * entidade.TarifaDemandaGeracao.aplicacao, 2)), String.Format("({0} x {1})", entidade.kWGeracao.DemandaGeracaoFaturado, entidade.TarifaDemandaGeracao.aplicacao), True))

        End If
        'reativo
        itensServ.Add(("0302020013", Convert.ToDouble(Math.Round(entidade.kVarhPonta.ConsumoFaturado * entidade.TarifaEnergiaReativaPonta.teB1, 2)), String.Format("({0} x {1})", entidade.kVarhPonta.ConsumoFaturado, entidade.TarifaEnergiaReativaPonta.teB1), True))
        ' Reactive energy uses the teB1 field of each reactive tariff, for example 5000 kVArh ×
        ' 0.3 = 1500.00.
        itensServ.Add(("0302020014", Convert.ToDouble(Math.Round(entidade.kVarhForaPonta.ConsumoFaturado * entidade.TarifaEnergiaReativaForaPonta.teB1, 2)), String.Format("({0} x {1})", entidade.kVarhForaPonta.ConsumoFaturado, entidade.TarifaEnergiaReativaForaPonta.teB1), True))

        ' Reactive demand uses the aplicacao field of the reactive demand tariff instead of teB1.
        itensServ.Add(("0302020027", Convert.ToDouble(Math.Round(entidade.kVarPonta.ConsumoFaturado * entidade.TarifaDemandaReativaPonta.aplicacao, 2)), String.Format("({0} x {1})", entidade.kVarPonta.ConsumoFaturado, entidade.TarifaDemandaReativaPonta.aplicacao), True))
        ' Fora ponta reactive demand, with the same formula as ponta.
        itensServ.Add(("0302020028", Convert.ToDouble(Math.Round(entidade.kVarForaPonta.ConsumoFaturado * entidade.TarifaDemandaReativaForaPonta.aplicacao, 2)), String.Format("({0} x {1})", entidade.kVarForaPonta.ConsumoFaturado, entidade.TarifaDemandaReativaForaPonta.aplicacao), True))

        ' Provisional ponta kWh discount is qtd × percentual / 100, for example 2000 × 15 / 100 =
        ' 300.00. No sign test is made, so a negative percentual gives a negative item.
        itensServ.Add(("0302020055", Convert.ToDouble(Math.Round(entidade.DescProvkWhPonta.qtd * (entidade.DescProvkWhPonta.percentual / 100), 2)), String.Format("({0} x {1}% - {2})", entidade.DescProvkWhPonta.qtd, entidade.DescProvkWhPonta.percentual, entidade.DescProvkWhPonta.referencia), True))
        ' The two negations cancel, so this has the same sign as the ponta kWh discount above. For
        ' example, 1000 × (10 / −100) × −1 = 100.00.
        itensServ.Add(("0302020048", Convert.ToDouble(Math.Round(((entidade.DescProvkWhPontaApe.qtd * (entidade.DescProvkWhPontaApe.percentual / (-100))) * -1), 2)), String.Format("({0} x {1}% - {2})", entidade.DescProvkWhPontaApe.qtd, entidade.DescProvkWhPontaApe.percentual, entidade.DescProvkWhPontaApe.referencia), True))

        ' Provisional ponta kW discount with the same formula and no sign test.
        itensServ.Add(("0302020062", Convert.ToDouble(Math.Round(entidade.DescProvkWPonta.qtd * (entidade.DescProvkWPonta.percentual / 100), 2)), String.Format("({0} x {1}% - {2})", entidade.DescProvkWPonta.qtd, entidade.DescProvkWPonta.percentual, entidade.DescProvkWPonta.referencia), True))
        ' Fora ponta kW provisional discount. The reference shows qtd, the percentage with a "%"
        ' sign, and the record's referencia.
        itensServ.Add(("0302020063", Convert.ToDouble(Math.Round(entidade.DescProvkWForaPonta.qtd * (entidade.DescProvkWForaPonta.percentual / 100), 2)), String.Format("({0} x {1}% - {2})", entidade.DescProvkWForaPonta.qtd, entidade.DescProvkWForaPonta.percentual, entidade.DescProvkWForaPonta.referencia), True))


        ' Both kWh branches give a non-negative value for a non-negative qtd. A negative
        ' percentual_aplicacao is divided by −100, for example 1000 × (−5 / −100) = 50.00. The
        ' reference shows percentual_atual, not the percentage used in the value.
        If entidade.DescRealkWhPonta.percentual_aplicacao < 0 Then
            ' A negative ponta percentage selects code 0302020057. Dividing by −100 turns the
            ' value positive.
            itensServ.Add(("0302020057", Convert.ToDouble(Math.Round(entidade.DescRealkWhPonta.qtd * (entidade.DescRealkWhPonta.percentual_aplicacao / (-100)), 2)), String.Format("({0}% - {1})", entidade.DescRealkWhPonta.percentual_atual, entidade.DescRealkWhPonta.referencia), True))
        Else
            ' Zero falls into this branch, so a percentual_aplicacao of 0 gives a 0.00 item under
            ' 0302020058.
            itensServ.Add(("0302020058", Convert.ToDouble(Math.Round(entidade.DescRealkWhPonta.qtd * (entidade.DescRealkWhPonta.percentual_aplicacao / 100), 2)), String.Format("({0}% - {1})", entidade.DescRealkWhPonta.percentual_atual, entidade.DescRealkWhPonta.referencia), True))
        End If

        ' Unlike the kWh discount, the negative branch here divides by +100, so the value keeps
        ' the negative sign, for example 100 × (−5 / 100) = −5.00. The codes 0302020064 to
        ' 0302020067 chosen here are the same ones matched for retroactive discounts further down.
        If entidade.DescRealkWPonta.percentual_aplicacao < 0 Then

            ' Ponta and fora ponta share one sign test on the ponta record. The fora ponta item
            ' therefore follows the ponta sign, whatever its own percentual_aplicacao is.
            itensServ.Add(("0302020064", Convert.ToDouble(Math.Round(entidade.DescRealkWPonta.qtd * (entidade.DescRealkWPonta.percentual_aplicacao / 100), 2)), String.Format("({0}% - {1})", entidade.DescRealkWPonta.percentual_atual, entidade.DescRealkWPonta.referencia), True))
            ' Fora ponta reads its own qtd and percentual_aplicacao, but its code comes from the
            ' ponta test above.
            itensServ.Add(("0302020065", Convert.ToDouble(Math.Round(entidade.DescRealkWForaPonta.qtd * (entidade.DescRealkWForaPonta.percentual_aplicacao / 100), 2)), String.Format("({0}% - {1})", entidade.DescRealkWForaPonta.percentual_atual, entidade.DescRealkWForaPonta.referencia), True))

        Else

            ' With a zero or positive ponta percentage, ponta goes to 0302020066 and fora ponta to
            ' 0302020067. Each keeps the sign of its own product.
            itensServ.Add(("0302020066", Convert.ToDouble(Math.Round(entidade.DescRealkWPonta.qtd * (entidade.DescRealkWPonta.percentual_aplicacao / 100), 2)), String.Format("({0}% - {1})", entidade.DescRealkWPonta.percentual_atual, entidade.DescRealkWPonta.referencia), True))
            ' Fora ponta item in the non-negative branch. A negative fora ponta percentage here
            ' still gives a negative value under 0302020067.
            itensServ.Add(("0302020067", Convert.ToDouble(Math.Round(entidade.DescRealkWForaPonta.qtd * (entidade.DescRealkWForaPonta.percentual_aplicacao / 100), 2)), String.Format("({0}% - {1})", entidade.DescRealkWForaPonta.percentual_atual, entidade.DescRealkWForaPonta.referencia), True))

        End If


        ' The subsidy items mirror the charge items with the *_subvencao tariffs and an empty
        ' reference. There are no APE or flag subsidy items.
        If gstrEmpresa_UF = "SC" Then

            ' This block is added only when gstrEmpresa_UF equals "SC". It is read from outside
            ' the method at call time.
            If entidade.parcialmente_cativo Then

                ' Subsidy codes are the charge codes with the leading 0302 replaced by 0305, so
                ' 0302020010 becomes 0305020010.
                itensServ.Add(("0305020010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoPonta.total_subvencao, 2)), "", True))
                ' Fora ponta captive share at total_subvencao.
                itensServ.Add(("0305020011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturadoCativo * entidade.TarifaConsumoForaPonta.total_subvencao, 2)), "", True))
                ' Free ponta share at tusd_subvencao, matching the free charge item.
                itensServ.Add(("0305020060", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoPonta.tusd_subvencao, 2)), "", True))
                ' Fora ponta free share subsidy.
                itensServ.Add(("0305020061", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturadoLivre * entidade.TarifaConsumoForaPonta.tusd_subvencao, 2)), "", True))

            ElseIf entidade.micro_geracao Then
                ' The micro-generation subsidy uses read captive consumption, matching its charge
                ' items.
                itensServ.Add(("0305020010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoLidoCativo * entidade.TarifaConsumoPonta.total_subvencao, 2)), "", True))
                ' Fora ponta read captive consumption at total_subvencao.
                itensServ.Add(("0305020011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoLidoCativo * entidade.TarifaConsumoForaPonta.total_subvencao, 2)), "", True))
            Else

                ' The livre test picks tusd_subvencao or total_subvencao, in the same way the
                ' charge items pick tusd or total.
                itensServ.Add(("0305020010", Convert.ToDouble(Math.Round(entidade.kWhPonta.ConsumoFaturado * If(entidade.livre, entidade.TarifaConsumoPonta.tusd_subvencao, entidade.TarifaConsumoPonta.total_subvencao), 2)), "", True))
                ' Fora ponta counterpart with the same livre choice.
                itensServ.Add(("0305020011", Convert.ToDouble(Math.Round(entidade.kWhForaPonta.ConsumoFaturado * If(entidade.livre, entidade.TarifaConsumoForaPonta.tusd_subvencao, entidade.TarifaConsumoForaPonta.total_subvencao), 2)), "", True))

            End If


            'consumo anterior
            itensServ.Add(("0305022010", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturado * (-entidade.TarifaConsumoPonta.total_subvencao), 2)), "", True))
            ' Injected energy subsidies are negated like the charge credits, for example 200 ×
            ' −0.1 = −20.00.
            itensServ.Add(("0305022011", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturado * (-entidade.TarifaConsumoForaPonta.total_subvencao), 2)), "", True))

            ' GD compensation subsidies use the total_subvencao of each GD tariff with no
            ' negation, like their charge items.
            itensServ.Add(("0305022020", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.total_subvencao, 2)), "", True))
            itensServ.Add(("0305022030", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.total_subvencao, 2)), "", True))
            itensServ.Add(("0305022040", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.total_subvencao, 2)), "", True))

            ' Fora ponta GD subsidies follow the ponta ones, with codes 0305022050 to 0305022070.
            itensServ.Add(("0305022050", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.total_subvencao, 2)), "", True))
            itensServ.Add(("0305022060", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.total_subvencao, 2)), "", True))
            itensServ.Add(("0305022070", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.total_subvencao, 2)), "", True))


            ' Demand subsidies keep the charge rules: billed demand and difference at
            ' contratada_subvencao.
            itensServ.Add(("0305020021", Convert.ToDouble(Math.Round(entidade.kWPonta.ConsumoFaturado * entidade.TarifaDemandaPonta.contratada_subvencao, 2)), "", True))
            ' The ponta difference subsidy uses code 0305020121, mirroring the charge code
            ' 0302020121.
            itensServ.Add(("0305020121", Convert.ToDouble(Math.Round(entidade.kWPonta.ConsumoDiferenca * entidade.TarifaDemandaPonta.contratada_subvencao, 2)), "", True))

            ' Exceeded demand subsidies use ultrapassada_subvencao.
            itensServ.Add(("0305020022", Convert.ToDouble(Math.Round(entidade.kWPonta.ConsumoUltrapassado * entidade.TarifaDemandaPonta.ultrapassada_subvencao, 2)), "", True))
            ' Fora ponta billed demand subsidy at contratada_subvencao.
            itensServ.Add(("0305020023", Convert.ToDouble(Math.Round(entidade.kWForaPonta.ConsumoFaturado * entidade.TarifaDemandaForaPonta.contratada_subvencao, 2)), "", True))
            itensServ.Add(("0305020123", Convert.ToDouble(Math.Round(entidade.kWForaPonta.ConsumoDiferenca * entidade.TarifaDemandaForaPonta.contratada_subvencao, 2)), "", True))
            ' Fora ponta exceeded demand subsidy under 0305020026.
            itensServ.Add(("0305020026", Convert.ToDouble(Math.Round(entidade.kWForaPonta.ConsumoUltrapassado * entidade.TarifaDemandaForaPonta.ultrapassada_subvencao, 2)), "", True))

            ' The generation demand subsidy is always 0305020070, whatever strModalidade is.
            itensServ.Add(("0305020070", Convert.ToDouble(Math.Round(entidade.kWGeracao.DemandaGeracaoFaturado * entidade.TarifaDemandaGeracao.aplicacao_subvencao, 2)), "", True))
            ' Reactive energy subsidy at teB1_subvencao.
            itensServ.Add(("0305020013", Convert.ToDouble(Math.Round(entidade.kVarhPonta.ConsumoFaturado * entidade.TarifaEnergiaReativaPonta.teB1_subvencao, 2)), "", True))
            itensServ.Add(("0305020014", Convert.ToDouble(Math.Round(entidade.kVarhForaPonta.ConsumoFaturado * entidade.TarifaEnergiaReativaForaPonta.teB1_subvencao, 2)), "", True))

            ' Reactive demand subsidy at aplicacao_subvencao.
            itensServ.Add(("0305020027", Convert.ToDouble(Math.Round(entidade.kVarPonta.ConsumoFaturado * entidade.TarifaDemandaReativaPonta.aplicacao_subvencao, 2)), "", True))
            itensServ.Add(("0305020028", Convert.ToDouble(Math.Round(entidade.kVarForaPonta.ConsumoFaturado * entidade.TarifaDemandaReativaForaPonta.aplicacao_subvencao, 2)), "", True))

            ' The subvencao value on entidade is added as its own item, rounded to two places.
            ' This method does not compute it from the subsidy items above.
            itensServ.Add(("9070000076", Convert.ToDouble(Math.Round(entidade.subvencao, 2)), "", True))


        End If

        ' The tax amounts are taken as computed on entidade and are not rounded here.
        itensServ.Add(("0302020029", Convert.ToDouble(entidade.valor_pis), "", True))
        ' COFINS value, added as it stands, under the code next to PIS.
        itensServ.Add(("0302020030", Convert.ToDouble(entidade.valor_cofins), "", True))
        ' ICMS value goes under a code in the 030203 group, apart from PIS and COFINS.
        itensServ.Add(("0302030009", Convert.ToDouble(entidade.valor_icms), "", True))

        ' For Each over an empty list would also add nothing, so the Count test only skips the
        ' loop setup.
        If entidade.Convenios.Count > 0 Then
            ' Each convenio keeps its own CONVENIO as code. These items can therefore carry any
            ' code, including codes this method adds elsewhere.
            For Each rc As Entidade.entidadeConvenios In entidade.Convenios
                ' String.Format turns CONVENIO into text, and a Nothing code becomes an empty
                ' string. VALOR is added as it is, without rounding.
                itensServ.Add((String.Format("{0}", rc.CONVENIO), rc.VALOR, rc.REF, True))
            Next
        End If

        ' Taxes follow the convenio pattern, with their own code field.
        If entidade.Taxas.Count > 0 Then
            For Each tx As Entidade.entidadeTaxas In entidade.Taxas
                ' CODIGO becomes the code text, VALOR is added unrounded, and REF is the
                ' reference.
                itensServ.Add((String.Format("{0}", tx.CODIGO), tx.VALOR, tx.REF, True))
            Next
        End If

        ' valor_cip is added unrounded after the convenio and tax items, whatever the classe.
        itensServ.Add(("0301000003", Convert.ToDouble(entidade.valor_cip), "", True))

        ' Under VB's loose typing the first character of classe is compared as a number with 6. A
        ' non-numeric first character cannot be converted to a number. Classes starting with 6 get
        ' no fine, interest or monetary correction items.
        If Strings.Left(entidade.classe, 1) <> 6 Then
            ' An empty MultaJurosCorrecao adds nothing even when the classe test passes.
            If entidade.MultaJurosCorrecao.Count > 0 Then
                For Each rc As Entidade.entidadeMultaJuros In entidade.MultaJurosCorrecao
                    ' Each record adds three items, for fine, interest and correction. All three
                    ' share a reference built from NUMNF and ANOMES_FAT with a leading space, so
                    ' two records give six items.
                    itensServ.Add(("9080000061", rc.VLRMULTA, String.Format(" FATURA {0} {1}", rc.NUMNF, rc.ANOMES_FAT), True))
                    ' Interest for the same invoice, under 9080000066.
                    itensServ.Add(("9080000066", rc.VLRJUROS, String.Format(" FATURA {0} {1}", rc.NUMNF, rc.ANOMES_FAT), True))
                    ' Monetary correction for the same invoice, under 9080000067.
                    itensServ.Add(("9080000067", rc.VLRCM, String.Format(" FATURA {0} {1}", rc.NUMNF, rc.ANOMES_FAT), True))
                Next
            End If
        End If

        ' Substitution tax values are added only for a livre consumer. Their bases and rates
        ' further down are added in every case.
        If entidade.livre Then
            ' PIS substitution value, unrounded.
            itensServ.Add(("0602020002", Convert.ToDouble(entidade.valor_pis_st), "", True))
            itensServ.Add(("0602020003", Convert.ToDouble(entidade.valor_cof_st), "", True))
            itensServ.Add(("0602020001", Convert.ToDouble(entidade.valor_icm_st), "", True))
        End If

        ' The two CDE charges are added whatever the branch, unrounded.
        itensServ.Add(("0302990080", Convert.ToDouble(entidade.encargo_cde_covid), "", True))
        ' Second CDE charge, under 0302990070.
        itensServ.Add(("0302990070", Convert.ToDouble(entidade.encargo_cde_esc_hid), "", True))

        'parselamento
        If entidade.Parcelamento.Count > 0 Then
            ' Installments all use the fixed code 9080000011. Each is told apart by its reference.
            For Each rc As Entidade.entidadeParcelamento In entidade.Parcelamento
                ' The reference joins ID_PARCELA and REFERENCIA. For example, parcel 3 gives "3 ("
                ' followed by its REFERENCIA and ")".
                itensServ.Add(("9080000011", rc.VALOR, String.Format("{0} ({1})", rc.ID_PARCELA, rc.REFERENCIA), True))
            Next
        End If

        ' Retroactive discounts are read here and again near the end, so both loops see the same
        ' list.
        If entidade.DescontosRetroativos.Count > 0 Then
            ' Items from this list are typed as convenio records, so they have CONVENIO, VLRPAGO,
            ' SIT and REF.
            For Each rc As Entidade.entidadeConvenios In entidade.DescontosRetroativos
                ' VB's And evaluates both sides. Records marked "*" or with VLRPAGO of zero or
                ' less are skipped, and the total-code loop further down must use the same filter.
                If rc.SIT <> "*" And rc.VLRPAGO > 0 Then
                    ' The amount is VLRPAGO, not VALOR, and it is added unrounded.
                    itensServ.Add((String.Format("{0}", rc.CONVENIO), rc.VLRPAGO, rc.REF, True))
                End If
            Next
        End If
        ' Returns are added in the same shape as convenio items, with the code taken from
        ' CONVENIO.
        If entidade.Devolucoes.Count > 0 Then
            For Each rc As Entidade.entidadeConvenios In entidade.Devolucoes
                ' Returns are filtered only on a positive VLRPAGO, with no SIT check.
                If rc.VLRPAGO > 0 Then
                    ' VLRPAGO is the amount here as well, with REF as the reference.
                    itensServ.Add((String.Format("{0}", rc.CONVENIO), rc.VLRPAGO, rc.REF, True))
                End If
            Next
        End If


        'Consumo média

        entidade.TarifaConsumoPonta.codigo_tusd = If(entidade.livre, entidade.TarifaConsumoPonta.codigo_tusd.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoPonta.codigo_tusd)
        ' When livre, the consumption tariff codes on entidade are rewritten in place, and the
        ' change stays on entidade after this method returns. It must run before the tariff-rate
        ' items below read codigo_tusd, codigo_te and codigo_total. Calling Replace on a Nothing
        ' code throws, so these codes must be set whenever livre is true. The replacements run in
        ' order, for example "XAVX" becomes "XALX". The APE tariff codes are never rewritten.
        entidade.TarifaConsumoPonta.codigo_te = If(entidade.livre, entidade.TarifaConsumoPonta.codigo_te.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoPonta.codigo_te)
        ' The total code gets the same replacement chain as the tusd and te codes above.
        entidade.TarifaConsumoPonta.codigo_total = If(entidade.livre, entidade.TarifaConsumoPonta.codigo_total.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoPonta.codigo_total)

        ' Fora ponta codes get the same rewrite, so all six consumption codes change together when
        ' livre is set.
        entidade.TarifaConsumoForaPonta.codigo_tusd = If(entidade.livre, entidade.TarifaConsumoForaPonta.codigo_tusd.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoForaPonta.codigo_tusd)
        ' Fora ponta te code rewrite.
        entidade.TarifaConsumoForaPonta.codigo_te = If(entidade.livre, entidade.TarifaConsumoForaPonta.codigo_te.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoForaPonta.codigo_te)
        ' Fora ponta total code rewrite, the last of the six.
        entidade.TarifaConsumoForaPonta.codigo_total = If(entidade.livre, entidade.TarifaConsumoForaPonta.codigo_total.Replace("AV", "AL").Replace("AA", "AL").Replace("A3", "AL"), entidade.TarifaConsumoForaPonta.codigo_total)

        ' The tariff-rate items carry the tariff itself as the value, not an amount, and are added
        ' only when the rate is positive.
        If entidade.TarifaConsumoPonta.tusd > 0 Then
            ' The code here is the codigo_tusd rewritten above, so a livre consumer's rate items
            ' carry the replaced code.
            itensServ.Add((entidade.TarifaConsumoPonta.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoPonta.tusd), "", True))
        End If
        ' The te rate is listed separately from tusd.
        If entidade.TarifaConsumoPonta.te > 0 Then
            ' The value is the te rate itself, not a product with consumption.
            itensServ.Add((entidade.TarifaConsumoPonta.codigo_te, Convert.ToDouble(entidade.TarifaConsumoPonta.te), "", True))
        End If

        ' The total rate is listed besides tusd and te, so one period can carry three rate items.
        If entidade.TarifaConsumoPonta.total > 0 Then
            itensServ.Add((entidade.TarifaConsumoPonta.codigo_total, Convert.ToDouble(entidade.TarifaConsumoPonta.total), "", True))
        End If

        ' Fora ponta rate items follow the same three tests.
        If entidade.TarifaConsumoForaPonta.tusd > 0 Then
            itensServ.Add((entidade.TarifaConsumoForaPonta.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoForaPonta.tusd), "", True))
        End If
        ' Fora ponta te rate.
        If entidade.TarifaConsumoForaPonta.te > 0 Then
            itensServ.Add((entidade.TarifaConsumoForaPonta.codigo_te, Convert.ToDouble(entidade.TarifaConsumoForaPonta.te), "", True))
        End If
        ' Fora ponta total rate.
        If entidade.TarifaConsumoForaPonta.total > 0 Then
            itensServ.Add((entidade.TarifaConsumoForaPonta.codigo_total, Convert.ToDouble(entidade.TarifaConsumoForaPonta.total), "", True))
        End If
        'demanda
        If entidade.TarifaDemandaPonta.contratada > 0 Then
            ' Demand rate codes come from codigo_contratada and codigo_ultrapassada, which this
            ' method never rewrites.
            itensServ.Add((entidade.TarifaDemandaPonta.codigo_contratada, Convert.ToDouble(entidade.TarifaDemandaPonta.contratada), "", True))
        End If
        ' Exceeded demand rate, added only when positive.
        If entidade.TarifaDemandaPonta.ultrapassada > 0 Then
            itensServ.Add((entidade.TarifaDemandaPonta.codigo_ultrapassada, Convert.ToDouble(entidade.TarifaDemandaPonta.ultrapassada), "", True))
        End If

        ' Fora ponta contracted demand rate.
        If entidade.TarifaDemandaForaPonta.contratada > 0 Then
            itensServ.Add((entidade.TarifaDemandaForaPonta.codigo_contratada, Convert.ToDouble(entidade.TarifaDemandaForaPonta.contratada), "", True))
        End If
        ' Fora ponta exceeded demand rate.
        If entidade.TarifaDemandaForaPonta.ultrapassada > 0 Then
            itensServ.Add((entidade.TarifaDemandaForaPonta.codigo_ultrapassada, Convert.ToDouble(entidade.TarifaDemandaForaPonta.ultrapassada), "", True))
        End If

        ' APE rate items are added whenever their rates are positive. This includes the partial
        ' and micro-generation paths, where no APE charge was listed.
        If entidade.TarifaConsumoPontaApe.tusd > 0 Then
            itensServ.Add((entidade.TarifaConsumoPontaApe.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoPontaApe.tusd), "", True))
        End If
        ' APE ponta te rate.
        If entidade.TarifaConsumoPontaApe.te > 0 Then
            itensServ.Add((entidade.TarifaConsumoPontaApe.codigo_te, Convert.ToDouble(entidade.TarifaConsumoPontaApe.te), "", True))
        End If

        ' APE ponta total rate.
        If entidade.TarifaConsumoPontaApe.total > 0 Then
            itensServ.Add((entidade.TarifaConsumoPontaApe.codigo_total, Convert.ToDouble(entidade.TarifaConsumoPontaApe.total), "", True))
        End If

        ' APE fora ponta rates follow the same three positive-value tests.
        If entidade.TarifaConsumoForaPontaApe.tusd > 0 Then
            itensServ.Add((entidade.TarifaConsumoForaPontaApe.codigo_tusd, Convert.ToDouble(entidade.TarifaConsumoForaPontaApe.tusd), "", True))
        End If
        ' APE fora ponta te rate.
        If entidade.TarifaConsumoForaPontaApe.te > 0 Then
            itensServ.Add((entidade.TarifaConsumoForaPontaApe.codigo_te, Convert.ToDouble(entidade.TarifaConsumoForaPontaApe.te), "", True))
        End If
        ' APE fora ponta total rate.
        If entidade.TarifaConsumoForaPontaApe.total > 0 Then
            itensServ.Add((entidade.TarifaConsumoForaPontaApe.codigo_total, Convert.ToDouble(entidade.TarifaConsumoForaPontaApe.total), "", True))
        End If

        'informativo
        itensServ.Add(("0302040007", Convert.ToDouble(entidade.kWhPonta.LeituraAnterior), "", False))
        ' Meter readings and quantities carry False as the last field. Tax bases, retentions and
        ' amounts later in the method still carry True.
        itensServ.Add(("0302040008", Convert.ToDouble(entidade.kWhPonta.LeituraAtual), "", False))

        ' Fora ponta kWh readings follow the ponta pair, previous reading first and current
        ' second.
        itensServ.Add(("0302040009", Convert.ToDouble(entidade.kWhForaPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040010", Convert.ToDouble(entidade.kWhForaPonta.LeituraAtual), "", False))

        ' Demand readings, ponta then fora ponta, use consecutive codes 0302040011 to 0302040014.
        itensServ.Add(("0302040011", Convert.ToDouble(entidade.kWPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040012", Convert.ToDouble(entidade.kWPonta.LeituraAtual), "", False))

        itensServ.Add(("0302040013", Convert.ToDouble(entidade.kWForaPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040014", Convert.ToDouble(entidade.kWForaPonta.LeituraAtual), "", False))

        ' Reactive energy readings continue with codes 0302040015 to 0302040018.
        itensServ.Add(("0302040015", Convert.ToDouble(entidade.kVarhPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040016", Convert.ToDouble(entidade.kVarhPonta.LeituraAtual), "", False))

        itensServ.Add(("0302040017", Convert.ToDouble(entidade.kVarhForaPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040018", Convert.ToDouble(entidade.kVarhForaPonta.LeituraAtual), "", False))

        ' mwh_medio and mwh_horas are added as they stand, with no rounding.
        itensServ.Add(("0302040030", Convert.ToDouble(entidade.mwh_medio), "", False))
        itensServ.Add(("0302040031", Convert.ToDouble(entidade.mwh_horas), "", False))

        ' Current-month APE allocations are listed as quantities in every branch, even though the
        ' current-month APE charges were added only in the normal branch.
        itensServ.Add(("0302010068", Convert.ToDouble(entidade.kWhPonta.AlocacaoAutoProdutor), "", False))
        ' Fora ponta current-month APE quantity.
        itensServ.Add(("0302010069", Convert.ToDouble(entidade.kWhForaPonta.AlocacaoAutoProdutor), "", False))
        'APE 2 ,1
        For Each _hr In entidade.AutoProducaoOutrosMeses
            ' Unlike the prior-month APE charges, these quantity items are added in every branch,
            ' with the month as the reference.
            itensServ.Add(("0302010068", Convert.ToDouble(_hr.QtdPonta), _hr.Referencia, False))
            ' Fora ponta quantity for the same month. An empty list adds no pair.
            itensServ.Add(("0302010069", Convert.ToDouble(_hr.QtdForaPonta), _hr.Referencia, False))
        Next
        If entidade.parcialmente_cativo Then
            ' For a partially captive consumer, codes 10/11 carry captive plus free consumption,
            ' and 60/61 repeat the free share. For example, 800 + 200 gives 1000.
            itensServ.Add(("0302010010", Convert.ToDouble(entidade.kWhPonta.ConsumoFaturadoCativo + entidade.kWhPonta.ConsumoFaturadoLivre), "", False))
            ' Fora ponta total of captive plus free consumption.
            itensServ.Add(("0302010011", Convert.ToDouble(entidade.kWhForaPonta.ConsumoFaturadoCativo + entidade.kWhForaPonta.ConsumoFaturadoLivre), "", False))
            ' The free ponta share is repeated on its own under 0302010060.
            itensServ.Add(("0302010060", Convert.ToDouble(entidade.kWhPonta.ConsumoFaturadoLivre), "", False))
            ' Free fora ponta share under 0302010061.
            itensServ.Add(("0302010061", Convert.ToDouble(entidade.kWhForaPonta.ConsumoFaturadoLivre), "", False))
        ElseIf entidade.micro_geracao Then
            ' Micro-generation shows read captive consumption, the same quantity it was charged
            ' on.
            itensServ.Add(("0302010010", Convert.ToDouble(entidade.kWhPonta.ConsumoLidoCativo), "", False))
            itensServ.Add(("0302010011", Convert.ToDouble(entidade.kWhForaPonta.ConsumoLidoCativo), "", False))
        Else
            ' The normal path shows billed consumption, whether livre is set or not.
            itensServ.Add(("0302010010", Convert.ToDouble(entidade.kWhPonta.ConsumoFaturado), "", False))
            itensServ.Add(("0302010011", Convert.ToDouble(entidade.kWhForaPonta.ConsumoFaturado), "", False))
        End If

        ' Ponta demand items come in this order: read, contracted, billed, difference, exceeded
        ' and previous contracted.
        itensServ.Add(("0302010019", Convert.ToDouble(entidade.kWPonta.ConsumoLido), "", False))
        ' The contracted ponta demand comes from entidade itself, not from the kW record.
        itensServ.Add(("0302010020", Convert.ToDouble(entidade.demanda_contratada_ponta), "", False))
        itensServ.Add(("0302010021", Convert.ToDouble(entidade.kWPonta.ConsumoFaturado), "", False))
        itensServ.Add(("0302010121", Convert.ToDouble(entidade.kWPonta.ConsumoDiferenca), "", False))
        itensServ.Add(("0302010022", Convert.ToDouble(entidade.kWPonta.ConsumoUltrapassado), "", False))
        ' Previous contracted ponta demand under 0302010030.
        itensServ.Add(("0302010030", Convert.ToDouble(entidade.demanda_contratada_anterior_ponta), "", False))

        ' Fora ponta demand follows the same order, with codes ending 23, 24, 25, 123, 26 and 34.
        itensServ.Add(("0302010023", Convert.ToDouble(entidade.kWForaPonta.ConsumoLido), "", False))
        itensServ.Add(("0302010024", Convert.ToDouble(entidade.demanda_contratada_fora_ponta), "", False))
        itensServ.Add(("0302010025", Convert.ToDouble(entidade.kWForaPonta.ConsumoFaturado), "", False))

        itensServ.Add(("0302010123", Convert.ToDouble(entidade.kWForaPonta.ConsumoDiferenca), "", False))

        itensServ.Add(("0302010026", Convert.ToDouble(entidade.kWForaPonta.ConsumoUltrapassado), "", False))
        itensServ.Add(("0302010034", Convert.ToDouble(entidade.demanda_contratada_anterior_fora_ponta), "", False))

        ' The generation demand quantity always uses 0302010070, even when AG charged it under
        ' 0302020032.
        itensServ.Add(("0302010070", Convert.ToDouble(entidade.kWGeracao.DemandaGeracaoFaturado), "", False))

        ' Billed reactive energy quantities, ponta then fora ponta.
        itensServ.Add(("0302010013", Convert.ToDouble(entidade.kVarhPonta.ConsumoFaturado), "", False))
        itensServ.Add(("0302010014", Convert.ToDouble(entidade.kVarhForaPonta.ConsumoFaturado), "", False))

        ' Billed reactive demand quantities, ponta then fora ponta.
        itensServ.Add(("0302010027", Convert.ToDouble(entidade.kVarPonta.ConsumoFaturado), "", False))
        itensServ.Add(("0302010028", Convert.ToDouble(entidade.kVarForaPonta.ConsumoFaturado), "", False))

        ' Injected ponta items list the readings, then read and billed totals, then read and
        ' billed quantities for GD1, GD2 and GD3.
        itensServ.Add(("0302040021", Convert.ToDouble(entidade.kWhInjPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040022", Convert.ToDouble(entidade.kWhInjPonta.LeituraAtual), "", False))
        itensServ.Add(("0302012010", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLido), "", False))

        ' Billed injected ponta total, the quantity credited at the negated total tariff.
        itensServ.Add(("0302012020", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturado), "", False))
        itensServ.Add(("0302012021", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLidoGD1), "", False))
        itensServ.Add(("0302012022", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturadoGD1), "", False))

        itensServ.Add(("0302012023", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLidoGD2), "", False))
        itensServ.Add(("0302012024", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturadoGD2), "", False))

        itensServ.Add(("0302012025", Convert.ToDouble(entidade.kWhInjPonta.ConsumoLidoGD3), "", False))
        itensServ.Add(("0302012026", Convert.ToDouble(entidade.kWhInjPonta.ConsumoFaturadoGD3), "", False))

        ' Injected fora ponta uses 0302040023 and 0302040024 for readings, and 0302012011 and
        ' 0302012027 to 0302012033 for quantities.
        itensServ.Add(("0302040023", Convert.ToDouble(entidade.kWhInjForaPonta.LeituraAnterior), "", False))
        itensServ.Add(("0302040024", Convert.ToDouble(entidade.kWhInjForaPonta.LeituraAtual), "", False))
        itensServ.Add(("0302012011", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLido), "", False))
        ' Billed injected fora ponta total.
        itensServ.Add(("0302012027", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturado), "", False))

        itensServ.Add(("0302012028", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLidoGD1), "", False))
        itensServ.Add(("0302012029", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturadoGD1), "", False))

        itensServ.Add(("0302012030", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLidoGD2), "", False))
        itensServ.Add(("0302012031", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturadoGD2), "", False))
        itensServ.Add(("0302012032", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoLidoGD3), "", False))
        itensServ.Add(("0302012033", Convert.ToDouble(entidade.kWhInjForaPonta.ConsumoFaturadoGD3), "", False))


        ' The GD1 ponta compensation is split into tusd, te and their negativa parts, each rounded
        ' separately, for example 100 × 0.25 = 25.00.
        itensServ.Add(("0302022021", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.tusd, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoPontaGD1.tusd), True))
        ' GD1 ponta te part.
        itensServ.Add(("0302022022", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.te, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoPontaGD1.te), True))
        ' The tusd_negativa part is multiplied as stored, with no extra negation here.
        itensServ.Add(("0302022023", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.tusd_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoPontaGD1.tusd_negativa), True))
        ' GD1 ponta te_negativa part.
        itensServ.Add(("0302022024", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoPontaGD1.te_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoPontaGD1.te_negativa), True))

        ' The GD2 ponta split follows the GD1 pattern, with codes ending 31 to 34.
        itensServ.Add(("0302022031", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.tusd, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoPontaGD2.tusd), True))
        itensServ.Add(("0302022032", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.te, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoPontaGD2.te), True))
        itensServ.Add(("0302022033", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.tusd_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoPontaGD2.tusd_negativa), True))
        itensServ.Add(("0302022034", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoPontaGD2.te_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoPontaGD2.te_negativa), True))


        ' The GD3 ponta split uses codes ending 41 to 44.
        itensServ.Add(("0302022041", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.tusd, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoPontaGD3.tusd), True))
        itensServ.Add(("0302022042", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.te, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoPontaGD3.te), True))
        itensServ.Add(("0302022043", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.tusd_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoPontaGD3.tusd_negativa), True))
        itensServ.Add(("0302022044", Convert.ToDouble(Math.Round(entidade.kWhInjPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoPontaGD3.te_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoPontaGD3.te_negativa), True))

        ' Fora ponta GD breakdown reuses the same codes as the ponta breakdown above, so each of
        ' these codes appears twice in the list, ponta first.
        itensServ.Add(("0302022021", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.tusd, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoForaPontaGD1.tusd), True))
        ' Fora ponta GD1 te part, under the same code as the ponta te part.
        itensServ.Add(("0302022022", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.te, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoForaPontaGD1.te), True))
        itensServ.Add(("0302022023", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.tusd_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoForaPontaGD1.tusd_negativa), True))
        itensServ.Add(("0302022024", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD1 * entidade.TarifaCompensacaoForaPontaGD1.te_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD1, entidade.TarifaCompensacaoForaPontaGD1.te_negativa), True))

        ' Fora ponta GD2 split, reusing codes 0302022031 to 0302022034.
        itensServ.Add(("0302022031", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.tusd, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoForaPontaGD2.tusd), True))
        itensServ.Add(("0302022032", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.te, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoForaPontaGD2.te), True))
        itensServ.Add(("0302022033", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.tusd_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoForaPontaGD2.tusd_negativa), True))
        itensServ.Add(("0302022034", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD2 * entidade.TarifaCompensacaoForaPontaGD2.te_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD2, entidade.TarifaCompensacaoForaPontaGD2.te_negativa), True))

        ' Fora ponta GD3 split, reusing codes 0302022041 to 0302022044.
        itensServ.Add(("0302022041", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.tusd, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoForaPontaGD3.tusd), True))
        itensServ.Add(("0302022042", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.te, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoForaPontaGD3.te), True))
        itensServ.Add(("0302022043", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.tusd_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoForaPontaGD3.tusd_negativa), True))
        ' Last fora ponta GD part. After it, each of the twelve breakdown codes is present twice.
        itensServ.Add(("0302022044", Convert.ToDouble(Math.Round(entidade.kWhInjForaPonta.ConsumoFaturadoGD3 * entidade.TarifaCompensacaoForaPontaGD3.te_negativa, 2)), String.Format("({0} x {1})", entidade.kWhInjForaPonta.ConsumoFaturadoGD3, entidade.TarifaCompensacaoForaPontaGD3.te_negativa), True))

        ' PIS and COFINS bases are added unrounded with the True flag, while their rates below
        ' carry False.
        itensServ.Add(("0302020033", Convert.ToDouble(entidade.base_pis), "", True))
        itensServ.Add(("0302020034", Convert.ToDouble(entidade.base_cofins), "", True))

        ' These rate codes start with 40 and are outside the 0302 numbering.
        itensServ.Add(("40PIS00001", Convert.ToDouble(entidade.aliquota_pis), "", False))
        itensServ.Add(("40COF00001", Convert.ToDouble(entidade.aliquota_cofins), "", False))

        ' ICMS base, with the True flag like the other bases.
        itensServ.Add(("0302030001", Convert.ToDouble(entidade.base_icms), "", True))
        ' The ICMS rate carries False, like the PIS and COFINS rates.
        itensServ.Add(("0302030002", Convert.ToDouble(entidade.aliquota_icms), "", False))

        ' The IBS and CBS base and value items all carry False, unlike the PIS, COFINS and ICMS
        ' bases.
        itensServ.Add(("0802020035", Convert.ToDouble(entidade.aliquota_ibs), "", False))
        itensServ.Add(("0802020036", Convert.ToDouble(entidade.base_ibs), "", False))
        itensServ.Add(("0802020037", Convert.ToDouble(entidade.valor_ibs), "", False))

        ' The CBS triple mirrors the IBS one: rate, base, value.
        itensServ.Add(("0802020038", Convert.ToDouble(entidade.aliquota_cbs), "", False))
        itensServ.Add(("0802020039", Convert.ToDouble(entidade.base_cbs), "", False))
        itensServ.Add(("0802020040", Convert.ToDouble(entidade.valor_cbs), "", False))

        ' Provisional discount percentages are listed only for ponta kWh and ponta kW. No fora
        ' ponta percentage item is added.
        itensServ.Add(("0302010055", Convert.ToDouble(entidade.DescProvkWhPonta.percentual), "", False))
        ' The ponta kW percentage goes under 0302010051.
        itensServ.Add(("0302010051", Convert.ToDouble(entidade.DescProvkWPonta.percentual), "", False))

        ' These are the same values as the kW provisional discounts above, added once more under a
        ' single code for ponta and fora ponta. Here the reference has no "%" sign.
        itensServ.Add(("0302020051", Convert.ToDouble(Math.Round(entidade.DescProvkWPonta.qtd * (entidade.DescProvkWPonta.percentual / 100), 2)), String.Format("({0} x {1} - {2})", entidade.DescProvkWPonta.qtd, entidade.DescProvkWPonta.percentual, entidade.DescProvkWPonta.referencia), True))
        ' The fora ponta value goes under the same code, so 0302020051 is always added twice.
        itensServ.Add(("0302020051", Convert.ToDouble(Math.Round(entidade.DescProvkWForaPonta.qtd * (entidade.DescProvkWForaPonta.percentual / 100), 2)), String.Format("({0} x {1} - {2})", entidade.DescProvkWForaPonta.qtd, entidade.DescProvkWForaPonta.percentual, entidade.DescProvkWForaPonta.referencia), True))

        If entidade.DescontosRetroativos.Count > 0 Then
            ' These records pass the same SIT and VLRPAGO filter as the loop above, so each
            ' matched discount is listed twice: once under its own code and once under a total
            ' code. Only codes 0302020064/65 map to 0302020053 and only 66/67 map to 0302020054.
            ' Any other CONVENIO gets no total entry.
            For Each rc As Entidade.entidadeConvenios In entidade.DescontosRetroativos
                If rc.SIT <> "*" And rc.VLRPAGO > 0 Then
                    ' Contains uses ordinary string equality, so a CONVENIO with extra spaces or
                    ' other text matches neither group.
                    If {"0302020064", "0302020065"}.Contains(rc.CONVENIO) Then
                        ' VLRPAGO is added unrounded under the total code, with the record's REF.
                        itensServ.Add(("0302020053", Convert.ToDouble(rc.VLRPAGO), rc.REF, True))
                    ElseIf {"0302020066", "0302020067"}.Contains(rc.CONVENIO) Then
                        ' Codes 66 and 67 collect under 0302020054.
                        itensServ.Add(("0302020054", Convert.ToDouble(rc.VLRPAGO), rc.REF, True))
                    End If
                End If
            Next
        End If

        ' This uses the same sign test as the kW discount above and must stay in step with it. In
        ' the negative branch the ×−1 makes the total positive, for example 100 × (−5 / 100) × −1
        ' = 5.00, while the item above keeps −5.00. Ponta and fora ponta both go under one code,
        ' added twice.
        If entidade.DescRealkWPonta.percentual_aplicacao < 0 Then

            itensServ.Add(("0302020053", Convert.ToDouble(Math.Round((entidade.DescRealkWPonta.qtd * (entidade.DescRealkWPonta.percentual_aplicacao / 100)) * -1, 2)), "", True))
            itensServ.Add(("0302020053", Convert.ToDouble(Math.Round((entidade.DescRealkWForaPonta.qtd * (entidade.DescRealkWForaPonta.percentual_aplicacao / 100)) * -1, 2)), "", True))

        Else

            ' In the zero-or-positive branch, the totals keep the same sign as the 66 and 67 items
            ' above.
            itensServ.Add(("0302020054", Convert.ToDouble(Math.Round(entidade.DescRealkWPonta.qtd * (entidade.DescRealkWPonta.percentual_aplicacao / 100), 2)), "", True))
            ' Fora ponta total under 0302020054, the second entry of that code from this block.
            itensServ.Add(("0302020054", Convert.ToDouble(Math.Round(entidade.DescRealkWForaPonta.qtd * (entidade.DescRealkWForaPonta.percentual_aplicacao / 100), 2)), "", True))

        End If

        ' Purchased energy and intermediate ICMS values are informative and carry the False flag.
        itensServ.Add(("0601010001", Convert.ToDouble(entidade.energia_comprada), "", False))
        ' Intermediate ICMS base, unrounded.
        itensServ.Add(("0601010002", Convert.ToDouble(entidade.base_icms_intermediaria), "", False))
        itensServ.Add(("0601010003", Convert.ToDouble(entidade.valor_icms_intermediario), "", False))
        ' This item carries 0.0 as its value, and its content is the reference text. The same
        ' holds for 0302080099.
        itensServ.Add(("0601010004", 0.0, String.Format("{0}", entidade.referencia_preco_medio), False))
        ' Average price, unrounded.
        itensServ.Add(("0601010005", Convert.ToDouble(entidade.preco_medio), "", False))
        ' Consumption behind the average price.
        itensServ.Add(("0601010006", Convert.ToDouble(entidade.consumo_preco_medio), "", False))

        ' Substitution rates carry False while their bases carry True. The substitution values
        ' themselves were added earlier, only for livre.
        itensServ.Add(("0601020002", Convert.ToDouble(entidade.aliquota_pis_st), "", False))
        ' PIS substitution base.
        itensServ.Add(("0602010002", Convert.ToDouble(entidade.base_pis_st), "", True))

        ' COFINS substitution rate and base follow the PIS pair.
        itensServ.Add(("0601020003", Convert.ToDouble(entidade.aliquota_cofins_st), "", False))
        itensServ.Add(("0602010003", Convert.ToDouble(entidade.base_cofins_st), "", True))

        ' ICMS substitution rate and base close the substitution group.
        itensServ.Add(("0601020001", Convert.ToDouble(entidade.aliquota_icms_st), "", False))
        itensServ.Add(("0602010001", Convert.ToDouble(entidade.base_icms_st), "", True))

        ' Four withholdings, for PIS, COFINS, CSLL and IRPJ, are always added with the True flag,
        ' even when zero.
        itensServ.Add(("9090000001", Convert.ToDouble(entidade.valor_retencao_pis), "", True))
        itensServ.Add(("9090000002", Convert.ToDouble(entidade.valor_retencao_cofins), "", True))
        itensServ.Add(("9090000003", Convert.ToDouble(entidade.valor_retencao_csll), "", True))
        itensServ.Add(("9090000004", Convert.ToDouble(entidade.valor_retencao_irpj), "", True))

        ' Target indicators DEC, FEC, DIC, FIC and DMIC use codes 0302080101 to 0302080105.
        itensServ.Add(("0302080101", Convert.ToDouble(entidade.meta_dec), "", False))
        itensServ.Add(("0302080102", Convert.ToDouble(entidade.meta_fec), "", False))
        itensServ.Add(("0302080103", Convert.ToDouble(entidade.meta_dic), "", False))
        itensServ.Add(("0302080104", Convert.ToDouble(entidade.meta_fic), "", False))
        itensServ.Add(("0302080105", Convert.ToDouble(entidade.meta_dmic), "", False))

        ' Achieved values use codes 0302080001 to 0302080005, in the same order as the targets.
        itensServ.Add(("0302080001", Convert.ToDouble(entidade.realizado_dec), "", False))
        itensServ.Add(("0302080002", Convert.ToDouble(entidade.realizado_fec), "", False))
        itensServ.Add(("0302080003", Convert.ToDouble(entidade.realizado_dic), "", False))
        itensServ.Add(("0302080004", Convert.ToDouble(entidade.realizado_fic), "", False))
        itensServ.Add(("0302080005", Convert.ToDouble(entidade.realizado_dmic), "", False))
        ' indicador_vlr_ressarcimento_cm is added unrounded under 0302080097.
        itensServ.Add(("0302080097", Convert.ToDouble(entidade.indicador_vlr_ressarcimento_cm), "", False))
        itensServ.Add(("0302080099", 0.0, String.Format("{0}", entidade.indicador_referencia), False))

        'GD
        If entidade.micro_geracao Then
            ' Added only for micro-generation. The value is 1 when PercentualGD1 converts to
            ' exactly 100, and 2 otherwise, so 99.5 gives 2. Under loose typing the string "100"
            ' is converted for the comparison.
            itensServ.Add(("0315010090", If(Convert.ToDouble(entidade.kWhInjForaPonta.PercentualGD1) = "100", 1, 2), "", False))
        End If


        ' The list keeps insertion order, including zero and duplicate-code entries.
        GerarItensServ(itensServ, entidade)

    End Sub

End Class
