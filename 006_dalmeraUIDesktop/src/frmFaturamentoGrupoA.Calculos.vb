' Builds every billing line of one invoice for this form and then totals it. CalcularFatura first
' runs the helper steps that fill consumption, tariffs, instalments, agreements, fees, lighting,
' charges and late penalties into the entity. It then turns each positive quantity or amount into
' an entidadeItensFatura line, using the form's PIS, COFINS, ICMS, IBS and CBS rate fields.
' Subsidy lines, the subsidy reversal, retroactive discounts and refunds are appended in later
' passes. Each of those passes is preceded by CalculaTotalizadores, so steps that read valor_total
' see the lines added so far. Grid filling, continuity indicators and service items run only after
' the final totals.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.SuiteClient

Partial Public Class frmFaturamentoGrupoA
    Inherits Form

#Region "Cálculos"

    ''' <summary>
    ''' Works on the entity in place and leaves its result in itensFaturados and in the totals that
    ''' CalculaTotalizadores writes. Most lines read the shared rate fields dblAliquotaPIS to
    ''' dblAliquotaCBS, so those must be loaded before this runs. Most lines are also added only
    ''' when their quantity or amount is above zero, so a missing reading produces no line rather
    ''' than a zero line.
    ''' </summary>
    Private Sub CalcularFatura(ByRef entidade As entidadeFaturaNova)
        'DECLARACAO DE VARIAVEL
        Dim lista_itens As New List(Of entidadeItensFatura)
        ' A code in this set gets zero IBS and CBS on fee, agreement, retroactive discount and
        ' refund lines, whatever its prefix.
        Dim aliquotas_zeradas As New HashSet(Of String) From {"9080000004"}
        ' Matched by exact equality, so only a code equal to this whole value is zeroed. A longer
        ' code that merely starts with it falls through to the "9070" prefix rule instead.
        Dim codigos_trf_1015 As String() = {"9030"} '0 é o último
        ' Exceptions to the prefix rule. A code starting with "9070" gets zero IBS and CBS unless
        ' it is listed here, e.g. "9070000005" is zeroed while "9070000001" keeps both rates.
        Dim codigos_7011 As String() = {"9070000001", "9070000002", "9070000003", "9070000004", "9070000008", "9070000009", "9070000087", "9070000091"}
        ' Holds the code of the current item in each of the fee, agreement, retroactive discount
        ' and refund loops below, overwritten at every iteration.
        Dim codigo As String = ""
        ' Not reset between loops; each loop assigns it in both branches before building the
        ' item's line.
        Dim zero_aliquotas As Boolean = False

        ' These steps must all run before the line list is built, because the lines below read
        ' only what they leave in the entity: consumption quantities, tariffs, and the
        ' Parcelamento, Taxas and Convenios lists.
        PopulaEntidade(entidade)
        CalculaConsumosFaturados(entidade)
        Parcelamento(entidade)
        Convenios(entidade)
        Taxas(entidade)
        ' Exempt customers skip the calculation. The lighting line below is added only when
        ' valor_cip is positive.
        If entidade.isento_iluminacao_publica = False Then
            IluminacaoPublica(entidade)
        End If
        If entidade.livre = True Then
            ' The COVID CDE charge is computed only for livre customers whose data_acl is later
            ' than this literal date. The one-unit line further down reads encargo_cde_covid.
            If entidade.data_acl > "08/04/2020" Then
                EncargoCovid(entidade)
            End If
            ' Same gate for the water-scarcity charge, whose amount the later line reads from
            ' encargo_cde_esc_hid.
            If entidade.data_acl > "13/12/2021" Then
                EncargoEscassezHidrica(entidade)
            End If
        End If
        ' Under modality "AG" the connection charge is the codigos table value for a single code.
        ' The later "AG" branch bills it as a one-unit line.
        If strModalidade = "AG" Then
            entidade.encargo_conexao = moduleGlobal.GetValorTabela("codigos", "valor", "`num` = '9080000098'", "", "", "")
        End If
        ' Runs after the charge steps and before the two extra Convenios passes, which pass the
        ' second and the third optional argument in turn.
        MultaJuros(entidade)
        Convenios(entidade, True)
        Convenios(entidade, , True)
        ' Starts the line list empty; every line below is appended in the order it will appear on
        ' the invoice.
        lista_itens = New List(Of entidadeItensFatura)
        With entidade
            ' The billed consumption quantity depends on the profile. Partially captive and
            ' default profiles bill ConsumoFaturadoCativo. Micro-generation bills the read
            ' quantity ConsumoLidoCativo and adds compensated energy at the negated full tariff,
            ' which lowers the total.
            If .parcialmente_cativo Then
                If .kWhPonta.ConsumoFaturadoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("CONSUMO PONTA     ", .kWhPonta.ConsumoFaturadoCativo, .TarifaConsumoPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kWhForaPonta.ConsumoFaturadoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("CONSUMO FORA PONTA", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaConsumoForaPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            ElseIf .micro_geracao Then
                If .kWhPonta.ConsumoLidoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("CONSUMO PONTA     ", .kWhPonta.ConsumoLidoCativo, .TarifaConsumoPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kWhForaPonta.ConsumoLidoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("CONSUMO FORA PONTA", .kWhForaPonta.ConsumoLidoCativo, .TarifaConsumoForaPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                ' Negating the tariff makes the compensated quantity a credit, e.g. 100 kWh with a
                ' tariff total of 0.80 is passed as quantity 100 at a unit value of -0.80.
                If .kWhInjPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSADA PONTA     ", .kWhInjPonta.ConsumoFaturado, -.TarifaConsumoPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kWhInjForaPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSADA FORA PONTA", .kWhInjForaPonta.ConsumoFaturado, -.TarifaConsumoForaPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            Else
                If .kWhPonta.ConsumoFaturadoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("CONSUMO PONTA     ", .kWhPonta.ConsumoFaturadoCativo, .TarifaConsumoPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kWhForaPonta.ConsumoFaturadoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("CONSUMO FORA PONTA", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaConsumoForaPonta.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            End If
            ' Flag surcharge lines use the single TarifaBandeira for both periods and always the
            ' captive billed quantity, whichever profile branch ran above.
            If .TarifaBandeira > 0 Then
                If .kWhPonta.ConsumoFaturadoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ADICIONAL BANDEIRA PONTA     ", .kWhPonta.ConsumoFaturadoCativo, .TarifaBandeira, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kWhForaPonta.ConsumoFaturadoCativo > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ADICIONAL BANDEIRA FORA PONTA", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaBandeira, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            End If
            ' Each compensable-energy bucket, GD1 to GD3 for peak and off-peak, is priced at its
            ' own compensation tariff, giving up to six lines.
            If .kWhInjPonta.ConsumoFaturadoGD1 > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSÁVEL PONTA GD1", .kWhInjPonta.ConsumoFaturadoGD1, .TarifaCompensacaoPontaGD1.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhInjPonta.ConsumoFaturadoGD2 > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSÁVEL PONTA GD2", .kWhInjPonta.ConsumoFaturadoGD2, .TarifaCompensacaoPontaGD2.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhInjPonta.ConsumoFaturadoGD3 > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSÁVEL PONTA GD3", .kWhInjPonta.ConsumoFaturadoGD3, .TarifaCompensacaoPontaGD3.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhInjForaPonta.ConsumoFaturadoGD1 > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSÁVEL FORA PONTA GD1", .kWhInjForaPonta.ConsumoFaturadoGD1, .TarifaCompensacaoForaPontaGD1.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhInjForaPonta.ConsumoFaturadoGD2 > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSÁVEL FORA PONTA GD2", .kWhInjForaPonta.ConsumoFaturadoGD2, .TarifaCompensacaoForaPontaGD2.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhInjForaPonta.ConsumoFaturadoGD3 > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENERGIA COMPENSÁVEL FORA PONTA GD3", .kWhInjForaPonta.ConsumoFaturadoGD3, .TarifaCompensacaoForaPontaGD3.total, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            ' The livre share of consumption is billed at the tusd component only, not at the
            ' total tariff.
            If .kWhPonta.ConsumoFaturadoLivre > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENCARGO PONTA     ", .kWhPonta.ConsumoFaturadoLivre, .TarifaConsumoPonta.tusd, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhForaPonta.ConsumoFaturadoLivre > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENCARGO FORA PONTA", .kWhForaPonta.ConsumoFaturadoLivre, .TarifaConsumoForaPonta.tusd, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))


            ' Self-production is priced at the current tusd minus tusd_aplicacao_anterior, e.g.
            ' 0.30 - 0.25 gives 0.05 per kWh. A negative difference yields a credit line.
            If .kWhPonta.AlocacaoAutoProdutor > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("AUTOPRODUÇÃO PONTA     ", .kWhPonta.AlocacaoAutoProdutor, .TarifaConsumoPontaApe.tusd - .TarifaConsumoPontaApe.tusd_aplicacao_anterior, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWhForaPonta.AlocacaoAutoProdutor > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("AUTOPRODUÇÃO FORA PONTA", .kWhForaPonta.AlocacaoAutoProdutor, .TarifaConsumoForaPontaApe.tusd - .TarifaConsumoForaPontaApe.tusd_aplicacao_anterior, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))

            ' Adds one peak and one off-peak line for each earlier month listed, with no
            ' positive-quantity check. Each is priced at TusdApe minus Tusd for that month, and
            ' the month's reference goes into the description.
            For Each outro As OutroMesApe In .AutoProducaoOutrosMeses
                lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("AUTOPRODUÇÃO PONTA - REF. {0}     ", outro.Referencia), outro.QtdPonta, outro.TusdApePonta - outro.TusdPonta, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("AUTOPRODUÇÃO FORA PONTA - REF. {0}", outro.Referencia), outro.QtdForaPonta, outro.TusdApeForaPonta - outro.TusdForaPonta, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            Next

            ' Demand uses the contracted tariff for the billed and difference quantities and the
            ' ultrapassada tariff for the excess. The difference lines pass True as the ninth
            ' argument, unlike the billed and excess lines.
            If .kWPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DEMANDA PONTA                ", .kWPonta.ConsumoFaturado, .TarifaDemandaPonta.contratada, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWPonta.ConsumoDiferenca > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DIF. DEMANDA CONTRATADA PONTA", .kWPonta.ConsumoDiferenca, .TarifaDemandaPonta.contratada, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
            If .kWPonta.ConsumoUltrapassado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DEMANDA ULTRAPASSADA PONTA   ", .kWPonta.ConsumoUltrapassado, .TarifaDemandaPonta.ultrapassada, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWForaPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DEMANDA FORA PONTA                ", .kWForaPonta.ConsumoFaturado, .TarifaDemandaForaPonta.contratada, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .kWForaPonta.ConsumoDiferenca > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DIF. DEMANDA CONTRATADA FORA PONTA", .kWForaPonta.ConsumoDiferenca, .TarifaDemandaForaPonta.contratada, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
            If .kWForaPonta.ConsumoUltrapassado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DEMANDA ULTRAPASSADA FORA PONTA   ", .kWForaPonta.ConsumoUltrapassado, .TarifaDemandaForaPonta.ultrapassada, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            ' Under "AG", generation demand is billed as EUSD-G with zero PIS, COFINS and ICMS but
            ' normal IBS and CBS. A negative line follows at percentual_reducao_geracao of the
            ' same tariff, e.g. a tariff of 20.00 at 50% gives -10.00 per kW. The connection
            ' charge line is added even when encargo_conexao is zero.
            If strModalidade = "AG" Then
                If .kWGeracao.DemandaGeracaoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("EUSD-G", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kWGeracao.DemandaGeracaoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESC. FONTE INCENTIVADA GERAÇÃO", .kWGeracao.DemandaGeracaoFaturado, -(.TarifaDemandaGeracao.aplicacao * (.percentual_reducao_geracao / 100)), 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENCARGO CONEXAO", 1, .encargo_conexao, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            Else
                ' Other modalities bill the same generation quantity as TUSDg with all five rates.
                If .kWGeracao.DemandaGeracaoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("TUSDg", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            End If

            ' Reactive lines appear only when this flag is set. UFER is priced at teB1 whenever
            ' teB1 is not zero and falls back to the consumo tariff otherwise.
            If .cobrar_consumo_demanda_reativo Then
                If .kVarhPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("UFER PONTA     ", .kVarhPonta.ConsumoFaturado, If(.TarifaEnergiaReativaPonta.teB1 = 0, .TarifaEnergiaReativaPonta.consumo, .TarifaEnergiaReativaPonta.teB1), dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kVarhForaPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("UFER FORA PONTA", .kVarhForaPonta.ConsumoFaturado, If(.TarifaEnergiaReativaForaPonta.teB1 = 0, .TarifaEnergiaReativaForaPonta.consumo, .TarifaEnergiaReativaForaPonta.teB1), dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kVarPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DMCR PONTA     ", .kVarPonta.ConsumoFaturado, .TarifaDemandaReativaPonta.aplicacao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .kVarForaPonta.ConsumoFaturado > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DMCR FORA PONTA", .kVarForaPonta.ConsumoFaturado, .TarifaDemandaReativaForaPonta.aplicacao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            End If
            ' Provisional discounts turn a percentage into a negative unit value, e.g. percentual
            ' 15 becomes -0.15 times qty. Real discounts use percentual_aplicacao / 100, so their
            ' sign comes from the stored value. All of these lines carry zero PIS, COFINS and
            ' ICMS.
            If .livre Then
                If .DescProvkWhPonta.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO PROVISORIO ENERGIA             ", .DescProvkWhPonta.qtd, .DescProvkWhPonta.percentual / -100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                If .DescProvkWhPontaApe.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO PROVISORIO ENERGIA AUTOPRODUCAO", .DescProvkWhPontaApe.qtd, .DescProvkWhPontaApe.percentual / -100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
                If .DescProvkWPonta.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO PROVISORIO DEMANDA PONTA       ", .DescProvkWPonta.qtd, .DescProvkWPonta.percentual / -100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                If .DescProvkWForaPonta.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO PROVISORIO DEMANDA FORA PONTA  ", .DescProvkWForaPonta.qtd, .DescProvkWForaPonta.percentual / -100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))


                If .DescRealkWhPonta.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO REAL PONTA                     ", .DescRealkWhPonta.qtd, .DescRealkWhPonta.percentual_aplicacao / 100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                If .DescRealkWPonta.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO REAL DEMANDA PONTA             ", .DescRealkWPonta.qtd, .DescRealkWPonta.percentual_aplicacao / 100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                If .DescRealkWForaPonta.qtd > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("DESCONTO REAL DEMANDA FORA PONTA        ", .DescRealkWForaPonta.qtd, .DescRealkWForaPonta.percentual_aplicacao / 100, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
            End If
            ' These are one-unit lines at the amounts computed earlier, so they stay absent unless
            ' the livre date gates let those steps run and produce a positive amount.
            If .encargo_cde_covid > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENCARGO CDE - COVID           ", 1, .encargo_cde_covid, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
            If .encargo_cde_esc_hid > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ENCARGO CDE - ESCASSEZ HÍDRICA", 1, .encargo_cde_esc_hid, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms))
        End With
        ' Instalments carry zero for all five rates and pass False as the tenth argument, like the
        ' public lighting line.
        If entidade.Parcelamento.Count > 0 Then
            For Each item As entidadeParcelamento In entidade.Parcelamento
                ' The description combines the instalment id with its reference in parentheses,
                ' and the quantity is one, so VALOR is the line amount.
                lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("PARCELAMENTO - {0} ({1})", item.ID_PARCELA, item.REFERENCIA), 1, item.VALOR, 0, 0, 0, 0, 0, True, False, entidade.isento_icms))
            Next
        End If
        If entidade.Taxas.Count > 0 Then
            For Each item As entidadeTaxas In entidade.Taxas
                codigo = item.CODIGO
                ' IBS/CBS zeroing rule shared by fees, agreements, retroactive discounts and
                ' refunds. A code in aliquotas_zeradas, or equal to the codigos_trf_1015 entry, is
                ' zeroed. Otherwise only codes starting with "9070" that are not in codigos_7011
                ' are zeroed, e.g. "9080000010" keeps both rates.
                If Not aliquotas_zeradas.Contains(codigo) AndAlso Not codigos_trf_1015.Any(Function(p) p = codigo) Then
                    zero_aliquotas = codigo.StartsWith("9070") AndAlso Not codigos_7011.Contains(codigo)
                Else
                    zero_aliquotas = True
                End If
                ' A non-empty REF is appended as " - REF. x". Fee lines always carry zero PIS,
                ' COFINS and ICMS.
                lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, item.VALOR, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
            Next
        End If
        If entidade.Convenios.Count > 0 Then
            For Each item In entidade.Convenios
                codigo = item.CONVENIO
                If Not aliquotas_zeradas.Contains(codigo) AndAlso Not codigos_trf_1015.Any(Function(p) p = codigo) Then
                    zero_aliquotas = codigo.StartsWith("9070") AndAlso Not codigos_7011.Contains(codigo)
                Else
                    zero_aliquotas = True
                End If
                ' For one company acronym and one agreement code, the line keeps PIS, COFINS and
                ' ICMS and passes False as the ninth argument. Every other agreement is billed
                ' with those three rates at zero.
                If gstrEmpresa_Sigla = "PRITAVEX" And codigo = "9080000217" Then
                    lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, item.VALOR, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), False, True, entidade.isento_icms))
                Else
                    lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, item.VALOR, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
                End If
            Next
        End If
        ' Customers whose class begins with 6 get no late-payment lines; the same test later
        ' triggers RetencoesPoderPublico. Each late invoice otherwise yields three one-unit lines
        ' (fine, interest, monetary correction), even when one of the amounts is zero.
        If Not (Strings.Left(entidade.classe, 1) = 6) Then
            If entidade.MultaJurosCorrecao.Count > 0 Then
                For Each item As entidadeMultaJuros In entidade.MultaJurosCorrecao
                    lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("MULTA SOBRE ATRASO - FATURA {0} {1}", item.NUMNF, item.ANOMES_FAT), 1, item.VLRMULTA, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                    lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("JUROS SOBRE ATRASO - FATURA {0} {1}", item.NUMNF, item.ANOMES_FAT), 1, item.VLRJUROS, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                    lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("CORREÇÃO MONETÁRIA - FATURA {0} {1}", item.NUMNF, item.ANOMES_FAT), 1, item.VLRCM, 0, 0, 0, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms))
                Next
            End If
        End If

        ' The lighting line carries zero for all five rates and passes False as the tenth
        ' argument.
        If entidade.valor_cip > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("ILUMINAÇÃO PÚBLICA                        ", 1, entidade.valor_cip, 0, 0, 0, 0, 0, True, False, entidade.isento_icms))
        ' Substitution-tax lines show their rate in the description and carry zero rates
        ' themselves, so the amount must already be final.
        If entidade.valor_pis_st > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("PIS ST - {0}%      ", entidade.aliquota_pis_st), 1, entidade.valor_pis_st, 0, 0, 0, 0, 0, False, True, entidade.isento_icms))
        If entidade.valor_cof_st > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("COFINS ST - {0}%", entidade.aliquota_cofins_st), 1, entidade.valor_cof_st, 0, 0, 0, 0, 0, False, True, entidade.isento_icms))
        If entidade.valor_icm_st > 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("ICMS ST - {0}%    ", entidade.aliquota_icms_st), 1, entidade.valor_icm_st, 0, 0, 0, 0, 0, False, True, entidade.isento_icms))

        ' Totals are computed from the base lines alone before any subsidy line is appended.
        entidade.itensFaturados = lista_itens
        CalculaTotalizadores(entidade)

        With entidade
            ' The subsidy pass mirrors the base lines one for one, with the same quantities and
            ' profile branches, priced at the *_subvencao tariffs. A subsidy line is added only
            ' when its subsidy tariff is non-zero, and the trailing True flags it as a subsidy
            ' line.
            If .parcialmente_cativo Then
                If .kWhPonta.ConsumoFaturadoCativo > 0 And .TarifaConsumoPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO CONSUMO PONTA     ", .kWhPonta.ConsumoFaturadoCativo, .TarifaConsumoPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kWhForaPonta.ConsumoFaturadoCativo > 0 And .TarifaConsumoForaPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO CONSUMO FORA PONTA", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaConsumoForaPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            ElseIf .micro_geracao Then
                If .kWhPonta.ConsumoLidoCativo > 0 And .TarifaConsumoPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO CONSUMO PONTA     ", .kWhPonta.ConsumoLidoCativo, .TarifaConsumoPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kWhForaPonta.ConsumoLidoCativo > 0 And .TarifaConsumoForaPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO CONSUMO FORA PONTA", .kWhForaPonta.ConsumoLidoCativo, .TarifaConsumoForaPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                ' Compensated-energy subsidy is negated in the same way as its base line.
                If .kWhInjPonta.ConsumoFaturado > 0 And .TarifaConsumoPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSADA PONTA     ", .kWhInjPonta.ConsumoFaturado, -.TarifaConsumoPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kWhInjForaPonta.ConsumoFaturado > 0 And .TarifaConsumoForaPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSADA FORA PONTA", .kWhInjForaPonta.ConsumoFaturado, -.TarifaConsumoForaPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            Else
                If .kWhPonta.ConsumoFaturadoCativo > 0 And .TarifaConsumoPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO CONSUMO PONTA     ", .kWhPonta.ConsumoFaturadoCativo, .TarifaConsumoPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kWhForaPonta.ConsumoFaturadoCativo > 0 And .TarifaConsumoForaPonta.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO CONSUMO FORA PONTA", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaConsumoForaPonta.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            End If
            If .kWhInjPonta.ConsumoFaturadoGD1 > 0 And .TarifaCompensacaoPontaGD1.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSÁVEL PONTA GD1", .kWhInjPonta.ConsumoFaturadoGD1, .TarifaCompensacaoPontaGD1.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWhInjPonta.ConsumoFaturadoGD2 > 0 And .TarifaCompensacaoPontaGD2.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSÁVEL PONTA GD2", .kWhInjPonta.ConsumoFaturadoGD2, .TarifaCompensacaoPontaGD2.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWhInjPonta.ConsumoFaturadoGD3 > 0 And .TarifaCompensacaoPontaGD3.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSÁVEL PONTA GD3", .kWhInjPonta.ConsumoFaturadoGD3, .TarifaCompensacaoPontaGD3.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWhInjForaPonta.ConsumoFaturadoGD1 > 0 And .TarifaCompensacaoForaPontaGD1.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSÁVEL FORA PONTA GD1", .kWhInjForaPonta.ConsumoFaturadoGD1, .TarifaCompensacaoForaPontaGD1.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWhInjForaPonta.ConsumoFaturadoGD2 > 0 And .TarifaCompensacaoForaPontaGD2.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSÁVEL FORA PONTA GD2", .kWhInjForaPonta.ConsumoFaturadoGD2, .TarifaCompensacaoForaPontaGD2.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWhInjForaPonta.ConsumoFaturadoGD3 > 0 And .TarifaCompensacaoForaPontaGD3.total_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENERGIA COMPENSÁVEL FORA PONTA GD3", .kWhInjForaPonta.ConsumoFaturadoGD3, .TarifaCompensacaoForaPontaGD3.total_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            ' The livre-share subsidy uses tusd_subvencao, matching the tusd-only pricing of its
            ' base line.
            If .kWhPonta.ConsumoFaturadoLivre > 0 And .TarifaConsumoPonta.tusd_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENCARGO PONTA     ", .kWhPonta.ConsumoFaturadoLivre, .TarifaConsumoPonta.tusd_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWhForaPonta.ConsumoFaturadoLivre > 0 And .TarifaConsumoForaPonta.tusd_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO ENCARGO FORA PONTA", .kWhForaPonta.ConsumoFaturadoLivre, .TarifaConsumoForaPonta.tusd_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWPonta.ConsumoFaturado > 0 And .TarifaDemandaPonta.contratada_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DEMANDA PONTA                ", .kWPonta.ConsumoFaturado, .TarifaDemandaPonta.contratada_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWPonta.ConsumoDiferenca > 0 And .TarifaDemandaPonta.contratada_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DIF. DEMANDA CONTRATADA PONTA", .kWPonta.ConsumoDiferenca, .TarifaDemandaPonta.contratada_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms, True))
            If .kWPonta.ConsumoUltrapassado > 0 And .TarifaDemandaPonta.ultrapassada_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DEMANDA ULTRAPASSADA PONTA   ", .kWPonta.ConsumoUltrapassado, .TarifaDemandaPonta.ultrapassada_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWForaPonta.ConsumoFaturado > 0 And .TarifaDemandaForaPonta.contratada_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DEMANDA FORA PONTA                ", .kWForaPonta.ConsumoFaturado, .TarifaDemandaForaPonta.contratada_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            If .kWForaPonta.ConsumoDiferenca > 0 And .TarifaDemandaForaPonta.contratada_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DIF. DEMANDA CONTRATADA FORA PONTA", .kWForaPonta.ConsumoDiferenca, .TarifaDemandaForaPonta.contratada_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, True, True, entidade.isento_icms, True))
            If .kWForaPonta.ConsumoUltrapassado > 0 And .TarifaDemandaForaPonta.ultrapassada_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DEMANDA ULTRAPASSADA FORA PONTA   ", .kWForaPonta.ConsumoUltrapassado, .TarifaDemandaForaPonta.ultrapassada_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            ' This subsidy line is labelled TUSDg under every modality, including "AG", where the
            ' base line is EUSD-G.
            If .kWGeracao.DemandaGeracaoFaturado > 0 And .TarifaDemandaGeracao.aplicacao_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO TUSDg", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))

            If .cobrar_consumo_demanda_reativo Then
                ' Chooses the subsidy tariff with the same teB1-or-consumo test as the base UFER
                ' line, so the subsidy always follows the tariff the base line used.
                If .kVarhPonta.ConsumoFaturado > 0 And If(.TarifaEnergiaReativaPonta.teB1 = 0, .TarifaEnergiaReativaPonta.consumo_subvencao, .TarifaEnergiaReativaPonta.teB1_subvencao) <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO UFER PONTA     ", .kVarhPonta.ConsumoFaturado, If(.TarifaEnergiaReativaPonta.teB1 = 0, .TarifaEnergiaReativaPonta.consumo_subvencao, .TarifaEnergiaReativaPonta.teB1_subvencao), dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kVarhForaPonta.ConsumoFaturado > 0 And If(.TarifaEnergiaReativaForaPonta.teB1 = 0, .TarifaEnergiaReativaForaPonta.consumo_subvencao, .TarifaEnergiaReativaForaPonta.teB1_subvencao) <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO UFER FORA PONTA", .kVarhForaPonta.ConsumoFaturado, If(.TarifaEnergiaReativaForaPonta.teB1 = 0, .TarifaEnergiaReativaForaPonta.consumo_subvencao, .TarifaEnergiaReativaForaPonta.teB1_subvencao), dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kVarPonta.ConsumoFaturado > 0 And .TarifaDemandaReativaPonta.aplicacao_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DMCR PONTA     ", .kVarPonta.ConsumoFaturado, .TarifaDemandaReativaPonta.aplicacao_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
                If .kVarForaPonta.ConsumoFaturado > 0 And .TarifaDemandaReativaForaPonta.aplicacao_subvencao <> 0 Then lista_itens.Add(entidadeItensFatura.itemFaturadoV2("SUBVENÇÃO DMCR FORA PONTA", .kVarForaPonta.ConsumoFaturado, .TarifaDemandaReativaForaPonta.aplicacao_subvencao, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaICMS, dblAliquotaIBS, dblAliquotaCBS, False, True, entidade.isento_icms, True))
            End If

        End With
        entidade.itensFaturados = lista_itens
        ' Sums only the lines flagged as subsidy, rounding each value to two places before adding,
        ' e.g. 10.004 and 5.006 give 10.00 + 5.01 = 15.01.
        entidade.subvencao = entidade.itensFaturados.Where(Function(x) x.subvencao).Sum(Function(x) Math.Round(x.valor, 2))
        ' A positive subsidy total is reversed by one negative line, itself flagged as subsidy. It
        ' is appended after the sum, so it does not count towards it. A zero or negative total
        ' adds nothing.
        If entidade.subvencao > 0 Then
            lista_itens.Add(entidadeItensFatura.itemFaturadoV2("(-) REVE. SUBVENÇÃO CDE", 1, -entidade.subvencao, 0, 0, 0, 0, 0, True, True, entidade.isento_icms, True))
        End If
        entidade.itensFaturados = lista_itens
        ' valor_total here includes the subsidy reversal and is the starting balance for the
        ' retroactive discounts.
        CalculaTotalizadores(entidade)
        If entidade.DescontosRetroativos.Count > 0 Then
            ' Declared as Object, so the comparisons and assignments below are resolved at run
            ' time.
            Dim valor_recebido_acl As Object = entidade.valor_total
            For Each item As entidadeConvenios In entidade.DescontosRetroativos

                ' Items with SIT "*" are skipped and keep their VLRPAGO and PAGO unchanged.
                If item.SIT = "*" Then
                Else
                    ' Totals are recalculated before every item, so the balance is read again from
                    ' valor_total instead of being carried down the loop.
                    CalculaTotalizadores(entidade)
                    valor_recebido_acl = entidade.valor_total
                    codigo = item.CONVENIO
                    If Not aliquotas_zeradas.Contains(codigo) AndAlso Not codigos_trf_1015.Any(Function(p) p = codigo) Then
                        zero_aliquotas = codigo.StartsWith("9070") AndAlso Not codigos_7011.Contains(codigo)
                    Else
                        zero_aliquotas = True
                    End If
                    ' These three agreement codes are marked fully paid and billed at their
                    ' positive VALOR, whatever the balance.
                    If {"0302020058", "0302020066", "0302020067"}.Contains(codigo) Then
                        item.VLRPAGO = item.VALOR
                        item.PAGO = True
                        lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, item.VALOR, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
                    Else
                        ' Other items are deducted only while the balance is positive. A balance
                        ' strictly above VALOR deducts the full value and marks the item paid.
                        ' Otherwise the deduction is capped at the balance and PAGO stays False,
                        ' e.g. balance 40 with VALOR 70 gives -40. A balance equal to VALOR also
                        ' takes the capped branch.
                        If (valor_recebido_acl > 0) Then
                            If (valor_recebido_acl > item.VALOR) Then
                                item.VLRPAGO = item.VALOR
                                item.PAGO = True
                                lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, -item.VALOR, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
                            Else
                                item.VLRPAGO = valor_recebido_acl
                                item.PAGO = False
                                lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, -item.VLRPAGO, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
                            End If
                        Else
                            ' With no positive balance nothing is deducted and the item is
                            ' recorded as unpaid.
                            item.VLRPAGO = 0
                            item.PAGO = False
                        End If
                    End If
                End If
            Next
        End If
        entidade.itensFaturados = lista_itens
        ' Recalculated so the refund loop starts from a balance that includes the retroactive
        ' discount lines.
        CalculaTotalizadores(entidade)
        If entidade.Devolucoes.Count > 0 Then
            ' Unlike the retroactive loop, this balance is not reread from the totals; it is
            ' reduced by each VLRPAGO. E.g. balance 100 with refunds of 60 and 70 gives -60
            ' (paid), then -40 (capped, PAGO False), leaving zero for any further item.
            Dim valor_devolvido_acl As Object = entidade.valor_total
            For Each item As entidadeConvenios In entidade.Devolucoes
                codigo = item.CONVENIO
                If Not aliquotas_zeradas.Contains(codigo) AndAlso Not codigos_trf_1015.Any(Function(p) p = codigo) Then
                    zero_aliquotas = codigo.StartsWith("9070") AndAlso Not codigos_7011.Contains(codigo)
                Else
                    zero_aliquotas = True
                End If
                ' A balance equal to VALOR goes to the capped branch, so the item gets VLRPAGO
                ' equal to VALOR but PAGO False.
                If (valor_devolvido_acl > 0) Then 'Está devendo conta e entrou pagamento
                    If (valor_devolvido_acl > item.VALOR) Then
                        item.VLRPAGO = item.VALOR 'Valor pago está completo
                        item.PAGO = True
                        lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, -item.VALOR, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
                    Else
                        item.VLRPAGO = valor_devolvido_acl
                        item.PAGO = False
                        lista_itens.Add(entidadeItensFatura.itemFaturadoV2(String.Format("{0}{1}", item.DESCRICAO, If(item.REF <> "", String.Format(" - REF. {0}", item.REF), "")), 1, -item.VLRPAGO, 0, 0, 0, If(zero_aliquotas, 0, dblAliquotaIBS), If(zero_aliquotas, 0, dblAliquotaCBS), True, True, entidade.isento_icms))
                    End If
                    valor_devolvido_acl -= item.VLRPAGO
                Else
                    item.VLRPAGO = 0 'Não pagou nada
                    item.PAGO = False
                End If
            Next
        End If
        entidade.itensFaturados = lista_itens
        ' Class-6 retentions run only after every other line has been appended.
        If Strings.Left(entidade.classe, 1) = 6 Then
            RetencoesPoderPublico(entidade)
        End If

        ' Final totals come first; grid filling, continuity indicators and service items run only
        ' after them.
        CalculaTotalizadores(entidade)
        PreencherGrid(entidade)
        IndicadoresContinuidade(entidade)
        MontaItensServ(entidade)

    End Sub


#End Region 'OK cálculos

End Class
