''' <summary>
''' A group A invoice as frmFaturamentoGrupoA calculates it (PopulaEntidade fills it from the screen and the tariff
''' tables, CalculaConsumosFaturados the billed quantities, CalcularFatura its items and totals) and SalvarFatura
''' stores it in `nftransicao`. The readings of each time band are Consumo_* objects, the tariffs Tarifas_* objects
''' (per kWh or kW), the discounts Desconto_* objects; itensFaturados holds the billed items (entidadeItensFatura) whose
''' sums are the totals (valor_*, base_*: money; aliquota_*: percentages). The lists start empty, as the billing counts
''' them even when no query filled them.
''' </summary>
Public Class entidadeFaturaNova

    ' the unit and its invoice
    Public Property zona As String
    Public Property livro As String
    Public Property conta As String
    Public Property grupo As String
    Public Property classe As String
    Public Property ta As String
    ''' <summary>
    ''' These counters are non-nullable Long, so a unit whose route, sequence, grouping or
    ''' collecting bank was never set reads as 0 rather than as missing; callers cannot tell an
    ''' unset value from a real zero.
    ''' </summary>
    Public Property rota As Long
    Public Property sequencia As Long
    Public Property agrupamento As Long
    Public Property id_banco_arrecadacao As Long
    Public Property nome_banco_arrecadacao As String
    Public Property fase As String
    Public Property tensao As String
    Public Property cnpj As String
    Public Property agencia As String
    Public Property conta_corrente As String
    Public Property numero_medidor As String
    Public Property cfop As String
    Public Property ItensServ As String

    ''' <summary>
    ''' The dates are non-nullable, so any date not assigned holds the default Date value (the
    ''' earliest representable day); code reading them should check that they were set.
    ''' </summary>
    Public Property data_emissao As Date
    Public Property data_apresentacao As Date
    Public Property data_vencimento As Date
    Public Property data_leitura_anterior As Date
    Public Property data_leitura_atual As Date
    Public Property data_proxima_leitura As Date
    Public Property data_acl As Date

    ''' <summary>The days between the two readings (the `dias` of the invoice).</summary>
    Public ReadOnly Property dias_consumo As Integer
        Get
            ' Subtracting two Dates gives a TimeSpan whose Days is whole days, truncated toward
            ' zero: readings exactly 30 days apart give 30, and 29 days and 23 hours give 29. If
            ' the current reading is earlier, the result is negative. If only one date was set,
            ' the other keeps the default Date, so the result is a huge positive or negative
            ' count.
            Return (data_leitura_atual - data_leitura_anterior).Days
        End Get
    End Property

    ' what kind of customer it is
    Public Property parcialmente_cativo As Boolean
    ''' <summary>
    ''' Every flag defaults to False, so a flag the filling code skips is taken as the customer not
    ''' having that condition.
    ''' </summary>
    Public Property periodo_teste As Boolean
    Public Property livre As Boolean
    Public Property auto_produtor As Boolean
    Public Property livre_verde As Boolean
    Public Property livre_especial As Boolean
    Public Property micro_geracao As Boolean
    Public Property demanda_isenta_icms As Boolean
    Public Property calcular_icms_demanda_lida As Boolean
    Public Property isento_iluminacao_publica As Boolean
    Public Property calcula_reativo_fator_potencia_medio As Boolean
    Public Property ligacao_nova As Boolean
    Public Property cobrar_consumo_demanda_reativo As Boolean
    Public Property isento_icms As Boolean

    ' contracted demands, losses and the free-market figures
    Public Property perdas_consumo As Double
    Public Property demanda_contratada_ponta As Double
    Public Property demanda_contratada_fora_ponta As Double
    Public Property demanda_contratada_anterior_ponta As Double
    Public Property demanda_contratada_anterior_fora_ponta As Double
    Public Property demanda_contratada_geracao As Double
    Public Property percentual_kw_ultrapassada_ponta As Double
    Public Property percentual_kw_ultrapassada_fora_ponta As Double
    Public Property percentual_reducao_geracao As Double
    Public Property mwh_medio As Double
    Public Property mwh_horas As Double
    Public Property energia_comprada As Double
    Public Property base_icms_intermediaria As Double
    Public Property valor_icms_intermediario As Double
    Public Property referencia_preco_medio As String
    Public Property preco_medio As Double
    Public Property consumo_preco_medio As Double
    Public Property aliquota_pis_st As Double
    Public Property base_pis_st As Double
    Public Property valor_pis_st As Double
    Public Property aliquota_cofins_st As Double
    Public Property base_cofins_st As Double
    ''' <summary>
    ''' The ST totals are named valor_pis_st, valor_cof_st and valor_icm_st, so a search for
    ''' valor_cofins_st or valor_icms_st finds nothing.
    ''' </summary>
    Public Property valor_cof_st As Double
    Public Property aliquota_icms_st As Double
    Public Property base_icms_st As Double
    Public Property valor_icm_st As Double

    ' readings
    Public Property kWhPonta As Consumo_kWh
    Public Property kWhForaPonta As Consumo_kWh
    Public Property kWhInjPonta As Consumo_Inj
    Public Property kWhInjForaPonta As Consumo_Inj
    Public Property kWPonta As Consumo_kW
    Public Property kWForaPonta As Consumo_kW
    Public Property kWGeracao As Consumo_kW_Geracao
    Public Property kVarhPonta As Consumo_kVArh
    Public Property kVarhForaPonta As Consumo_kVArh
    Public Property kVarPonta As Consumo_kVAr
    Public Property kVarForaPonta As Consumo_kVAr
    ''' <summary>
    ''' This list and the other New lists are created with the instance. A caller can therefore add
    ''' to them or count them without creating them first.
    ''' </summary>
    Public Property AutoProducaoOutrosMeses As New List(Of OutroMesApe)
    Public Property Bandeiras As Bandeira

    ' tariffs
    Public Property TarifaBandeira As Double
    Public Property TarifaConsumoPonta As Tarifas_kWh
    Public Property TarifaConsumoForaPonta As Tarifas_kWh
    Public Property TarifaConsumoPontaApe As Tarifas_kWh
    Public Property TarifaConsumoForaPontaApe As Tarifas_kWh
    Public Property TarifaCompensacaoPontaGD1 As Tarifas_Injetado
    Public Property TarifaCompensacaoPontaGD2 As Tarifas_Injetado
    Public Property TarifaCompensacaoPontaGD3 As Tarifas_Injetado
    Public Property TarifaCompensacaoForaPontaGD1 As Tarifas_Injetado
    Public Property TarifaCompensacaoForaPontaGD2 As Tarifas_Injetado
    Public Property TarifaCompensacaoForaPontaGD3 As Tarifas_Injetado
    Public Property TarifaDemandaPonta As Tarifas_kW
    Public Property TarifaDemandaForaPonta As Tarifas_kW
    Public Property TarifaEnergiaReativaPonta As Tarifas_kVArh
    Public Property TarifaEnergiaReativaForaPonta As Tarifas_kVArh
    Public Property TarifaDemandaReativaPonta As Tarifas_kVAr
    Public Property TarifaDemandaReativaForaPonta As Tarifas_kVAr
    Public Property TarifaDemandaGeracao As Tarifas_kVAr
    Public Property TarifaContaCovid As Double
    Public Property TarifaContaEscas As Double

    ' discounts of the free consumer
    Public Property DescProvkWhPonta As Desconto_Provisorio
    Public Property DescProvkWhPontaApe As Desconto_Provisorio
    Public Property DescProvkWPonta As Desconto_Provisorio
    Public Property DescProvkWForaPonta As Desconto_Provisorio
    Public Property DescRealkWhPonta As Desconto_Real
    Public Property DescRealkWPonta As Desconto_Real
    Public Property DescRealkWForaPonta As Desconto_Real

    ' charges and credits read for the invoice
    Public Property Convenios As New List(Of entidadeConvenios)
    Public Property Devolucoes As New List(Of entidadeConvenios)
    Public Property DescontosRetroativos As New List(Of entidadeConvenios)
    Public Property Taxas As New List(Of entidadeTaxas)
    Public Property Parcelamento As New List(Of entidadeParcelamento)
    Public Property MultaJurosCorrecao As New List(Of entidadeMultaJuros)
    ''' <summary>
    ''' These charges are Decimal while the readings and tariffs above are Double. In Visual Basic,
    ''' arithmetic mixing the two widens Decimal to Double, so sums that combine them come out as
    ''' Double.
    ''' </summary>
    Public Property valor_cip As Decimal
    Public Property encargo_conexao As Decimal
    Public Property encargo_cde_covid As Decimal
    Public Property encargo_cde_esc_hid As Decimal
    Public Property subvencao As Decimal

    ' items and totals
    Public Property itensFaturados As New List(Of entidadeItensFatura)
    Public Property aliquota_pis As Decimal
    Public Property base_pis As Decimal
    Public Property valor_pis As Decimal
    Public Property aliquota_cofins As Decimal
    Public Property base_cofins As Decimal
    Public Property valor_cofins As Decimal
    Public Property aliquota_icms As Decimal
    Public Property base_icms As Decimal
    Public Property valor_icms As Decimal
    ''' <summary>
    ''' IBS and CBS keep the same rate, base and value triple as PIS, COFINS and ICMS. They stay 0
    ''' unless the calculation fills them.
    ''' </summary>
    Public Property aliquota_ibs As Decimal
    Public Property base_ibs As Decimal
    Public Property valor_ibs As Decimal
    Public Property aliquota_cbs As Decimal
    Public Property base_cbs As Decimal
    Public Property valor_cbs As Decimal
    Public Property valor_total As Decimal
    Public Property valor_liquido As Decimal
    ''' <summary>
    ''' The withholding amounts are held apart from valor_total. Any relation between them and
    ''' valor_liquido is set by the code that fills this instance.
    ''' </summary>
    Public Property valor_retencao_irpj As Decimal
    Public Property valor_retencao_csll As Decimal
    Public Property valor_retencao_pis As Decimal
    Public Property valor_retencao_cofins As Decimal

    ' continuity indicators (goals and results) of the invoice's month
    Public Property meta_dec As Double
    Public Property meta_fec As Double
    Public Property meta_dic As Double
    Public Property meta_fic As Double
    Public Property meta_dmic As Double
    Public Property realizado_dec As Double
    Public Property realizado_fec As Double
    Public Property realizado_dic As Double
    Public Property realizado_fic As Double
    Public Property realizado_dmic As Double
    Public Property indicador_referencia As String
    ''' <summary>
    ''' This amount is a Double, unlike the Decimal money totals above, so adding it to them yields
    ''' a Double.
    ''' </summary>
    Public Property indicador_vlr_ressarcimento_cm As Double
End Class
