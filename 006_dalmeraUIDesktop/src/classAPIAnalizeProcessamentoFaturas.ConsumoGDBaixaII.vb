' Computes, for one meter reading, the consumption, compensated-energy, flag-tariff and tax lines
' of a bill, and posts each line through AdicionaGridItem. CalcConsumoQuebradoGD_BaixaII first
' gets per-kWh rates for the reading period from TarifaProporcional, TarifaProporcional_SCEE and
' TarifaProporcionalBandeiraNova. It then finds the billed kWh in one of two ways: it subtracts
' the compensated kWh from the reading, or it raises the reading to a minimum chosen by the phase
' letter. Read and billed kWh are each split at a class-dependent limit into two parts that are
' priced separately. When band calculation is configured, billed kWh is also spread over ICMS
' bands and collected as itemFaturado entries, and those entries drive the ICMS, PIS and COFINS
' base and value lines posted at the end. The method writes class-level totals such as
' doubleTotalNota and doubleTotalValorBaseCip by adding to their current values, so the results
' depend on what earlier code left in them.
Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' adblReversokWhFat is the only ByRef parameter. It returns the compensated kWh when the
    ''' reading is at or above the minimum, and keeps the caller's value otherwise. Every other
    ''' parameter is passed by value, so the reassignments of adblConsumoFat and adblReversokWh
    ''' below stay inside this call.
    ''' </summary>
    Public Sub CalcConsumoQuebradoGD_BaixaII(adblConsumoLido As Double, adblConsumoFat As Double, astrClasse As String, astrUf As String, astrIERural As String, _
                                           dataLeituraAnterior As Date, _
                                           dataLeituraAtual As Date, _
                                           adblFatorPotencia As Double, _
                                           astrIsentoICMS As String, _
                                           adblReversokWh As Double, ByRef adblReversokWhFat As Double, _
                                           adblReversokWhRes As Double, _
                                           adblReversokWhRecebido As Double, _
                                           astrIsentoReativo As String, _
                                           adblIrriganteLid As Double, _
                                           adblIrriganteFat As Double, _
                                           alngMatricula As Integer, _
                                           aintMicroGeracao As Short, _
                                           aintMicroGeracaoDistribuida As Short, _
                                           adblCustoConexao As Double, _
                                           aintTarifaBranca As Short, _
                                           adblBrancakWhP As Double, _
                                           adblBrancakWhI As Double, _
                                           adblBrancakWhFP As Double, _
                                           ablQtdReversoMesAnt As Double, _
                                           astrFase As String, _
                                           aintgrupo_gd As Integer, _
                                           unid_id As Integer)

        Dim decAliqDeducao As Decimal
        Dim decConsumoFaixaEsgoto As Decimal
        Dim dblVlrTarBandComp As Decimal

        Dim decAliqPIS, decAliqCOFINS, decConsumoF2, decValorSubvGrupoTotal As Decimal
        Dim decValorSubvConsumo As Decimal
        Dim decValorSubvConsP As Decimal
        Dim decValorSubvConsI As Decimal
        Dim decValorSubvComp As Decimal
        Dim decValorSubvCompP As Decimal
        Dim decValorSubvCompI As Decimal

        Dim lblnAplicarSubvencao As Boolean = True
        Dim lblnAplicarTributos As Boolean = False

        Dim lstrCodigoTarifaPISCOFINS As String
        Dim decValorDescontoAguaEsgoto, decBaseICMS As Decimal
        Dim strPISCOFINSGrupo2 As String
        Dim lcolTarifaPISCOFINS As Object

        ' The entity is filled with a filter and a reference date and handed to the repository's
        ' Select_7 to look up the PIS/COFINS tariff row.
        Dim lrstTarifa As New ENTIDADE.entidadeTarifa
        Dim lDaoTarifa As New BLL.Repositorio.repositorioTarifa

        ' Declara variáveis de tarifa
        Dim decVlrTarifaCons_Te_B1 As Decimal
        ' These hold steps 1 to 3 of the consumption TUSD and TE rates. They are filled only
        ' inside the billed-kWh > 0 branch and stay zero otherwise.
        Dim decVlrTarifaCons_Te_B2 As Decimal
        Dim decVlrTarifaCons_Te_B3 As Decimal
        Dim decVlrTarifaCons_Tusd_B1 As Decimal
        Dim decVlrTarifaCons_Tusd_B2 As Decimal
        Dim decVlrTarifaCons_Tusd_B3 As Decimal
        Dim decVlrTarifaBandeira As Decimal
        Dim decPontaValorTarifaEnvioVerde As Decimal

        ' The consumption item codes contain an X that is later replaced by 1, 2 and 3 to fetch
        ' three tariff steps. Which codes are used depends on whether the class is 9105.
        Dim lstrItemCobranca_consumoTUSD As String = If(astrClasse = "9105", "01B1021X05", "01B1021X05")
        Dim lstrItemCobranca_consumoTE As String = If(astrClasse = "9105", "01B1021X04", "01B1021X06")

        ' The injected codes select the gross per-kWh compensation rates from tarifa_gd_scee. The
        ' compensated codes select the factor from tarifa_gd that gives the ICMS part of those
        ' rates.
        Dim lstrItemCobranca_Injetada_TUSD As String = If(astrClasse = "9105", "03B1011111", "03B1011111")
        Dim lstrItemCobranca_Injetada_TE As String = If(astrClasse = "9105", "03B1011109", "03B1011113")

        Dim lstrItemCobranca_Compensada_TUSD As String = If(astrClasse = "9105", "02B1011109", "02B1011111")
        Dim lstrItemCobranca_Compensada_TE As String = If(astrClasse = "9105", "02B1011109", "02B1011113")

        Dim dblVlrTarifaEnerCompTusd_P_app As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TUSD, aintgrupo_gd, "tusd", 1000, "tarifa_gd_scee"))
        Dim dblVlrTarifaEnerCompTe_P_app As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TUSD, aintgrupo_gd, "te", 1000, "tarifa_gd_scee"))

        ' The ICMS part of a compensation rate is the gross rate times the tarifa_gd factor. For
        ' example, a gross rate of 0.50000 with a factor of 0.17 gives 0.08500 per kWh.
        Dim dblVlrTarifaEnerCompTusd_P_ICMS As Decimal = CDec(CDbl(dblVlrTarifaEnerCompTusd_P_app) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TUSD, aintgrupo_gd, "tusd", 100, "tarifa_gd"))
        Dim dblVlrTarifaEnerCompTe_P_ICMS As Decimal = CDec(CDbl(dblVlrTarifaEnerCompTe_P_app) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TUSD, aintgrupo_gd, "te", 100, "tarifa_gd"))

        ' The PIS/COFINS compensation rate is the sum of the TUSD and TE gross rates minus the sum
        ' of their ICMS parts. For example, (0.30 + 0.20) − (0.05 + 0.03) = 0.42 per kWh. It is
        ' one combined rate, not separate TUSD and TE rates.
        Dim dblVlrTarifaEnerCompTusd_P_PisCofins As Decimal = (dblVlrTarifaEnerCompTusd_P_app + dblVlrTarifaEnerCompTe_P_app) - (dblVlrTarifaEnerCompTusd_P_ICMS + dblVlrTarifaEnerCompTe_P_ICMS)

        Dim dblVlrTarifaEnerComp_TUSD_I_app As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TE, aintgrupo_gd, "tusd", 1000, "tarifa_gd_scee"))
        Dim dblVlrTarifaEnerComp_TE_I_app As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TE, aintgrupo_gd, "te", 1000, "tarifa_gd_scee"))

        Dim dblVlrTarifaEnerCompTusd_I_ICMS As Decimal = CDec(CDbl(dblVlrTarifaEnerComp_TUSD_I_app) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TE, aintgrupo_gd, "tusd", 100, "tarifa_gd"))
        Dim dblVlrTarifaEnerCompTe_I_ICMS As Decimal = CDec(CDbl(dblVlrTarifaEnerComp_TE_I_app) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TE, aintgrupo_gd, "te", 100, "tarifa_gd"))

        Dim dblVlrTarifaEnerCompTusd_I_PisCofins As Decimal = (dblVlrTarifaEnerComp_TUSD_I_app + dblVlrTarifaEnerComp_TE_I_app) - (dblVlrTarifaEnerCompTusd_I_ICMS + dblVlrTarifaEnerCompTe_I_ICMS)

        ' The rate without ICMS is the gross rate minus its ICMS part. The same subtraction is
        ' repeated below for the older table so the two periods can be compared.
        Dim dblVlrTarifaEnerCompTusd_P_SemICMS As Decimal = dblVlrTarifaEnerCompTusd_P_app - dblVlrTarifaEnerCompTusd_P_ICMS
        Dim dblVlrTarifaEnerCompTe_P_SemICMS As Decimal = dblVlrTarifaEnerCompTe_P_app - dblVlrTarifaEnerCompTe_P_ICMS
        Dim dblVlrTarifaEnerCompTusd_I_SemICMS As Decimal = dblVlrTarifaEnerComp_TUSD_I_app - dblVlrTarifaEnerCompTusd_I_ICMS
        Dim dblVlrTarifaEnerCompTe_I_SemICMS As Decimal = dblVlrTarifaEnerComp_TE_I_app - dblVlrTarifaEnerCompTe_I_ICMS

        ' These strings hold the "( quantity x rate )" memo text that goes with each posted
        ' compensation line.
        Dim strItemCompTusd_P As String = ""
        Dim strItemCompTe_P As String = ""
        Dim strItemCompTusd_P_ICMS As String = ""
        Dim strItemCompTe_P_ICMS As String = ""
        Dim strItemComp_P_PisCofins As String = ""
        Dim strItemCompTusd_I As String = ""
        Dim strItemCompTe_I As String = ""
        Dim strItemCompTusd_I_ICMS As String = ""
        Dim strItemCompTe_I_ICMS As String = ""
        Dim strItemComp_I_PisCofins As String = ""

        ' The "_antiga" consumption rates come from the tarifa_antiga column and are compared with
        ' the current rates in the subvention step.
        Dim decVlrTarifaCons_Te_B1_antiga As Decimal
        Dim decVlrTarifaCons_Te_B2_antiga As Decimal
        Dim decVlrTarifaCons_Te_B3_antiga As Decimal
        Dim decVlrTarifaCons_Tusd_B1_antiga As Decimal
        Dim decVlrTarifaCons_Tusd_B2_antiga As Decimal
        Dim decVlrTarifaCons_Tusd_B3_antiga As Decimal

        ' The older compensation rates read tarifa_antiga_gd_scee for the gross value. Their ICMS
        ' factor still comes from the current tarifa_gd lookup, so both periods share one factor.
        Dim dblVlrTarifaEnerCompTusd_P_App_Ant As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TUSD, aintgrupo_gd, "tusd", 1000, "tarifa_antiga_gd_scee"))
        Dim dblVlrTarifaEnerCompTe_P_App_Ant As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TUSD, aintgrupo_gd, "te", 1000, "tarifa_antiga_gd_scee"))

        Dim dblVlrTarifaEnerCompTusd_P_ICMS_Ant As Decimal = CDec(CDbl(dblVlrTarifaEnerCompTusd_P_App_Ant) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TUSD, aintgrupo_gd, "tusd", 100, "tarifa_gd"))
        Dim dblVlrTarifaEnerCompTe_P_ICMS_Ant As Decimal = CDec(CDbl(dblVlrTarifaEnerCompTe_P_App_Ant) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TUSD, aintgrupo_gd, "te", 100, "tarifa_gd"))

        Dim dblVlrTarifaEnerCompTusd_P_PisCofins_Ant As Decimal = (dblVlrTarifaEnerCompTusd_P_App_Ant + dblVlrTarifaEnerCompTe_P_App_Ant) - (dblVlrTarifaEnerCompTusd_P_ICMS_Ant + dblVlrTarifaEnerCompTe_P_ICMS_Ant)

        Dim dblVlrTarifaEnerComp_TUSD_I_App_Ant As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TE, aintgrupo_gd, "tusd", 1000, "tarifa_antiga_gd_scee"))
        Dim dblVlrTarifaEnerComp_TE_I_App_Ant As Decimal = CDec(TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Injetada_TE, aintgrupo_gd, "te", 1000, "tarifa_antiga_gd_scee"))

        Dim dblVlrTarifaEnerCompTusd_I_ICMS_Ant As Decimal = CDec(CDbl(dblVlrTarifaEnerComp_TUSD_I_App_Ant) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TE, aintgrupo_gd, "tusd", 100, "tarifa_gd"))
        Dim dblVlrTarifaEnerCompTe_I_ICMS_Ant As Decimal = CDec(CDbl(dblVlrTarifaEnerComp_TE_I_App_Ant) * TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_Compensada_TE, aintgrupo_gd, "te", 100, "tarifa_gd"))

        Dim dblVlrTarifaEnerCompTusd_I_PisCofins_Ant As Decimal = (dblVlrTarifaEnerComp_TUSD_I_App_Ant + dblVlrTarifaEnerComp_TE_I_App_Ant) - (dblVlrTarifaEnerCompTusd_I_ICMS_Ant + dblVlrTarifaEnerCompTe_I_ICMS_Ant)

        Dim dblVlrTarifaEnerCompTusd_P_SemICMS_Ant As Decimal = dblVlrTarifaEnerCompTusd_P_App_Ant - dblVlrTarifaEnerCompTusd_P_ICMS_Ant
        Dim dblVlrTarifaEnerCompTe_P_SemICMS_Ant As Decimal = dblVlrTarifaEnerCompTe_P_App_Ant - dblVlrTarifaEnerCompTe_P_ICMS_Ant
        Dim dblVlrTarifaEnerCompTusd_I_SemICMS_Ant As Decimal = dblVlrTarifaEnerComp_TUSD_I_App_Ant - dblVlrTarifaEnerCompTusd_I_ICMS_Ant
        Dim dblVlrTarifaEnerCompTe_I_SemICMS_Ant As Decimal = dblVlrTarifaEnerComp_TE_I_App_Ant - dblVlrTarifaEnerCompTe_I_ICMS_Ant

        ' Names without "Faixa" refer to the kWh as read; names with "Faixa" refer to the billed
        ' kWh. The _B1 suffix holds the part up to objLimiteFaixaB1 and _B4 the remainder.
        Dim decConsumoCorrigido As Decimal
        Dim decConsumoCorrigido_B1 As Decimal
        Dim decConsumoCorrigido_B4 As Decimal
        Dim decConsumoCorrigidoFaixa As Decimal
        Dim decConsumoCorrigidoFaixa_B1 As Decimal
        Dim decConsumoCorrigidoFaixa_B4 As Decimal
        Dim decCompCorrigidoFaixa_B1 As Decimal
        Dim decCompCorrigidoFaixa_B4 As Decimal
        Dim decTotalItemCFaixa_B1 As Decimal
        Dim decTotalItemCFaixa_B4 As Decimal
        Dim decPedagioFaixa_B1 As Decimal
        Dim decPedagioFaixa_B4 As Decimal
        Dim decPedagioFaixa_B1_app As Decimal
        Dim decPedagioFaixa_B4_app As Decimal
        ' The Ponta* values are built from decQtdCompensadoP and the _P rates. The FP* values are
        ' built from decQtdCompensadoI and the _I rates.
        Dim decPontaGeracaoCompensada As Decimal
        Dim decPontaGeracaoCompensadaTe As Decimal
        Dim decPontaSubvencaoGeracaoCompensada As Decimal
        Dim decPontaSubvencaoGeracaoCompensadaTe As Decimal
        Dim decPontaPisCofinsCompensada As Decimal
        Dim decFPGeracaoCompensada As Decimal
        Dim decFPGeracaoCompensadaTe As Decimal
        Dim decFPSubvencaoGeracaoCompensada As Decimal
        Dim decFPSubvencaoGeracaoCompensadaTe As Decimal
        Dim decFPPisCofinsCompensada As Decimal
        Dim decVlrTarifaEnerCompTusd_P_SI1__Bandeira As Decimal
        Dim decVlrTarifaEnerCompTusd_I_SI1__Bandeira As Decimal
        Dim decVlrTarifaEnerCompTusd_P_SI2__Bandeira As Decimal
        Dim decVlrTarifaEnerCompTusd_I_SI2__Bandeira As Decimal
        Dim decVlrTarifaEnerCompTusd_P_SI1__Bandeira_Ant As Decimal
        Dim decVlrTarifaEnerCompTusd_I_SI1__Bandeira_Ant As Decimal
        Dim decVlrTarifaEnerCompTusd_P_SI2__Bandeira_Ant As Decimal
        Dim decVlrTarifaEnerCompTusd_I_SI2__Bandeira_Ant As Decimal
        Dim decValorKwhFatPedagioConsumo As Decimal
        Dim decValorKwhFatPedagioCompensados As Decimal

        ' In these memo strings, SI1 describes the split of the read kWh and SI2 the split of the
        ' billed kWh. The _P_ strings go with consumption charges and the _I_ strings with flag
        ' charges.
        Dim strItemCobrCons_GrpB1_P_App1_SI1 As String = ""
        Dim strItemCobrCons_GrpB1_P_App2_SI1 As String = ""
        Dim strItemCobrCons_GrpB1_P_App1_SI2 As String = ""
        Dim strItemCobrCons_GrpB1_P_App2_SI2 As String = ""
        Dim strItemCobrCons_GrpB1_I_App1_SI1 As String = ""
        Dim strItemCobrCons_GrpB1_I_App2_SI1 As String = ""
        Dim strItemCobrCons_GrpB1_I_App1_SI2 As String = ""
        Dim strItemCobrCons_GrpB1_I_App2_SI2 As String = ""

        ' Both settings come from config_calculo. If qtd.faixa.bxa.renda is missing, one band is
        ' used.
        Dim blnCalculoPorFaixa As Boolean = CBool(GetConfigGeral("config_calculo", "calculo.por.faixa", False, ""))
        Dim qtdFaixas As Integer = CInt(GetConfigGeral("config_calculo", "qtd.faixa.bxa.renda", 1, ""))
        ' The band arrays have qtdFaixas entries. The value must be at least 1, because later
        ' lines index element 0 and element qtdFaixas − 1.
        Dim limiteFaixas(qtdFaixas - 1) As Integer
        Dim aliqIcmsFaixas(qtdFaixas - 1) As Decimal
        Dim consumoFaixas(qtdFaixas - 1) As Decimal
        Dim vlrTotalFaixasIcms(qtdFaixas - 1) As Decimal
        ' This is working state for the band loop. intConsumoRestante counts down the billed kWh
        ' still to be placed in a band.
        Dim intConsumoRestante As Integer = 0
        Dim intLimiteFaixa As Integer = 0
        Dim intConsumoFaixa As Integer = 0

        Dim decVlrVolumeCMd As Decimal
        Dim decVlrVolumeCMd_B1 As Decimal
        Dim decAliqPisCalculo As Decimal
        Dim decAliqCofinsCalculo As Decimal

        ' When alngMatricula is 0, the PIS and COFINS rates come from the class-level
        ' doubleAliqPIS and doubleAliqCOF. These two rates are passed to every itemFaturado built
        ' below.
        Dim adblAliqPIS As Decimal = CDec(If(alngMatricula = 0, doubleAliqPIS, CDbl(decAliqPisCalculo)))
        Dim adblAliqCOFINS As Double = If(alngMatricula = 0, doubleAliqCOF, CDbl(decAliqCofinsCalculo))

        Dim decTotalCompensado As Decimal
        Dim decQtdCompensadoP As Decimal
        Dim decQtdCompensadoI As Decimal

        ' This flag is set when the read kWh is below the phase minimum. It decides which
        ' consumption item codes carry the "S" flags.
        Dim lblnConsumoMenorNivel As Boolean = False

        Dim lstItensFat As List(Of ENTIDADE.entidadeItensFaturados)
        Dim objLimiteFaixaB1 As Object

        ' Band limits and ICMS rates are read from keys limite.bxa.renda.fx1 through fxN and
        ' aliq.icms.bxa.renda.fx1 through fxN. A missing key gives a limit of 9999999 and a rate
        ' of 0.
        For intFaixa As Integer = 0 To qtdFaixas - 1
            limiteFaixas(intFaixa) = CInt(GetConfigGeral("config_calculo", String.Format("limite.bxa.renda.fx{0}", intFaixa + 1), 9999999, ""))
            aliqIcmsFaixas(intFaixa) = CDec(GetConfigGeral("config_calculo", String.Format("aliq.icms.bxa.renda.fx{0}", intFaixa + 1), 0, ""))
        Next

        lstItensFat = New List(Of ENTIDADE.entidadeItensFaturados)
        ' Class 9105 splits kWh at 80 and every other class at 120. For example, 150 kWh read
        ' splits as 80 + 70 for class 9105 and as 120 + 30 for any other class.
        objLimiteFaixaB1 = If(astrClasse = "9105", 80, 120)

        Try
            decValorDescontoAguaEsgoto = CDec(GetConfig("desconto.agua.esgoto.sane", vbNullString, Nothing, ""))

            ' The minimum billed kWh depends on the first letter of the trimmed phase: M gives 30,
            ' B gives 50 and T gives 100. Any other letter leaves the minimum at 0, so the
            ' below-minimum branch is never taken.
            Select Case Left(Trim(astrFase), 1)
                Case "M"
                    decConsumoFaixaEsgoto = 30

                Case "B"
                    decConsumoFaixaEsgoto = 50

                Case "T"
                    ' For phase T and class 9105, the minimum depends on the reading: 70 kWh read
                    ' gives a minimum of 80, while 90 kWh read gives 100.
                    decConsumoFaixaEsgoto = If(astrClasse = "9105", If(adblConsumoLido <= 80, 80, 100), 100)
            End Select

            ' Received kWh is added to the available reverse kWh only when
            ' aintMicroGeracaoDistribuida is 1. The compensation helpers below use this total.
            If aintMicroGeracaoDistribuida = 1 Then adblReversokWh += adblReversokWhRecebido

            ' This snapshot of the billed kWh passed in controls the main branch. Later
            ' reassignments of adblConsumoFat do not affect that check.
            decConsumoF2 = CDec(adblConsumoFat)

            ' These class-level rates are set on every call that reaches this point. The B1 rate
            ' is divided by 1000; the B4 rate is stored as returned.
            doubleTarCons_B1 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1011101", 3, "", 0) / 1000
            doubleTarCons_B4 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B4011101", 3, "", 0)

            ' The NUM property is given an upper-cased SQL condition text rather than a bare code.
            ' Select_7 receives it together with the reading date.
            strPISCOFINSGrupo2 = "AND (`num` BETWEEN '01B1021104' AND '01B1021104') "

            lrstTarifa.NUM = strPISCOFINSGrupo2.ToUpper
            lrstTarifa.REFERENCIA = dataLeituraAtual

            ' The result is late-bound. Count and the element members are resolved at run time.
            lcolTarifaPISCOFINS = lDaoTarifa.Select_7(lrstTarifa)

            'Obtem o codigo do PIS e do COFINS para a unidade consumidora escolhida
            If lcolTarifaPISCOFINS.Count <> 0 Then

                ' IIf evaluates both of its branches. A DBNull NUM becomes an empty code, and a
                ' DBNull or non-numeric LIMITKWH becomes a PIS rate of 0.
                lstrCodigoTarifaPISCOFINS = Trim(IIf(IsDBNull(lcolTarifaPISCOFINS(0).NUM), "", lcolTarifaPISCOFINS(0).NUM))
                decAliqPIS = CDec(CDbl(IIf(IsNumeric(IIf(IsDBNull(lcolTarifaPISCOFINS(0).LIMITKWH), "0", lcolTarifaPISCOFINS(0).LIMITKWH)), IIf(IsDBNull(lcolTarifaPISCOFINS(0).LIMITKWH), "0", lcolTarifaPISCOFINS(0).LIMITKWH), 0)))

                ' Both lighting-tariff fields come from the same lookup with the PIS/COFINS code,
                ' divided by 1000 and rounded to 5 decimal places.
                ldblVlrTarIlumPubAtual = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, lstrCodigoTarifaPISCOFINS, 3, "", 0) / 1000, 5)
                ldblVlrTarIlumPubAnter = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, lstrCodigoTarifaPISCOFINS, 3, "", 0) / 1000, 5)

                ' Everything that depends on consumption runs only when the billed kWh passed in
                ' is positive. Otherwise the tax block below sums an empty item list and posts
                ' zeros.
                If decConsumoF2 > 0 Then

                    ' The current flag and its date come from class fields under "API" and from
                    ' frmVerifContaGBNovo under "FORM". Any other project location leaves the flag
                    ' rate at 0.
                    If stringLocalProjeto.ToUpper = "API" Then
                        dblVlrTarBandComp = CDec(TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, integerBanderiaVigente, dateBandeira, "", astrClasse, 0, Nothing))
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        dblVlrTarBandComp = CDec(TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, frmVerifContaGBNovo.iintBanderiaVigente, frmVerifContaGBNovo.idteBandeira, "", astrClasse, 0, Nothing))
                    End If

                    ' The flag rate is turned into a per-kWh value. For example, 25.00 becomes
                    ' 0.02500.
                    dblVlrTarBandComp = dblVlrTarBandComp / 1000

                    ' Replacing X gives the three step codes. For example, "01B1021X05" becomes
                    ' "01B1021105", "01B1021205" and "01B1021305", all read from the tarifa column
                    ' for this unit.
                    decVlrTarifaCons_Tusd_B1 = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTUSD.Replace("X", "1"), "tarifa", 1000, "", ""))
                    decVlrTarifaCons_Tusd_B2 = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTUSD.Replace("X", "2"), "tarifa", 1000, "", ""))
                    decVlrTarifaCons_Tusd_B3 = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTUSD.Replace("X", "3"), "tarifa", 1000, "", ""))

                    decVlrTarifaCons_Te_B1 = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTE.Replace("X", "1"), "tarifa", 1000, "", ""))
                    decVlrTarifaCons_Te_B2 = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTE.Replace("X", "2"), "tarifa", 1000, "", ""))
                    decVlrTarifaCons_Te_B3 = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTE.Replace("X", "3"), "tarifa", 1000, "", ""))

                    ' The same step codes are read again from the tarifa_antiga column, for
                    ' comparison with the current rates.
                    decVlrTarifaCons_Tusd_B1_antiga = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTUSD.Replace("X", "1"), "tarifa_antiga", 1000, "", ""))
                    decVlrTarifaCons_Tusd_B2_antiga = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTUSD.Replace("X", "2"), "tarifa_antiga", 1000, "", ""))
                    decVlrTarifaCons_Tusd_B3_antiga = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTUSD.Replace("X", "3"), "tarifa_antiga", 1000, "", ""))

                    decVlrTarifaCons_Te_B1_antiga = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTE.Replace("X", "1"), "tarifa_antiga", 1000, "", ""))
                    decVlrTarifaCons_Te_B2_antiga = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTE.Replace("X", "2"), "tarifa_antiga", 1000, "", ""))
                    decVlrTarifaCons_Te_B3_antiga = CDec(TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrItemCobranca_consumoTE.Replace("X", "3"), "tarifa_antiga", 1000, "", ""))

                    decVlrTarifaBandeira = dblVlrTarBandComp
                    ' For class 9105 the part up to the limit is charged no flag rate. Every other
                    ' class pays the flag rate on both parts.
                    decPontaValorTarifaEnvioVerde = If(astrClasse = "9105", 0D, dblVlrTarBandComp)

                    decConsumoCorrigido = CDec(adblConsumoLido)
                    ' Example with a limit of 120: a reading of 150 gives _B1 = 120 and _B4 = 30.
                    ' A reading of 90 gives _B1 = 90 and _B4 = 0.
                    decConsumoCorrigido_B1 = If(decConsumoCorrigido <= objLimiteFaixaB1, decConsumoCorrigido, objLimiteFaixaB1)
                    decConsumoCorrigido_B4 = decConsumoCorrigido - decConsumoCorrigido_B1

                    decAliqCOFINS = decAliqPIS - decAliqDeducao

                    ' The minimum test uses the read kWh, not the billed kWh passed in.
                    lblnConsumoMenorNivel = (decConsumoCorrigido < decConsumoFaixaEsgoto)

                    If lblnConsumoMenorNivel Then
                        ' Below the minimum, the bill is raised to the minimum and no compensation
                        ' is computed. The compensated totals stay 0, and adblReversokWhFat keeps
                        ' the caller's value.
                        adblConsumoFat = CDbl(decConsumoFaixaEsgoto)
                        decConsumoCorrigidoFaixa = CDec(adblConsumoFat)
                    Else
                        If astrClasse = "9105" Then
                            decTotalCompensado = CDec(BuscaValorCompensacaoGDII(decConsumoCorrigido_B4, 0, decVlrTarifaCons_Te_B1, dblVlrTarifaEnerCompTusd_I_PisCofins, adblReversokWh))
                            decQtdCompensadoP = 0
                            decQtdCompensadoI = decTotalCompensado
                        Else
                            decTotalCompensado = CDec(BuscaValorCompensacaoGDII_BaixaRenda_TarifaSocial(decConsumoCorrigido, decConsumoFaixaEsgoto, adblReversokWh, dataLeituraAnterior, dataLeituraAtual, dblVlrTarifaEnerCompTusd_P_PisCofins, dblVlrTarifaEnerCompTusd_I_PisCofins, decQtdCompensadoP, decQtdCompensadoI))
                        End If

                        adblReversokWhFat = CDbl(decTotalCompensado)
                        ' Billed kWh is the reading minus the compensated kWh. For example, 200
                        ' read with 150 compensated bills 50.
                        adblConsumoFat = adblConsumoLido - CDbl(decTotalCompensado)
                        decConsumoCorrigidoFaixa = CDec(adblConsumoFat)
                    End If

                    ' The billed kWh is split at the same limit. For example, 50 billed with a
                    ' limit of 120 gives 50 + 0, and 130 billed gives 120 + 10.
                    decConsumoCorrigidoFaixa_B1 = If(decConsumoCorrigidoFaixa <= objLimiteFaixaB1, decConsumoCorrigidoFaixa, objLimiteFaixaB1)
                    decConsumoCorrigidoFaixa_B4 = decConsumoCorrigidoFaixa - decConsumoCorrigidoFaixa_B1

                    ' Flag charges are computed twice: on the read split (SI1) and on the billed
                    ' split (SI2). Only the billed amounts are added to doubleTotalNota.
                    decPedagioFaixa_B1 = decConsumoCorrigido_B1 * decPontaValorTarifaEnvioVerde
                    strItemCobrCons_GrpB1_I_App1_SI1 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigido_B1, Format$(decPontaValorTarifaEnvioVerde, "#,#####0.00000"))
                    decPedagioFaixa_B4 = decConsumoCorrigido_B4 * decVlrTarifaBandeira
                    strItemCobrCons_GrpB1_I_App2_SI1 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigido_B4, Format$(decVlrTarifaBandeira, "#,#####0.00000"))
                    decPedagioFaixa_B1_app = decConsumoCorrigidoFaixa_B1 * decPontaValorTarifaEnvioVerde
                    strItemCobrCons_GrpB1_I_App1_SI2 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigidoFaixa_B1, Format$(decPontaValorTarifaEnvioVerde, "#,#####0.00000"))
                    decPedagioFaixa_B4_app = decConsumoCorrigidoFaixa_B4 * decVlrTarifaBandeira
                    strItemCobrCons_GrpB1_I_App2_SI2 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigidoFaixa_B4, Format$(decVlrTarifaBandeira, "#,#####0.00000"))

                    ' Consumption charges price the part up to the limit at the TUSD step-1 rate
                    ' and the part above it at the TE step-1 rate. The read-split and billed-split
                    ' amounts are posted under different codes.
                    decCompCorrigidoFaixa_B1 = decConsumoCorrigido_B1 * decVlrTarifaCons_Tusd_B1
                    strItemCobrCons_GrpB1_P_App1_SI1 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigido_B1, Format$(decVlrTarifaCons_Tusd_B1, "#,#####0.00000"))
                    decCompCorrigidoFaixa_B4 = decConsumoCorrigido_B4 * decVlrTarifaCons_Te_B1
                    strItemCobrCons_GrpB1_P_App2_SI1 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigido_B4, Format$(decVlrTarifaCons_Te_B1, "#,#####0.00000"))
                    decTotalItemCFaixa_B1 = decConsumoCorrigidoFaixa_B1 * decVlrTarifaCons_Tusd_B1
                    strItemCobrCons_GrpB1_P_App1_SI2 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigidoFaixa_B1, Format$(decVlrTarifaCons_Tusd_B1, "#,#####0.00000"))
                    decTotalItemCFaixa_B4 = decConsumoCorrigidoFaixa_B4 * decVlrTarifaCons_Te_B1
                    strItemCobrCons_GrpB1_P_App2_SI2 = String.Format(" ( {0} x {1} ) ", decConsumoCorrigidoFaixa_B4, Format$(decVlrTarifaCons_Te_B1, "#,#####0.00000"))

                    decPontaGeracaoCompensada = decQtdCompensadoP * dblVlrTarifaEnerCompTusd_P_app
                    decPontaGeracaoCompensadaTe = decQtdCompensadoP * dblVlrTarifaEnerCompTe_P_app
                    strItemCompTusd_P = String.Format(" ( {0} x {1} ) ", decQtdCompensadoP, Format$(dblVlrTarifaEnerCompTusd_P_app, "#,#####0.00000"))
                    strItemCompTe_P = String.Format(" ( {0} x {1} ) ", decQtdCompensadoP, Format$(dblVlrTarifaEnerCompTe_P_app, "#,#####0.00000"))

                    ' The ICMS parts of the compensation are stored as negative amounts.
                    decPontaSubvencaoGeracaoCompensada = (decQtdCompensadoP * dblVlrTarifaEnerCompTusd_P_ICMS) * -1
                    decPontaSubvencaoGeracaoCompensadaTe = (decQtdCompensadoP * dblVlrTarifaEnerCompTe_P_ICMS) * -1
                    strItemCompTusd_P_ICMS = String.Format(" ( {0} x {1} ) ", decQtdCompensadoP, Format$(dblVlrTarifaEnerCompTusd_P_ICMS, "#,#####0.00000"))
                    strItemCompTe_P_ICMS = String.Format(" ( {0} x {1} ) ", decQtdCompensadoP, Format$(dblVlrTarifaEnerCompTe_P_ICMS, "#,#####0.00000"))

                    ' The PIS/COFINS compensation amount uses the combined rate derived before the
                    ' Try block.
                    decPontaPisCofinsCompensada = decQtdCompensadoP * dblVlrTarifaEnerCompTusd_P_PisCofins
                    strItemComp_P_PisCofins = String.Format(" ( {0} x {1} ) ", decQtdCompensadoP, Format$(dblVlrTarifaEnerCompTusd_P_PisCofins, "#,#####0.00000"))

                    decFPGeracaoCompensada = decQtdCompensadoI * dblVlrTarifaEnerComp_TUSD_I_app
                    decFPGeracaoCompensadaTe = decQtdCompensadoI * dblVlrTarifaEnerComp_TE_I_app
                    strItemCompTusd_I = String.Format(" ( {0} x {1} ) ", decQtdCompensadoI, Format$(dblVlrTarifaEnerComp_TUSD_I_app, "#,#####0.00000"))
                    strItemCompTe_I = String.Format(" ( {0} x {1} ) ", decQtdCompensadoI, Format$(dblVlrTarifaEnerComp_TE_I_app, "#,#####0.00000"))

                    decFPSubvencaoGeracaoCompensada = (decQtdCompensadoI * dblVlrTarifaEnerCompTusd_I_ICMS) * -1
                    decFPSubvencaoGeracaoCompensadaTe = (decQtdCompensadoI * dblVlrTarifaEnerCompTe_I_ICMS) * -1
                    strItemCompTusd_I_ICMS = String.Format(" ( {0} x {1} ) ", decQtdCompensadoI, Format$(dblVlrTarifaEnerCompTusd_I_ICMS, "#,#####0.00000"))
                    strItemCompTe_I_ICMS = String.Format(" ( {0} x {1} ) ", decQtdCompensadoI, Format$(dblVlrTarifaEnerCompTe_I_ICMS, "#,#####0.00000"))

                    decFPPisCofinsCompensada = decQtdCompensadoI * dblVlrTarifaEnerCompTusd_I_PisCofins
                    strItemComp_I_PisCofins = String.Format(" ( {0} x {1} ) ", decQtdCompensadoI, Format$(dblVlrTarifaEnerCompTusd_I_PisCofins, "#,#####0.00000"))

                    'subvencao consumo
                    decValorSubvConsumo = 0

                    decValorSubvConsP = 0
                    decValorSubvConsP += decConsumoCorrigidoFaixa_B1 * If(decVlrTarifaCons_Tusd_B2 > decVlrTarifaCons_Tusd_B2_antiga, 0D, decVlrTarifaCons_Tusd_B2_antiga - decVlrTarifaCons_Tusd_B2)
                    decValorSubvConsP += decConsumoCorrigidoFaixa_B1 * If(decVlrTarifaCons_Tusd_B3 > decVlrTarifaCons_Tusd_B3_antiga, 0D, decVlrTarifaCons_Tusd_B3_antiga - decVlrTarifaCons_Tusd_B3)
                    decValorSubvConsP = 0

                    decValorSubvConsI = 0
                    decValorSubvConsI += decConsumoCorrigidoFaixa_B4 * If(decVlrTarifaCons_Te_B2 > decVlrTarifaCons_Te_B2_antiga, 0D, decVlrTarifaCons_Te_B2_antiga - decVlrTarifaCons_Te_B2)
                    decValorSubvConsI += decConsumoCorrigidoFaixa_B4 * If(decVlrTarifaCons_Te_B3 > decVlrTarifaCons_Te_B3_antiga, 0D, decVlrTarifaCons_Te_B3_antiga - decVlrTarifaCons_Te_B3)
                    decValorSubvConsI = 0

                    decValorSubvConsumo = decValorSubvConsP + decValorSubvConsI

                    'subvencao energia compensada
                    decValorSubvComp = 0

                    decValorSubvCompP = 0
                    decValorSubvCompP += decQtdCompensadoP * If(dblVlrTarifaEnerCompTusd_P_SemICMS > dblVlrTarifaEnerCompTusd_P_SemICMS_Ant, 0D, dblVlrTarifaEnerCompTusd_P_SemICMS_Ant - dblVlrTarifaEnerCompTusd_P_SemICMS)
                    decValorSubvCompP += decQtdCompensadoP * If(dblVlrTarifaEnerCompTe_P_SemICMS > dblVlrTarifaEnerCompTe_P_SemICMS_Ant, 0D, dblVlrTarifaEnerCompTe_P_SemICMS_Ant - dblVlrTarifaEnerCompTe_P_SemICMS)
                    decValorSubvCompP = 0

                    decValorSubvCompI = 0
                    decValorSubvCompI += decQtdCompensadoI * If(dblVlrTarifaEnerCompTusd_I_SemICMS > dblVlrTarifaEnerCompTusd_I_SemICMS_Ant, 0D, dblVlrTarifaEnerCompTusd_I_SemICMS_Ant - dblVlrTarifaEnerCompTusd_I_SemICMS)
                    decValorSubvCompI += decQtdCompensadoI * If(dblVlrTarifaEnerCompTe_I_SemICMS > dblVlrTarifaEnerCompTe_I_SemICMS_Ant, 0D, dblVlrTarifaEnerCompTe_I_SemICMS_Ant - dblVlrTarifaEnerCompTe_I_SemICMS)
                    decValorSubvCompI = 0

                    decValorSubvComp = decValorSubvCompP + decValorSubvCompI

                    ' With band calculation off, no consumption items are added, and only the six
                    ' compensation and subvention entries below feed the tax lines.
                    If blnCalculoPorFaixa Then
                        ' CInt rounds fractional billed kWh to the nearest whole number, with
                        ' halves going to the even value, before the kWh is spread over bands.
                        intConsumoRestante = CInt(decConsumoCorrigidoFaixa)

                        Dim intConsumoAcumulado As Integer = 0
                        ' This is a single-step tariff. Index 0 is priced at the TUSD step-1 rate
                        ' up to objLimiteFaixaB1, and index 1 at the TE step-1 rate above it. The
                        ' flag rates follow the same two indexes.
                        Dim limitesTarifa() As Integer = {CInt(objLimiteFaixaB1)}
                        Dim valoresTarifa() As Decimal = {decVlrTarifaCons_Tusd_B1, decVlrTarifaCons_Te_B1}
                        Dim valoresBandeira() As Decimal = {decPontaValorTarifaEnvioVerde, decVlrTarifaBandeira}

                        ' Example with band limits of 30 and 9999999 and 150 kWh billed: band 1
                        ' takes 30 kWh, and band 2, being the last, takes the remaining 120.
                        For faixa As Integer = 0 To qtdFaixas - 1
                            'para cada faixa encontrada, lanca-se as tarifas proporcionais respeitando o consumo por faixa
                            intLimiteFaixa = limiteFaixas(faixa)
                            intConsumoFaixa = 0

                            ' The last band takes all the remaining kWh, whatever its configured
                            ' limit.
                            If faixa = qtdFaixas - 1 Then
                                intConsumoFaixa = intConsumoRestante
                            Else
                                If intConsumoRestante > intLimiteFaixa Then
                                    intConsumoFaixa = intLimiteFaixa
                                Else
                                    intConsumoFaixa = intConsumoRestante
                                End If
                                intConsumoRestante = intConsumoRestante - intConsumoFaixa
                            End If

                            consumoFaixas(faixa) = intConsumoFaixa

                            ' intConsumoAcumulado is declared outside the band loop, so the tariff
                            ' limit is measured across all bands together, not within each band.
                            Dim intSaldoFaixa As Integer = intConsumoFaixa
                            Dim decTotalFaixa As Decimal = 0
                            Dim decTotalFaixaBandeira As Decimal = 0

                            ' limitesTarifa has one element, so this loop runs for tarifa = 0 and
                            ' 1. The index past the end uses Integer.MaxValue as an open upper
                            ' limit.
                            For tarifa As Integer = 0 To limitesTarifa.Length
                                Dim intLimiteTarifa As Integer = If(tarifa < limitesTarifa.Length, limitesTarifa(tarifa), Integer.MaxValue)
                                Dim objSaldoTarifa As Object = intLimiteTarifa - intConsumoAcumulado

                                ' A tariff step that earlier kWh has already filled is skipped.
                                If objSaldoTarifa <= 0 Then
                                    Continue For
                                End If

                                ' Continuing the example with a limit of 120: band 1 puts 30 kWh
                                ' on step 1. Band 2 puts 90 kWh on step 1 (120 − 30), then its
                                ' remaining 30 kWh on step 2.
                                Dim objQtd As Object = Math.Min(intSaldoFaixa, objSaldoTarifa)
                                Dim objValor As Object = objQtd * valoresTarifa(tarifa)
                                Dim objValorBandeira As Object = objQtd * valoresBandeira(tarifa)

                                decTotalFaixa += objValor
                                decTotalFaixaBandeira += objValorBandeira
                                intConsumoAcumulado += objQtd
                                intSaldoFaixa -= objQtd

                                ' Each portion adds a consumption item and a flag item. The tariff
                                ' index is passed as the item id, and the tax lines below group
                                ' items by that id: id 0 feeds the CONS1 lines and id 1 feeds the
                                ' CONS2 lines.
                                lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(tarifa, String.Format("CONSUMO KWH FAIXA {0} - TARIFA {1}", faixa + 1, tarifa + 1), CDec(objValor), adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(faixa), False))
                                lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(tarifa, String.Format("CONSUMO BAN FAIXA {0} - TARIFA {1}", faixa + 1, tarifa + 1), CDec(objValorBandeira), adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(faixa), False))

                                ' The inner loop stops once the band's kWh is used up, so step 2
                                ' is not reached while step 1 still has room.
                                If Not intSaldoFaixa > 0 Then
                                    Exit For
                                End If
                            Next
                        Next
                    Else
                    End If

                    lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(0, "ENERGIA COMPENSADA (PEDAGIO)           ", decPontaPisCofinsCompensada, adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(qtdFaixas - 1), False))
                    lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(1, "ENERGIA COMPENSADA (PEDAGIO)           ", decFPPisCofinsCompensada, adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(qtdFaixas - 1), False))
                    lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(0, "SUBVENÇÃO CONSUMO                      ", decValorSubvConsP, adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(qtdFaixas - 1), False))
                    lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(1, "SUBVENÇÃO CONSUMO                      ", decValorSubvConsI, adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(qtdFaixas - 1), False))
                    lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(0, "SUBVENÇÃO ENERGIA COMPENSADA (PEDAGIO) ", decValorSubvCompP, adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(qtdFaixas - 1), False))
                    lstItensFat.Add(ENTIDADE.entidadeItensFaturados.itemFaturado(1, "SUBVENÇÃO ENERGIA COMPENSADA (PEDAGIO) ", decValorSubvCompI, adblAliqPIS, CDec(adblAliqCOFINS), aliqIcmsFaixas(qtdFaixas - 1), False))

                    ' Rounding to 2 decimals happens after the item list is built. The grid lines
                    ' and totals use the rounded values, while the itemFaturado entries keep the
                    ' unrounded ones.
                    decCompCorrigidoFaixa_B1 = CDec(Arredondar(CDbl(decCompCorrigidoFaixa_B1), 2))
                    decCompCorrigidoFaixa_B4 = CDec(Arredondar(CDbl(decCompCorrigidoFaixa_B4), 2))
                    decTotalItemCFaixa_B1 = CDec(Arredondar(CDbl(decTotalItemCFaixa_B1), 2))
                    decTotalItemCFaixa_B4 = CDec(Arredondar(CDbl(decTotalItemCFaixa_B4), 2))
                    decPedagioFaixa_B1 = CDec(Arredondar(CDbl(decPedagioFaixa_B1), 2))
                    decPedagioFaixa_B4 = CDec(Arredondar(CDbl(decPedagioFaixa_B4), 2))
                    decPedagioFaixa_B1_app = CDec(Arredondar(CDbl(decPedagioFaixa_B1_app), 2))
                    decPedagioFaixa_B4_app = CDec(Arredondar(CDbl(decPedagioFaixa_B4_app), 2))
                    decPontaGeracaoCompensada = CDec(Arredondar(CDbl(decPontaGeracaoCompensada), 2))
                    decPontaGeracaoCompensadaTe = CDec(Arredondar(CDbl(decPontaGeracaoCompensadaTe), 2))
                    decPontaSubvencaoGeracaoCompensada = CDec(Arredondar(CDbl(decPontaSubvencaoGeracaoCompensada), 2))
                    decPontaSubvencaoGeracaoCompensadaTe = CDec(Arredondar(CDbl(decPontaSubvencaoGeracaoCompensadaTe), 2))
                    decPontaPisCofinsCompensada = CDec(Arredondar(CDbl(decPontaPisCofinsCompensada), 2))
                    decFPGeracaoCompensada = CDec(Arredondar(CDbl(decFPGeracaoCompensada), 2))
                    decFPGeracaoCompensadaTe = CDec(Arredondar(CDbl(decFPGeracaoCompensadaTe), 2))
                    decFPSubvencaoGeracaoCompensada = CDec(Arredondar(CDbl(decFPSubvencaoGeracaoCompensada), 2))
                    decFPSubvencaoGeracaoCompensadaTe = CDec(Arredondar(CDbl(decFPSubvencaoGeracaoCompensadaTe), 2))
                    decFPPisCofinsCompensada = CDec(Arredondar(CDbl(decFPPisCofinsCompensada), 2))
                    decValorSubvConsumo = CDec(Arredondar(CDbl(decValorSubvConsumo), 2))
                    decValorSubvComp = CDec(Arredondar(CDbl(decValorSubvComp), 2))

                    decValorSubvGrupoTotal = decValorSubvConsumo + decValorSubvComp

                    ' The read-split kWh and charges are posted with "N" flags. The billed-split
                    ' kWh is posted next, and the billed charges follow in the branch below.
                    AdicionaGridItem("0302010084", CDbl(decConsumoCorrigido_B1), "", "N", "N")
                    AdicionaGridItem("0302020084", CDbl(decCompCorrigidoFaixa_B1), strItemCobrCons_GrpB1_P_App1_SI1, "N", "N")
                    AdicionaGridItem("0302010085", CDbl(decConsumoCorrigido_B4), "", "N", "N")
                    AdicionaGridItem("0302020085", CDbl(decCompCorrigidoFaixa_B4), strItemCobrCons_GrpB1_P_App2_SI1, "N", "N")
                    AdicionaGridItem("0302010094", CDbl(decConsumoCorrigidoFaixa_B1), "", "N", "N")
                    AdicionaGridItem("0302010095", CDbl(decConsumoCorrigidoFaixa_B4), "", "N", "N")

                    ' Below the minimum, the billed step-1 charge is posted under two codes, and
                    ' only 0307010090 carries "S" flags; the billed step-2 charge is not posted.
                    ' Otherwise both billed charges are posted with "S".
                    If lblnConsumoMenorNivel Then
                        AdicionaGridItem("0307010090", CDbl(decTotalItemCFaixa_B1), strItemCobrCons_GrpB1_P_App1_SI2, "S", "S")
                        AdicionaGridItem("0302020094", CDbl(decTotalItemCFaixa_B1), strItemCobrCons_GrpB1_P_App1_SI2, "N", "N")
                    Else
                        AdicionaGridItem("0302020094", CDbl(decTotalItemCFaixa_B1), strItemCobrCons_GrpB1_P_App1_SI2, "S", "S")
                        AdicionaGridItem("0302020095", CDbl(decTotalItemCFaixa_B4), strItemCobrCons_GrpB1_P_App2_SI2, "S", "S")
                    End If

                    ' The total compensated kWh is posted under two codes with the same value.
                    AdicionaGridItem("0313010090", CDbl(decTotalCompensado), "", "N", "N")
                    AdicionaGridItem("0314010090", CDbl(decTotalCompensado), "", "N", "N")

                    ' 0302020078 always carries "N" flags. The P and I PIS/COFINS compensation
                    ' amounts get "S" flags under 0302020700 and 0302020701 only when aintgrupo_gd
                    ' is 2.
                    AdicionaGridItem("0302020078", CDbl(decPontaPisCofinsCompensada), strItemComp_P_PisCofins, If(aintgrupo_gd = 2, "N", "N"), If(aintgrupo_gd = 2, "N", "N"))
                    AdicionaGridItem("0302020078", CDbl(decFPPisCofinsCompensada), strItemComp_I_PisCofins, If(aintgrupo_gd = 2, "N", "N"), If(aintgrupo_gd = 2, "N", "N"))
                    AdicionaGridItem("0302020700", CDbl(decPontaPisCofinsCompensada), strItemComp_P_PisCofins, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))
                    AdicionaGridItem("0302020701", CDbl(decFPPisCofinsCompensada), strItemComp_I_PisCofins, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))
                    AdicionaGridItem("0302020704", CDbl(decQtdCompensadoP), "", "N", "N")
                    AdicionaGridItem("0302020705", CDbl(decQtdCompensadoI), "", "N", "N")

                    ' Flag lines are posted only when the per-kWh flag rate is positive, which is
                    ' not the case when the project location is neither API nor FORM.
                    If decVlrTarifaBandeira > 0 Then
                        AdicionaGridItem("0302110084", CDbl(decConsumoCorrigido_B1), "", "N", "N")
                        AdicionaGridItem("0302120084", CDbl(decPedagioFaixa_B1), strItemCobrCons_GrpB1_I_App1_SI1, "N", "N")
                        AdicionaGridItem("0302110085", CDbl(decConsumoCorrigido_B4), "", "N", "N")
                        AdicionaGridItem("0302120085", CDbl(decPedagioFaixa_B4), strItemCobrCons_GrpB1_I_App2_SI1, "N", "N")
                        AdicionaGridItem("0302110094", CDbl(decConsumoCorrigidoFaixa_B1), "", "N", "N")
                        AdicionaGridItem("0302120094", CDbl(decPedagioFaixa_B1_app), strItemCobrCons_GrpB1_I_App1_SI2, "S", "N")
                        AdicionaGridItem("0302110095", CDbl(decConsumoCorrigidoFaixa_B4), "", "N", "N")
                        AdicionaGridItem("0302120095", CDbl(decPedagioFaixa_B4_app), strItemCobrCons_GrpB1_I_App2_SI2, "S", "N")
                    End If

                    AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                    ' The flag line code is the current flag number, then "0", then the PIS/COFINS
                    ' code from its third character on. For example, flag 2 with code "01B1021104"
                    ' gives "20B1021104".
                    AdicionaGridItem(Format$(If(stringLocalProjeto.ToUpper = "API", integerBanderiaVigente, frmVerifContaGBNovo.iintBanderiaVigente), "0") & "0" & Mid(lstrCodigoTarifaPISCOFINS, 3), CDbl(dblVlrTarBandComp), "", "N", "N")
                    ' The six rates posted here are the current consumption rates for steps 1 to
                    ' 3, TUSD and TE.
                    AdicionaGridItem(lstrItemCobranca_consumoTUSD.Replace("X", "1"), CDbl(decVlrTarifaCons_Tusd_B1), "", "N", "N")
                    AdicionaGridItem(lstrItemCobranca_consumoTUSD.Replace("X", "2"), CDbl(decVlrTarifaCons_Tusd_B2), "", "N", "N")
                    AdicionaGridItem(lstrItemCobranca_consumoTUSD.Replace("X", "3"), CDbl(decVlrTarifaCons_Tusd_B3), "", "N", "N")
                    AdicionaGridItem(lstrItemCobranca_consumoTE.Replace("X", "1"), CDbl(decVlrTarifaCons_Te_B1), "", "N", "N")
                    AdicionaGridItem(lstrItemCobranca_consumoTE.Replace("X", "2"), CDbl(decVlrTarifaCons_Te_B2), "", "N", "N")
                    AdicionaGridItem(lstrItemCobranca_consumoTE.Replace("X", "3"), CDbl(decVlrTarifaCons_Te_B3), "", "N", "N")

                    ' doubleTotalBICMSPISCOFINS is replaced, while doubleTotalNota and
                    ' doubleTotalValorBaseCip are added to. doubleTotalNota gains the billed flag
                    ' and consumption charges, rounded to 2 decimals.
                    doubleTotalBICMSPISCOFINS = CDbl(lstItensFat.Sum(Function(x) x.base_pis_cofins))
                    doubleTotalNota = Arredondar(doubleTotalNota + CDbl(decPedagioFaixa_B1_app) + CDbl(decPedagioFaixa_B4_app) + CDbl(decTotalItemCFaixa_B1) + CDbl(decTotalItemCFaixa_B4), 2)
                    doubleTotalValorBaseCip = doubleTotalValorBaseCip + CDbl(decTotalItemCFaixa_B1) + CDbl(decTotalItemCFaixa_B4)
                End If

                '***************************************
                '** INICIO DO BLOCO DA SUBVENCAO        *
                '***************************************
                decValorSubvGrupoTotal = 0
                ' The subvention total is zeroed before the branch, so it is 0 when posted and the
                ' 0302020410 line gets "N", the value that field takes when it is zero.
                ldblVlrSubvTot = 0

                ' For company UF "SC", the ICMS base is split between items taxed at the first
                ' band's rate and items at any other rate. Without this split, the whole base
                ' would be summed into one value.
                If gstrEmpresa_UF = "SC" Then
                    ldblVlrSubvTot = CDbl(decValorSubvGrupoTotal + 0)

                    doubleTotalBICMS = CDbl(lstItensFat.Where(Function(x) x.aliq_icms = aliqIcmsFaixas(0)).Sum(Function(x) x.base_icms))

                    If aliqIcmsFaixas.Length > 1 Then
                        ' With a single band, every item has the first band's rate, so the second
                        ' base is set to 0 directly.
                        doubleTotalBICMS1 = CDbl(lstItensFat.Where(Function(x) x.aliq_icms <> aliqIcmsFaixas(0)).Sum(Function(x) x.base_icms))
                    Else
                        doubleTotalBICMS1 = 0
                    End If

                    AdicionaGridItem("0302020410", Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"), "N")

                    decBaseICMS = CDec(Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2))
                    AdicionaGridItem("0302020035", CDbl(decBaseICMS), "", "N", "N")
                Else
                    ' Outside SC, the ICMS base is the sum over every item, whatever its rate.
                    doubleTotalBICMS = CDbl(lstItensFat.Sum(Function(x) x.base_icms))

                    decBaseICMS = CDec(Arredondar(doubleTotalBICMS, 2))
                    AdicionaGridItem("0302020035", CDbl(decBaseICMS), "", "N", "N")
                End If

                '***************************************
                '** INICIO DO BLOCO DA ROTINA DE PIS COFINS *
                '***************************************
                AdicionaGridItem("BCPISCONS1", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 0).Sum(Function(x) x.base_pis_cofins)), 2), "", "N", "N")
                AdicionaGridItem("VLPISCONS1", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 0).Sum(Function(x) x.pis)), 2), "", "N", "N")
                AdicionaGridItem("BCCOFCONS1", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 0).Sum(Function(x) x.base_pis_cofins)), 2), "", "N", "N")
                AdicionaGridItem("VLCOFCONS1", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 0).Sum(Function(x) x.cofins)), 2), "", "N", "N")
                AdicionaGridItem("BCICMCONS1", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 0).Sum(Function(x) x.base_icms)), 2), "", "N", "N")
                AdicionaGridItem("VLICMCONS1", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 0).Sum(Function(x) x.icms)), 2), "", "N", "N")

                AdicionaGridItem("BCPISCONS2", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 1).Sum(Function(x) x.base_pis_cofins)), 2), "", "N", "N")
                AdicionaGridItem("VLPISCONS2", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 1).Sum(Function(x) x.pis)), 2), "", "N", "N")
                AdicionaGridItem("BCCOFCONS2", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 1).Sum(Function(x) x.base_pis_cofins)), 2), "", "N", "N")
                AdicionaGridItem("VLCOFCONS2", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 1).Sum(Function(x) x.cofins)), 2), "", "N", "N")
                AdicionaGridItem("BCICMCONS2", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 1).Sum(Function(x) x.base_icms)), 2), "", "N", "N")
                AdicionaGridItem("VLICMCONS2", Arredondar(CDbl(lstItensFat.Where(Function(x) x.id = 1).Sum(Function(x) x.icms)), 2), "", "N", "N")
            End If

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so callers see where the failure happened.
            Throw
        End Try

    End Sub

End Class
