' Works out how many kWh of injected energy can be credited against a bill without pushing its
' value below the availability cost, which is fase times a tariff. The irrigant variant credits
' one kWh at a time, first against off-peak consumption and then against discounted consumption.
' The white-tariff variant runs SubtraiEnergia for each time slot against its own injection, then
' SubtraiEnergiaEntrePostos for each cross-slot pairing, converting injection between slots by
' their TE ratio. Both helpers share the running bill, remaining consumption, remaining injection
' and the credited total by reference, so each call only sees what earlier calls left. A bill
' already under the minimum sets the ByRef custo_disponibilidade flag and returns 0.
Option Explicit On

Imports dalmera.BLL
Imports dalmera.UI.Desktop.MediaFaturas
Imports dalmera.UI.Desktop.TE_TUSD
Imports dalmera.UI.Desktop.PISCOFINS
Imports dalmera.UI.Desktop.PISCOFINSMonofase
Imports dalmera.UI.Desktop.ANEEL
Imports dalmera.UI.Desktop.BandeirasTarifarias
Imports dalmera.UI.Desktop.RESOLUCAO_1000
Imports dalmera.UI.Desktop.ANEEL.PRODIST.RestituicaoValoresFaturados
Imports GemBox.Spreadsheet
Imports dalmera.UI.Desktop.ANEEL.RESOLUCAO_414
Imports dalmera.UI.Desktop.ANEEL.SINAPI
Imports dalmera.UI.Desktop.ProcessoAceGD
Imports dalmera.UI.Desktop.CalculoGeracao
Imports dalmera.UI.Desktop.CompensacaoRemanescente
Imports rb = dalmera.BLL.RATEIO_BONIFICACAO
Imports dalmera.BLL.TarifaAlaranjada
Imports ent = dalmera.ENTIDADE
Imports dalmera.UI.Desktop.ResultadoIBSCBS

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns the kWh to credit. custo_disponibilidade is only ever set to True here, never
    ''' cleared, so the caller must reset it between calls.
    ''' </summary>
    Public Function BuscaValorCompensacao_Irrigante(consumo_foraponta As Double, consumo_incentivado As Double, kwh_injetado As Double, fase As Double,
tarifa_homolagada As Double, tarifa_compensacao As Double, ByRef custo_disponibilidade As Boolean) As Double
        Dim desconto_irrigante As Double = 0.6

        Dim custo_disponibilidade_valor As Double = fase * tarifa_homolagada
        ' Incentivized kWh are billed at 40% of the tariff, since the discount is 0.6.
        Dim custo_fatura As Double = (consumo_foraponta * tarifa_homolagada) + (consumo_incentivado * tarifa_homolagada * (1 - desconto_irrigante))
        Dim compensado_fp As Double = 0
        Dim total_consumo As Double = consumo_foraponta + consumo_incentivado
        ' The strict less-than means a bill exactly at the minimum still enters the loop, which
        ' then exits at once because the bill is not above the minimum.
        If custo_fatura < custo_disponibilidade_valor Then
            custo_disponibilidade = True
            Return 0
        End If
        ' Each credited kWh removes a full-tariff kWh while off-peak consumption remains, and a
        ' discounted kWh after that. It also adds tarifa_compensacao. The loop is capped by the
        ' smaller of injection and total consumption.
        While custo_fatura > custo_disponibilidade_valor AndAlso compensado_fp < Math.Min(kwh_injetado, total_consumo)
            If compensado_fp < consumo_foraponta Then
                custo_fatura -= tarifa_homolagada
            Else
                custo_fatura -= (tarifa_homolagada * (1 - desconto_irrigante))
            End If
            custo_fatura += tarifa_compensacao
            compensado_fp += 1
        End While
        ' Backs off one kWh when the last step overshot the minimum. Example: fase 100, tariff 1,
        ' 80 off-peak plus 100 incentivized gives a bill of 120. A compensation tariff of 0.3 nets
        ' 0.7 per kWh, so after 29 steps the bill is 99.7. That is under 100, so 28 is returned.
        Return compensado_fp - If(Arredondar(custo_fatura, 2) < Arredondar(custo_disponibilidade_valor, 2), 1, 0)
    End Function

    Public Function BuscaValorCompensacao_TarifaBranca(fase As Double, tarifa_te_ponta As Decimal, tarifa_te_interm As Decimal, tarifa_te_fponta As Decimal,
  tarifa_convencional As Decimal, tarifa_ponta As Decimal, tarifa_interm As Decimal, tarifa_fponta As Decimal,
  tarifa_compensacao_ponta As Decimal, tarifa_compensacao_interm As Decimal, tarifa_compensacao_fponta As Decimal,
  kwh_ponta As Integer, kwh_intermed As Integer, kwh_fponta As Integer,
  inj_ponta As Integer, inj_interm As Integer, inj_fponta As Integer,
  ByRef inj_utilizado_ponta_em_ponta As Integer, ByRef inj_utilizado_ponta_em_interm As Integer,
  ByRef inj_utilizado_ponta_em_fponta As Integer, ByRef inj_utilizado_interm_em_ponta As Integer,
  ByRef inj_utilizado_interm_em_interm As Integer, ByRef inj_utilizado_interm_em_fponta As Integer,
  ByRef inj_utilizado_fponta_em_ponta As Integer, ByRef inj_utilizado_fponta_em_interm As Integer, ByRef inj_utilizado_fponta_em_fponta As Integer,
    ByRef inj_utilizado_ponta_em_interm_proporcional As Integer, ByRef inj_utilizado_ponta_em_fponta_proporcional As Integer,
    ByRef inj_utilizado_interm_em_ponta_proporcional As Integer, ByRef inj_utilizado_interm_em_fponta_proporcional As Integer,
    ByRef inj_utilizado_fponta_em_ponta_proporcional As Integer, ByRef inj_utilizado_fponta_em_interm_proporcional As Integer,
    ByRef custo_disponibilidade As Boolean) As Integer
        ' The availability cost uses the conventional tariff, not the white-tariff slot prices.
        Dim custo_disponibilidade_valor As Decimal = fase * CDec(tarifa_convencional)
        Dim custo_fatura As Decimal = ((kwh_ponta * tarifa_ponta) + (kwh_intermed * tarifa_interm) + (kwh_fponta * tarifa_fponta))
        Dim compensado_fp As Integer = 0

        If custo_fatura <= custo_disponibilidade_valor Then 'custo disponibilidade
            custo_disponibilidade = True
            Return 0
        End If

        ' Same-slot credits run first, in the order off-peak, peak, intermediate. The kwh and inj
        ' parameters are ByVal here but ByRef in the helpers, so these local copies shrink as each
        ' call consumes them.
        SubtraiEnergia(kwh_fponta, inj_fponta, tarifa_fponta, tarifa_compensacao_fponta, custo_fatura,
        inj_utilizado_fponta_em_fponta, compensado_fp, custo_disponibilidade_valor)
        SubtraiEnergia(kwh_ponta, inj_ponta, tarifa_ponta, tarifa_compensacao_ponta, custo_fatura,
        inj_utilizado_ponta_em_ponta, compensado_fp, custo_disponibilidade_valor)
        SubtraiEnergia(kwh_intermed, inj_interm, tarifa_interm, tarifa_compensacao_interm, custo_fatura,
        inj_utilizado_interm_em_interm, compensado_fp, custo_disponibilidade_valor)

        ' Cross-slot credits only use injection left over from the same-slot pass. The order here
        ' decides which slot's surplus is spent first. Each inj_utilizado counter accumulates onto
        ' the value the caller passed in.
        SubtraiEnergiaEntrePostos(kwh_ponta, tarifa_ponta, tarifa_compensacao_ponta, inj_fponta,
        tarifa_te_ponta, tarifa_te_fponta, custo_fatura, inj_utilizado_fponta_em_ponta, compensado_fp, custo_disponibilidade_valor, inj_utilizado_fponta_em_ponta_proporcional)
        SubtraiEnergiaEntrePostos(kwh_intermed, tarifa_interm, tarifa_compensacao_interm, inj_fponta,
        tarifa_te_interm, tarifa_te_fponta, custo_fatura, inj_utilizado_fponta_em_interm, compensado_fp, custo_disponibilidade_valor, inj_utilizado_fponta_em_interm_proporcional)
        SubtraiEnergiaEntrePostos(kwh_fponta, tarifa_fponta, tarifa_compensacao_fponta, inj_interm,
        tarifa_te_fponta, tarifa_te_interm, custo_fatura, inj_utilizado_interm_em_fponta, compensado_fp, custo_disponibilidade_valor, inj_utilizado_interm_em_fponta_proporcional)
        SubtraiEnergiaEntrePostos(kwh_ponta, tarifa_ponta, tarifa_compensacao_ponta, inj_interm,
        tarifa_te_ponta, tarifa_te_interm, custo_fatura, inj_utilizado_interm_em_ponta, compensado_fp, custo_disponibilidade_valor, inj_utilizado_interm_em_ponta_proporcional)
        SubtraiEnergiaEntrePostos(kwh_fponta, tarifa_fponta, tarifa_compensacao_fponta, inj_ponta,
        tarifa_te_fponta, tarifa_te_ponta, custo_fatura, inj_utilizado_ponta_em_fponta, compensado_fp, custo_disponibilidade_valor, inj_utilizado_ponta_em_fponta_proporcional)
        SubtraiEnergiaEntrePostos(kwh_intermed, tarifa_interm, tarifa_compensacao_interm, inj_ponta,
        tarifa_te_interm, tarifa_te_ponta, custo_fatura, inj_utilizado_ponta_em_interm, compensado_fp, custo_disponibilidade_valor, inj_utilizado_ponta_em_interm_proporcional)
        ' This total counts source-slot kWh, so cross-slot credits add the injected kWh spent
        ' rather than the converted kWh applied.
        Return compensado_fp
    End Function

    ''' <summary>
    ''' Credits one kWh at a time while consumption, injection and headroom above valor_minimo all
    ''' remain. Example: bill 105, minimum 100, tariff 0.8 and compensation 0.2 give a net of −0.6
    ''' per kWh. After 9 steps the bill is 99.6, so the last step is undone, leaving 8 kWh and a
    ''' bill of 100.2.
    ''' </summary>
    Private Sub SubtraiEnergia(ByRef kwh_lido_posto As Integer, ByRef injetado_lido_posto As Integer, tarifa As Decimal,
                               tarifa_compensacao As Decimal, ByRef valor_fatura As Decimal, ByRef inj_utilizado As Integer,
                               ByRef inj_total As Integer, valor_minimo As Decimal)
        Dim desfas As Boolean = False
        While kwh_lido_posto > 0 And injetado_lido_posto > 0 And valor_fatura > valor_minimo
            valor_fatura -= tarifa
            valor_fatura += tarifa_compensacao
            injetado_lido_posto -= 1
            inj_utilizado += 1
            inj_total += 1
            kwh_lido_posto -= 1
            If valor_fatura < valor_minimo Then desfas = True
        End While
        ' Restores every counter the final step changed, keeping the bill at or above the minimum.
        If desfas Then
            valor_fatura += tarifa
            valor_fatura -= tarifa_compensacao
            injetado_lido_posto += 1
            inj_utilizado -= 1
            inj_total -= 1
            kwh_lido_posto += 1
        End If
    End Sub

    ''' <summary>
    ''' Spends injection from another slot on this slot's consumption. The injection is first
    ''' converted to destination-slot kWh by the ratio of their TE tariffs.
    ''' </summary>
    Private Sub SubtraiEnergiaEntrePostos(ByRef kwh_lido_posto As Integer, tarifa As Decimal, tarifa_compensacao As Decimal,
                    ByRef injetado_lido_posto_alternativo As Integer, tarifa_te_posto As Decimal,
                    tarifa_te_posto_alternativo As Decimal, ByRef valor_fatura As Decimal, ByRef inj_utilizado As Integer,
                    ByRef inj_total As Integer, valor_minimo As Decimal, ByRef injetado_proporcional_posto As Integer)
        Dim desfas As Boolean = False
        ' Example: source TE 0.2 and destination TE 0.5 give a ratio of 0.4, so 10 injected kWh
        ' become 4 usable kWh here.
        Dim tarifa_convertida As Decimal = tarifa_te_posto_alternativo / tarifa_te_posto
        ' The converted amount is rounded down (and the source kWh below up), once the last-digit
        ' error of the Decimal division is rounded off: 6 kWh at 0.1 / 0.3 give 2, not 1.
        Dim disp_convertida As Integer = Math.Floor(Math.Round(injetado_lido_posto_alternativo * tarifa_convertida, 10))
        Dim injutil = 0
        Dim subtraido As Integer = 0
        ' disp_convertida is local, so any converted kWh left unused are not written back. Only
        ' the source kWh actually spent, computed below, leave the source injection.
        While kwh_lido_posto > 0 And disp_convertida > 0 And valor_fatura > valor_minimo
            valor_fatura -= tarifa
            valor_fatura += tarifa_compensacao
            disp_convertida -= 1
            injutil += 1
            kwh_lido_posto -= 1
            If valor_fatura < valor_minimo Then desfas = True
        End While
        If desfas Then
            valor_fatura += tarifa
            valor_fatura -= tarifa_compensacao
            disp_convertida += 1
            injutil -= 1
            kwh_lido_posto += 1
        End If
        ' Converts the kWh applied here back to source kWh, rounding up. With ratio 0.4, 3 applied
        ' kWh cost ceiling(7.5) = 8 source kWh.
        subtraido = Math.Ceiling(Math.Round(injutil / tarifa_convertida, 10))
        ' inj_utilizado accumulates destination kWh, while inj_total and the source injection move
        ' by source kWh.
        inj_utilizado += injutil
        inj_total += subtraido
        injetado_lido_posto_alternativo -= subtraido
        ' Unlike the other outputs, this one is overwritten rather than added to.
        injetado_proporcional_posto = subtraido
    End Sub

End Class

''' <summary>
''' Plain data holder with three Decimal properties and no logic of its own.
''' </summary>
Public Class ResultadoIBSCBS
    Public Property Base As Decimal
    Public Property IBS As Decimal
    Public Property CBS As Decimal
End Class
