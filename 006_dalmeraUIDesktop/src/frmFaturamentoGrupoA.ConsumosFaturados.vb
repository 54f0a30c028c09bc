' Computes the billed quantities of a Grupo A invoice on the entity it is given. Credits from
' injected generation are netted against captive kWh for each tariff posto, and billed demand,
' excess demand and reactive charges are derived and written back. CalculaConsumosFaturados drives
' the process. It reads the previous GD balances from gd_compensacao for the month before
' strAnomesFat, then calls SubtraiCreditos for same-posto compensation and
' SubtraiCreditosEntrePostos for cross-posto compensation. Next it calls CalculaDemanda for each
' posto, then either CalculaReativoFatorPotenciaMedio or CalculaDemandaReativa. The helpers return
' results through ByRef parameters, and the form fields lngConsId, lngUnidId, strAnomesFat,
' dteInicioPeriodoTeste and dteLigacao must already hold the current invoice's values.
Partial Public Class frmFaturamentoGrupoA
    Inherits Form

    ''' <summary>
    ''' Fills the entity in place. The local accumulators are copied back into it near the end, so
    ''' any new intermediate value must also be assigned there before the method returns, or it is
    ''' lost.
    ''' </summary>
    Private Sub CalculaConsumosFaturados(ByRef entidade As ENTIDADE.entidadeFaturaNova)

        'CALCULO DE SALDO ANTERIOR DE CRÉDITOS DA GERAÇÃO INJETADA
        Dim dat_referencia As String = DateTime.ParseExact(strAnomesFat, "yyyyMM", Nothing).AddMonths(-1).ToString("yyyyMM")

        ' Captive consumption before any compensation. These values are also passed later as the
        ' active energy for the power factor calculation, so that calculation does not see the
        ' compensated figures.
        Dim cons_pt_nao_comp As Double = CDbl(entidade.kWhPonta.ConsumoLidoCativo)
        Dim cons_fp_nao_comp As Double = CDbl(entidade.kWhForaPonta.ConsumoLidoCativo)

        'CALCULA O SALDO DOS POSTOS TARIFÁRIOS ANTES DE COMPENSAR TUDO
        entidade.kWhInjPonta.SaldoAnteriorGD1 = If(entidade.kWhInjPonta.PercentualGD1 <> 0, CDec(GetValorTabela("", "", "", 0, "", "SELECT `saldo_atual_ponta` FROM `gd_compensacao` WHERE `cons_id` = '" & lngConsId & "' AND `unid_id` = '" & lngUnidId & "' AND `anomes_fat` = '" & dat_referencia & "'")), 0)
        entidade.kWhInjPonta.SaldoAnteriorGD2 = If(entidade.kWhInjPonta.PercentualGD2 <> 0, CDec(GetValorTabela("", "", "", 0, "", "SELECT `saldo_atual_ponta` FROM `gd_compensacao` WHERE `cons_id` = '" & lngConsId & "' AND `unid_id` = '" & lngUnidId & "' AND `anomes_fat` = '" & dat_referencia & "'")), 0)
        entidade.kWhInjPonta.SaldoAnteriorGD3 = If(entidade.kWhInjPonta.PercentualGD3 <> 0, CDec(GetValorTabela("", "", "", 0, "", "SELECT `saldo_atual_ponta` FROM `gd_compensacao` WHERE `cons_id` = '" & lngConsId & "' AND `unid_id` = '" & lngUnidId & "' AND `anomes_fat` = '" & dat_referencia & "'")), 0)
        ' The fora ponta previous balances are gated by the kWhInjPonta percentuais, the same ones
        ' used for the ponta lines.
        entidade.kWhInjForaPonta.SaldoAnteriorGD1 = If(entidade.kWhInjPonta.PercentualGD1 <> 0, CDec(GetValorTabela("", "", "", 0, "", "SELECT `saldo_atual_fora_ponta` FROM `gd_compensacao` WHERE `cons_id` = '" & lngConsId & "' AND `unid_id` = '" & lngUnidId & "' AND `anomes_fat` = '" & dat_referencia & "'")), 0)
        entidade.kWhInjForaPonta.SaldoAnteriorGD2 = If(entidade.kWhInjPonta.PercentualGD2 <> 0, CDec(GetValorTabela("", "", "", 0, "", "SELECT `saldo_atual_fora_ponta` FROM `gd_compensacao` WHERE `cons_id` = '" & lngConsId & "' AND `unid_id` = '" & lngUnidId & "' AND `anomes_fat` = '" & dat_referencia & "'")), 0)
        entidade.kWhInjForaPonta.SaldoAnteriorGD3 = If(entidade.kWhInjPonta.PercentualGD3 <> 0, CDec(GetValorTabela("", "", "", 0, "", "SELECT `saldo_atual_fora_ponta` FROM `gd_compensacao` WHERE `cons_id` = '" & lngConsId & "' AND `unid_id` = '" & lngUnidId & "' AND `anomes_fat` = '" & dat_referencia & "'")), 0)

        ' Working copies of the credit available per GD and posto. The compensation steps below
        ' reduce them, and whatever is left is stored as SaldoProxMes at the end.
        Dim gera_pt_gd1_nao_comp As Double = CDbl(entidade.kWhInjPonta.SaldoTotalGD1)
        Dim gera_pt_gd2_nao_comp As Double = CDbl(entidade.kWhInjPonta.SaldoTotalGD2)
        Dim gera_pt_gd3_nao_comp As Double = CDbl(entidade.kWhInjPonta.SaldoTotalGD3)
        Dim gera_fp_gd1_nao_comp As Double = CDbl(entidade.kWhInjForaPonta.SaldoTotalGD1)
        Dim gera_fp_gd2_nao_comp As Double = CDbl(entidade.kWhInjForaPonta.SaldoTotalGD2)
        Dim gera_fp_gd3_nao_comp As Double = CDbl(entidade.kWhInjForaPonta.SaldoTotalGD3)

        ' Starts at the full captive consumption and is reduced by each compensation step. What
        ' remains is billed as captive kWh.
        Dim remanescente_pt As Double = cons_pt_nao_comp
        Dim remanescente_fp As Double = cons_fp_nao_comp

        ' Decimal accumulators passed to helpers that declare Double (or Decimal) ByRef
        ' parameters. VB converts them on entry and on return.
        Dim pt_consumo_gd1_utilizado As Decimal = 0
        Dim pt_consumo_gd2_utilizado As Decimal = 0
        Dim pt_consumo_gd3_utilizado As Decimal = 0
        Dim fp_consumo_gd1_utilizado As Decimal = 0
        Dim fp_consumo_gd2_utilizado As Decimal = 0
        Dim fp_consumo_gd3_utilizado As Decimal = 0


        Dim pt_consumo_lido As Decimal = entidade.kWPonta.ConsumoLido
        Dim pt_demanda_contratada_atual As Decimal = entidade.demanda_contratada_ponta
        Dim pt_demanda_contratada_anterior As Decimal = entidade.demanda_contratada_anterior_ponta
        ' The increase in contracted demand. It is used only in the test-period limit inside
        ' CalculaDemanda.
        Dim pt_demanda_acrescimo As Decimal = pt_demanda_contratada_atual - pt_demanda_contratada_anterior
        Dim pt_demanda_dif As Decimal = 0
        Dim pt_consumo_faturado As Decimal = 0
        Dim pt_demanda_ultrapassada As Decimal = 0

        Dim fp_consumo_lido As Decimal = entidade.kWForaPonta.ConsumoLido
        Dim fp_demanda_contratada_atual As Decimal = entidade.demanda_contratada_fora_ponta
        Dim fp_demanda_contratada_anterior As Decimal = entidade.demanda_contratada_anterior_fora_ponta
        Dim fp_demanda_acrescimo As Decimal = fp_demanda_contratada_atual - fp_demanda_contratada_anterior
        Dim fp_demanda_dif As Decimal = 0
        Dim fp_consumo_faturado As Decimal = 0
        Dim fp_demanda_ultrapassada As Decimal = 0

        ' The fora ponta tolerance percentage is used for both postos in CalculaDemanda.
        Dim percdemUlf As Double = entidade.percentual_kw_ultrapassada_fora_ponta

        Dim tarifa_energia_pt_cativo As Double = entidade.TarifaConsumoPonta.total
        Dim tarifa_energia_fp_cativo As Double = entidade.TarifaConsumoForaPonta.total

        Dim tarifa_demanda_pt_cativo As Double = entidade.TarifaDemandaPonta.contratada
        Dim tarifa_demanda_fp_cativo As Double = entidade.TarifaDemandaForaPonta.contratada

        'REATIVO
        Dim pt_reativo_consumo_lido As Object = entidade.kVarhPonta.ConsumoLido
        Dim fp_reativo_consumo_lido As Object = entidade.kVarhForaPonta.ConsumoLido

        Dim pt_reativo_demanda_lida As Object = entidade.kVarPonta.ConsumoLido
        Dim fp_reativo_demanda_lida As Object = entidade.kVarForaPonta.ConsumoLido

        'FATOR DE POTENCIA MEDIO

        Dim pt_reativo_fator_potencia_medio As Object = 0
        ' Declared as Object so they can be passed ByRef to helpers that expect Double. The
        ' initial reading is kept only if the power-factor branch does not run.
        Dim pt_reativo_energia_reativa_faturada As Object = pt_reativo_consumo_lido
        Dim pt_reativo_demanda_reativa_faturada As Object = 0
        Dim pt_reativo_tarifa_energia_reativa As Object = entidade.TarifaEnergiaReativaPonta.teB1
        Dim pt_reativo_tarifa_demanda_reativa As Object = entidade.TarifaDemandaPonta.contratada
        Dim fp_reativo_fator_potencia_medio As Object = 0
        Dim fp_reativo_energia_reativa_faturada As Object = fp_reativo_consumo_lido
        Dim fp_reativo_demanda_reativa_faturada As Object = 0
        Dim fp_reativo_tarifa_energia_reativa As Object = entidade.TarifaEnergiaReativaForaPonta.teB1
        Dim fp_reativo_tarifa_demanda_reativa As Object = entidade.TarifaDemandaForaPonta.contratada

        Dim tarifa_energia_pt_cativo_antiga As Double = entidade.TarifaConsumoPonta.total_antiga
        Dim tarifa_energia_fp_cativo_antiga As Double = entidade.TarifaConsumoForaPonta.total_antiga

        Dim tarifa_demanda_pt_cativo_antiga As Double = entidade.TarifaDemandaPonta.contratada_antiga
        Dim tarifa_demanda_fp_cativo_antiga As Double = entidade.TarifaDemandaForaPonta.contratada_antiga

        Dim pt_reativo_tarifa_energia_reativa_antiga As Object = entidade.TarifaEnergiaReativaPonta.teB1_antiga
        Dim pt_reativo_tarifa_demanda_reativa_antiga As Object = entidade.TarifaDemandaPonta.contratada_antiga
        Dim fp_reativo_tarifa_energia_reativa_antiga As Object = entidade.TarifaEnergiaReativaForaPonta.teB1_antiga
        Dim fp_reativo_tarifa_demanda_reativa_antiga As Object = entidade.TarifaDemandaForaPonta.contratada_antiga

        'VERIFICAÇÃO DA ISONOMIA TARIFARIA ENTRE O CATIVO E GERACAO
        SubtraiCreditos(remanescente_pt, gera_pt_gd1_nao_comp, pt_consumo_gd1_utilizado)
        SubtraiCreditos(remanescente_pt, gera_pt_gd2_nao_comp, pt_consumo_gd2_utilizado)
        SubtraiCreditos(remanescente_pt, gera_pt_gd3_nao_comp, pt_consumo_gd3_utilizado)
        SubtraiCreditos(remanescente_fp, gera_fp_gd1_nao_comp, fp_consumo_gd1_utilizado)
        SubtraiCreditos(remanescente_fp, gera_fp_gd2_nao_comp, fp_consumo_gd2_utilizado)
        SubtraiCreditos(remanescente_fp, gera_fp_gd3_nao_comp, fp_consumo_gd3_utilizado)

        'VERIFICAÇÃO DA ISONOMIA TARIFÁRIA ENTRE POSTOS
        If (remanescente_pt > 0) Then
            SubtraiCreditosEntrePostos(remanescente_pt, gera_fp_gd1_nao_comp, pt_consumo_gd1_utilizado, entidade.TarifaConsumoPonta.te, entidade.TarifaConsumoForaPonta.te)
            SubtraiCreditosEntrePostos(remanescente_pt, gera_fp_gd2_nao_comp, pt_consumo_gd2_utilizado, entidade.TarifaConsumoPonta.te, entidade.TarifaConsumoForaPonta.te)
            SubtraiCreditosEntrePostos(remanescente_pt, gera_fp_gd3_nao_comp, pt_consumo_gd3_utilizado, entidade.TarifaConsumoPonta.te, entidade.TarifaConsumoForaPonta.te)
        End If

        ' Runs after the ponta cross-posto step, so fora ponta consumption sees only the ponta
        ' credit left after ponta consumption has taken its share.
        If (remanescente_fp > 0) Then
            SubtraiCreditosEntrePostos(remanescente_fp, gera_pt_gd1_nao_comp, fp_consumo_gd1_utilizado, entidade.TarifaConsumoForaPonta.te, entidade.TarifaConsumoPonta.te)
            SubtraiCreditosEntrePostos(remanescente_fp, gera_pt_gd2_nao_comp, fp_consumo_gd2_utilizado, entidade.TarifaConsumoForaPonta.te, entidade.TarifaConsumoPonta.te)
            SubtraiCreditosEntrePostos(remanescente_fp, gera_pt_gd3_nao_comp, fp_consumo_gd3_utilizado, entidade.TarifaConsumoForaPonta.te, entidade.TarifaConsumoPonta.te)
        End If

        'CALCULO USADO NA PONTA
        CalculaDemanda(pt_consumo_lido, pt_demanda_contratada_anterior, pt_demanda_contratada_atual, pt_demanda_acrescimo, percdemUlf, entidade.periodo_teste, entidade.ligacao_nova, pt_demanda_dif, pt_consumo_faturado, pt_demanda_ultrapassada)

        CalculaDemanda(fp_consumo_lido, fp_demanda_contratada_anterior, fp_demanda_contratada_atual, fp_demanda_acrescimo, percdemUlf, entidade.periodo_teste, entidade.ligacao_nova, fp_demanda_dif, fp_consumo_faturado, fp_demanda_ultrapassada)

        'Calcula o FATOR DE POTENCIA E ONDE SE ENCAIXA ELE
        If entidade.calcula_reativo_fator_potencia_medio Then
            CalculaReativoFatorPotenciaMedio(cons_pt_nao_comp, tarifa_energia_pt_cativo, pt_consumo_faturado, tarifa_demanda_pt_cativo, pt_reativo_consumo_lido, pt_reativo_fator_potencia_medio, pt_reativo_energia_reativa_faturada, pt_reativo_tarifa_energia_reativa, pt_reativo_demanda_reativa_faturada, pt_reativo_tarifa_demanda_reativa)
            CalculaReativoFatorPotenciaMedio(cons_fp_nao_comp, tarifa_energia_fp_cativo, fp_consumo_faturado, tarifa_demanda_fp_cativo, fp_reativo_consumo_lido, fp_reativo_fator_potencia_medio, fp_reativo_energia_reativa_faturada, fp_reativo_tarifa_energia_reativa, fp_reativo_demanda_reativa_faturada, fp_reativo_tarifa_demanda_reativa)
            CalculaReativoFatorPotenciaMedio(cons_pt_nao_comp, tarifa_energia_pt_cativo_antiga, pt_consumo_faturado, tarifa_demanda_pt_cativo_antiga, pt_reativo_consumo_lido, pt_reativo_fator_potencia_medio, pt_reativo_energia_reativa_faturada, pt_reativo_tarifa_energia_reativa_antiga, pt_reativo_demanda_reativa_faturada, pt_reativo_tarifa_demanda_reativa_antiga)
            CalculaReativoFatorPotenciaMedio(cons_fp_nao_comp, tarifa_energia_fp_cativo_antiga, fp_consumo_faturado, tarifa_demanda_fp_cativo_antiga, fp_reativo_consumo_lido, fp_reativo_fator_potencia_medio, fp_reativo_energia_reativa_faturada, fp_reativo_tarifa_energia_reativa_antiga, fp_reativo_demanda_reativa_faturada, fp_reativo_tarifa_demanda_reativa_antiga)
        Else
            ' Without the power-factor method, only the reactive demand is computed. The reactive
            ' energy stays equal to the reading, and the reactive tariffs keep the values loaded
            ' from the entity.
            CalculaDemandaReativa(pt_consumo_lido, pt_demanda_contratada_atual, pt_reativo_demanda_lida, pt_reativo_demanda_reativa_faturada)
            CalculaDemandaReativa(fp_consumo_lido, fp_demanda_contratada_atual, fp_reativo_demanda_lida, fp_reativo_demanda_reativa_faturada)
        End If

        ' Captive kWh billed after all compensation. This same value feeds the Bandeiras
        ' quantities below.
        entidade.kWhPonta.ConsumoFaturadoCativo = remanescente_pt
        entidade.kWhForaPonta.ConsumoFaturadoCativo = remanescente_fp

        'KWHS A SEREM FATURADOS DA GERAÇÃO PONTA
        entidade.kWhInjPonta.ConsumoFaturadoGD1 = pt_consumo_gd1_utilizado
        entidade.kWhInjPonta.ConsumoFaturadoGD2 = pt_consumo_gd2_utilizado
        entidade.kWhInjPonta.ConsumoFaturadoGD3 = pt_consumo_gd3_utilizado

        'KWHS A SEREM FATURADOS DA GERAÇÃO FORA DE PONTA
        entidade.kWhInjForaPonta.ConsumoFaturadoGD1 = fp_consumo_gd1_utilizado
        entidade.kWhInjForaPonta.ConsumoFaturadoGD2 = fp_consumo_gd2_utilizado
        entidade.kWhInjForaPonta.ConsumoFaturadoGD3 = fp_consumo_gd3_utilizado

        'KW PONTA
        entidade.kWPonta.ConsumoDiferenca = pt_demanda_dif
        entidade.kWPonta.ConsumoFaturadoTot = pt_consumo_faturado
        entidade.kWPonta.ConsumoUltrapassado = pt_demanda_ultrapassada

        'KW FORA PONTA
        entidade.kWForaPonta.ConsumoDiferenca = fp_demanda_dif
        entidade.kWForaPonta.ConsumoFaturadoTot = fp_consumo_faturado
        entidade.kWForaPonta.ConsumoUltrapassado = fp_demanda_ultrapassada

        ' The generation demand billed mirrors the consumer demand billed for each posto.
        entidade.kWGeracao.DemandaFaturadaPonta = pt_consumo_faturado
        entidade.kWGeracao.DemandaFaturadaForaPonta = fp_consumo_faturado

        'REATIVO
        entidade.kVarhPonta.ConsumoFaturado = pt_reativo_energia_reativa_faturada
        entidade.kVarhForaPonta.ConsumoFaturado = fp_reativo_energia_reativa_faturada
        entidade.kVarPonta.ConsumoFaturado = pt_reativo_demanda_reativa_faturada
        entidade.kVarForaPonta.ConsumoFaturado = fp_reativo_demanda_reativa_faturada

        ' Reativo NAO cobrado no periodo de testes
        entidade.TarifaEnergiaReativaPonta.teB1 = If(entidade.periodo_teste, 0, pt_reativo_tarifa_energia_reativa)
        entidade.TarifaEnergiaReativaForaPonta.teB1 = If(entidade.periodo_teste, 0, fp_reativo_tarifa_energia_reativa)
        entidade.TarifaDemandaReativaPonta.aplicacao = If(entidade.periodo_teste, 0, pt_reativo_tarifa_demanda_reativa)
        entidade.TarifaDemandaReativaForaPonta.aplicacao = If(entidade.periodo_teste, 0, fp_reativo_tarifa_demanda_reativa)

        entidade.TarifaEnergiaReativaPonta.teB1_antiga = If(entidade.periodo_teste, 0, pt_reativo_tarifa_energia_reativa_antiga)
        entidade.TarifaEnergiaReativaForaPonta.teB1_antiga = If(entidade.periodo_teste, 0, fp_reativo_tarifa_energia_reativa_antiga)
        entidade.TarifaDemandaReativaPonta.aplicacao_antiga = If(entidade.periodo_teste, 0, pt_reativo_tarifa_demanda_reativa_antiga)
        entidade.TarifaDemandaReativaForaPonta.aplicacao_antiga = If(entidade.periodo_teste, 0, fp_reativo_tarifa_demanda_reativa_antiga)

        ' The ponta provision quantity multiplies free-market kWh (net of the auto-producer
        ' allocation) by the tusd gap between ponta and fora ponta. The demand provisions below
        ' are nonzero only when entidade.livre is true.
        entidade.DescProvkWhPonta.qtd = (entidade.kWhPonta.ConsumoFaturadoLivre - entidade.kWhPonta.AlocacaoAutoProdutor) * (entidade.TarifaConsumoPonta.tusd - entidade.TarifaConsumoForaPonta.tusd)
        entidade.DescProvkWPonta.qtd = (If(entidade.livre, entidade.kWPonta.ConsumoFaturadoTot, 0)) * entidade.TarifaDemandaPonta.contratada
        entidade.DescProvkWForaPonta.qtd = (If(entidade.livre, entidade.kWForaPonta.ConsumoFaturadoTot, 0)) * entidade.TarifaDemandaForaPonta.contratada
        entidade.DescProvkWhPontaApe.qtd = (entidade.kWhPonta.AlocacaoAutoProdutor) * (entidade.TarifaConsumoPontaApe.tusd_ape_atual - entidade.TarifaConsumoForaPontaApe.tusd_ape_atual)

        ' Credits left after both compensation passes carry forward as next month's balance per GD
        ' and posto.
        entidade.kWhInjPonta.SaldoProxMesGD1 = CDec(gera_pt_gd1_nao_comp)
        entidade.kWhInjPonta.SaldoProxMesGD2 = CDec(gera_pt_gd2_nao_comp)
        entidade.kWhInjPonta.SaldoProxMesGD3 = CDec(gera_pt_gd3_nao_comp)
        entidade.kWhInjForaPonta.SaldoProxMesGD1 = CDec(gera_fp_gd1_nao_comp)
        entidade.kWhInjForaPonta.SaldoProxMesGD2 = CDec(gera_fp_gd2_nao_comp)
        entidade.kWhInjForaPonta.SaldoProxMesGD3 = CDec(gera_fp_gd3_nao_comp)

        entidade.Bandeiras.cons_pt_band = entidade.kWhPonta.ConsumoFaturadoCativo
        entidade.Bandeiras.cons_fp_band = entidade.kWhForaPonta.ConsumoFaturadoCativo

    End Sub

    ''' <summary>
    ''' Takes the smaller of the remaining consumption and the available credit and moves it from
    ''' both into utilizado. For example, consumption 100 and credit 60 give remaining 40, credit 0
    ''' and utilizado increased by 60. Neither value goes negative if both start non-negative.
    ''' </summary>
    Private Sub SubtraiCreditos(ByRef consumo_remanescente As Double, ByRef credito_disponivel As Double, ByRef utilizado As Double)
        Dim consumido As Object = Math.Min(consumo_remanescente, credito_disponivel)
        consumo_remanescente -= consumido
        credito_disponivel -= consumido
        utilizado += consumido
    End Sub

    Private Sub SubtraiCreditosEntrePostos(ByRef consumo_remanescente As Decimal, ByRef credito_disponivel As Decimal, ByRef utilizado As Decimal, tarifa_te_posto As Decimal, tarifa_te_posto_alternativo As Decimal)
        Dim proporcao_conversao As Decimal = tarifa_te_posto_alternativo / tarifa_te_posto
        ' Converts the unused credit into units of the posto being billed. For example, a target
        ' te of 0.50 and an alternative te of 0.25 give a ratio of 0.5, so 100 kWh of alternative
        ' credit covers 50 kWh here. Math.Floor drops any fraction. A zero te on either side
        ' makes this conversion or the one below divide by zero.
        Dim credito_convertido As Integer = CInt(Math.Floor(credito_disponivel * proporcao_conversao))
        Dim consumido As Object = 0
        ' Counts down one whole kWh at a time. Fractional consumption makes the last step
        ' overshoot below zero, which the block below corrects.
        While consumo_remanescente > 0 And credito_convertido > 0
            consumido += 1
            credito_convertido -= 1
            consumo_remanescente -= 1
        End While

        ' Trims the overshoot. With consumption 2.5 and 5 converted units, the loop runs three
        ' times. consumido becomes 2.5 and consumption becomes 0, but credito_convertido stays at
        ' 2 because the whole third unit was spent.
        If consumo_remanescente < 0 Then
            consumido += consumo_remanescente
            consumo_remanescente = 0
        End If
        ' Converts the leftover back into the other posto's units. With a ratio of 0.5, 2
        ' converted units return as 4 kWh of credit.
        credito_disponivel = credito_convertido / proporcao_conversao
        utilizado += consumido
    End Sub

    ''' <summary>
    ''' demanda_lida and the tolerance are passed ByVal, so the 35% override applies only inside
    ''' this call.
    ''' </summary>
    Private Sub CalculaDemanda(demanda_lida As Decimal, demanda_contratada_anterior As Decimal, demanda_contratada_atual As Decimal, demanda_acrescimo As Decimal, percentual_tolerancia As Decimal, periodo_teste As Boolean, ligacao_nova As Boolean, ByRef demanda_dif As Decimal, ByRef demanda_faturada As Decimal, ByRef demanda_ultrapassada As Decimal)
        Dim demanda_faturada_max As Decimal = 0
        ' A new connection always uses a fixed 35% tolerance. For example, a contract of 100 gives
        ' a limit of 135.
        If ligacao_nova Then
            percentual_tolerancia = 35
            demanda_faturada_max = demanda_contratada_atual * (1 + (percentual_tolerancia / 100))
        Else
            If periodo_teste Then
                'Periodo de teste: contratada atual + 5% da contratada anterior + 30% do acrescimo
                If dteInicioPeriodoTeste = dteLigacao Then
                    percentual_tolerancia = 35
                    demanda_faturada_max = demanda_contratada_atual * (1 + (percentual_tolerancia / 100))
                Else
                    ' For example, current contract 200, previous 100 and increase 100 give 200 +
                    ' 5 + 30 = 235.
                    demanda_faturada_max = demanda_contratada_atual + 0.05 * demanda_contratada_anterior + 0.3 * demanda_acrescimo
                End If
            Else
                'normal
                demanda_faturada_max = demanda_contratada_atual * (1 + (percentual_tolerancia / 100))
            End If
        End If

        ' Outside the test period, demand below contract is billed at contract, and the shortfall
        ' is reported. A contract of 100 with a reading of 80 gives dif 20 and billed 100.
        demanda_dif = If(demanda_lida < demanda_contratada_atual And Not periodo_teste, demanda_contratada_atual - demanda_lida, 0)
        demanda_faturada = If(demanda_lida < demanda_contratada_atual And Not periodo_teste, demanda_contratada_atual, demanda_lida)
        ' Excess is measured from the contract, not from the limit. With a contract of 100 and 5%
        ' tolerance, a reading of 104 gives 0 and a reading of 110 gives 10.
        demanda_ultrapassada = If(demanda_lida <= demanda_faturada_max, 0, demanda_lida - demanda_contratada_atual)

        ' Any nonzero contract enforces a billed demand of at least 30, even in the test period.
        ' demanda_dif is not adjusted for this floor.
        If demanda_contratada_atual <> 0 Then
            demanda_faturada = Math.Max(demanda_faturada, 30)
        End If
    End Sub

    ''' <summary>
    ''' Derives the power factor from active consumption and the reactive reading. When it falls
    ''' below 0.92, it returns the active energy and demand amounts along with the surcharge factor.
    ''' The incoming tariff values are discarded because every output is reset first.
    ''' </summary>
    Private Sub CalculaReativoFatorPotenciaMedio(consumo_posto As Double, tarifa_consumo As Double, demanda_posto As Double, tarifa_demanda As Double, reativo_posto As Double, ByRef fator_potencia As Double, ByRef energia_reativa_faturada As Double, ByRef tarifa_energia_reativa As Double, ByRef demanda_reativa_faturada As Double, ByRef tarifa_demanda_reativa As Double)
        Dim consumo_reativo_faturado As Double = consumo_posto
        Dim consumo_faturado_valor As Double = consumo_posto * tarifa_consumo

        Dim demanda_reativa_faturada_valor As Double = demanda_posto * tarifa_demanda
        energia_reativa_faturada = 0
        demanda_reativa_faturada = 0
        tarifa_energia_reativa = 0
        tarifa_demanda_reativa = 0
        fator_potencia = 0

        ' A zero reactive reading leaves the capacitive term at 0, which makes the factor 1, so no
        ' surcharge applies.
        Dim reativo_capacitivo As Double = If(reativo_posto <> 0, (2 * reativo_posto - consumo_reativo_faturado) / Math.Sqrt(3), 0)
        Dim reativo As Object = Math.Sqrt((consumo_reativo_faturado ^ 2) + (reativo_capacitivo ^ 2))
        ' With consumption 100 and a reactive reading of 100, capacitive is about 57.7, the
        ' magnitude is about 115.5 and the factor is about 0.866.
        fator_potencia = (1 / reativo) * consumo_reativo_faturado

        If fator_potencia < 0.92 And fator_potencia <> 0 Then
            ' Continuing the example, 0.92 / 0.866 - 1 gives about 0.062. This factor is returned
            ' in both tariff outputs, while the quantities are the currency amounts of consumption
            ' and demand.
            Dim desconto As Object = (0.92 / fator_potencia) - 1
            energia_reativa_faturada = consumo_faturado_valor
            demanda_reativa_faturada = demanda_reativa_faturada_valor
            tarifa_energia_reativa = desconto
            tarifa_demanda_reativa = desconto
        Else
            ' At or above 0.92, the factor is reported as 0 and all outputs stay at their reset
            ' value of 0.
            fator_potencia = 0
        End If

    End Sub

    ''' <summary>
    ''' Bills only the reactive demand above the larger of the measured and contracted demand. For
    ''' example, a reading of 90, a contract of 100 and reactive 120 give 20, while reactive 100
    ''' gives 0.
    ''' </summary>
    Private Sub CalculaDemandaReativa(demanda_lida_posto As Double, demanda_contratada_posto As Double, demanda_reativa_posto_lido As Double, ByRef demanda_reativo_posto_faturado As Double)

        Dim demanda_faturada As Object = Math.Max(demanda_lida_posto, demanda_contratada_posto)
        If demanda_faturada < demanda_reativa_posto_lido Then
            demanda_reativo_posto_faturado = demanda_reativa_posto_lido - demanda_faturada
        Else
            demanda_reativo_posto_faturado = 0
        End If

    End Sub

End Class
