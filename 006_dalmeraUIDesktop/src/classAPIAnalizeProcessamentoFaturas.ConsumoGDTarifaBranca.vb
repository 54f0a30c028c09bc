' For one unit on the time-of-use tariff with distributed generation, this computes one billing
' month and records it in several places. It first builds item keys from the unit's `ta` column.
' With those keys it loads the current and older per-band rates and the SCEE compensation rates,
' then reads the previous month's balances and this month's reverse credits.
' BuscaValorCompensacao_TarifaBranca splits the available credit into steps per band. Everything
' after that call reads the step variables and pontas_insuficiente: billed kWh, charges,
' subsidies, grid rows, the record passed to SalvaGD_Completo and the class-level totals. The
' totals carry over between calls, so each call adds this unit's share to what is already there.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Globalization
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas
    ''' <summary>
    ''' Bills one month of a time-of-use unit with distributed generation. It reads the per-band and
    ''' older tariffs and the compensation rates. It nets the injected credit, the previous balance
    ''' and the received reverse credit against the peak, intermediate and off-peak readings. Then
    ''' it adds grid rows and invoice items, saves the compensation record and adds to the
    ''' class-level running totals. adblConsumoFat and adblIrriganteFat are ByVal, so values
    ''' assigned to them here do not reach the caller.
    ''' </summary>
    Public Sub CalcConsumoQuebradoGD_TarifaBranca(ByVal adblConsumoLido As Double, ByVal adblConsumoFat As Double, ByVal astrClasse As String, ByVal astrUf As String, _
                                         ByVal astrIERural As String, ByVal dataLeituraAnterior As DateTime, ByVal dataLeituraAtual As DateTime, _
                                         ByVal adblFatorPotencia As Double, ByVal astrIsentoICMS As String, ByVal astrIsentoReativo As String, ByVal adblIrriganteLid As Double, _
                                         ByVal adblIrriganteFat As Double, ByVal alngMatricula As Integer, ByVal aintMicroGeracao As Short, ByVal aintMicroGeracaoDistribuida As Short, _
                                         ByVal adblCustoConexao As Double, ByVal aintTarifaBranca As Short, ByVal adblBrancakWhP As Double, ByVal adblBrancakWhI As Double, _
                                         ByVal adblBrancakWhFP As Double, ByVal astrFase As String, ByVal aintgrupo_gd As Integer, ByVal unid_id As Integer, _
                                         ByVal InjecaoPonta As Integer, ByVal InjecaoIntermediario As Integer, ByVal InjecaoForaPonta As Integer, _
                                         ByVal anomes_fat As String, ByVal cons_id As Integer)

        ' mstrTexto, strTexto and strCabecItem1 appear only as the first three arguments of the
        ' GetValorTabela call that reads lngFilNum. Nothing else in the method reads or writes
        ' them.
        Dim mstrTexto As String = ""
        Dim strTexto As String = ""
        Dim strCabecItem1 As String = ""
        ' Set only at the end of the method. It holds the rounded ICMS base that goes into grid
        ' row 0302020035, and it is computed differently when the company's state is SC.
        Dim vlr_dblVlrBaseTot As Double

        ' strItemGD1 and strItemGD2 keep an X that each lookup replaces with 1, 2 or 3. strItemGD3
        ' and strItemGD4 have no placeholder and only get a band suffix appended.
        Dim strItemGD1 As String = ""
        Dim strItemGD2 As String = ""
        Dim strItemGD3 As String = ""

        ' lngFilNum is a string, not a number: the two characters at positions 3 and 4 of `ta`.
        ' Every item code below is built from it.
        Dim lngFilNum As String = moduleGlobal.GetValorTabela(mstrTexto, strTexto, strCabecItem1, "", "", "SELECT MID(`ta`, 3, 2) FROM `uc_faturamento` WHERE `id` = " & unid_id)
        ' Item codes are nine characters with an X placeholder. With lngFilNum "B3" this gives
        ' "01B3101X0"; any other value gets "011X0" after the two characters.
        strItemGD1 = String.Format("01{0}{1}", lngFilNum, If(lngFilNum = "B3", "101X0", "011X0"))
        ' Unlike strItemGD1, the tail of this key does not depend on the value of lngFilNum. With
        ' "B3" it is "01B3911X0". It supplies the per-band consumption rates and the rate rows
        ' written to the grid.
        strItemGD2 = String.Format("01{0}911X0", lngFilNum)
        ' The "03" key reads the SCEE rates and the "02" key reads the compensation factors. With
        ' "B3" they are "03B301110" and "02B301110".
        strItemGD3 = String.Format("03{0}01110", lngFilNum)
        Dim strItemGD4 As String = String.Format("02{0}01110", lngFilNum)

        ' These are working copies of the band readings, and every later figure uses them rather
        ' than the parameters. Only the off-peak copy is reassigned, when read consumption exceeds
        ' the sum of the three bands.
        Dim dblBrancakWhP As Double = adblBrancakWhP
        Dim dblBrancakWhI As Double = adblBrancakWhI
        Dim dblBrancakWhFP As Double = adblBrancakWhFP

        'Consumo faturado por posto
        Dim dblConsumoPonta As Double = 0
        ' Billed kWh per band. Both branches after the compensation call set them, and they then
        ' drive billed consumption, the billed flag charges, the subsidies and the billed grid
        ' rows.
        Dim dblConsumoForaPonta As Double = 0
        Dim dblConsumoIntermediario As Double = 0
        ' Holds the sum of the three billed bands. When credits are insufficient it holds the
        ' phase quantity instead, so the billed flag charge and row 0302010090 follow that
        ' quantity.
        Dim dblConsumoFaturado As Double = 0

        Dim intBandeiraVigente As Short
        Dim dtBandeira As DateTime

        ' The current flag and its date are read from shared fields of frmVerifContaGBNovo, so
        ' that form must have set them before this runs.
        intBandeiraVigente = frmVerifContaGBNovo.iintBanderiaVigente
        ' dtBandeira is passed with the flag to TarifaProporcionalBandeiraNova together with both
        ' reading dates. The flag rate it returns is therefore specific to this reading period.
        dtBandeira = frmVerifContaGBNovo.idteBandeira
        ' Declared Decimal, but it is multiplied by Double readings below, so those products are
        ' Double and are then converted back with New Decimal.
        Dim vlrBandeiraPonta As Decimal

        ' Scaled by 1/1000 before it multiplies kWh quantities below. Despite the name, this
        ' single flag rate is applied to all three bands.
        vlrBandeiraPonta = ModuloGlobal.TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, intBandeiraVigente, dtBandeira, "", astrClasse, 0, Nothing) / 1000

        ' vlrTestTar prices off-peak consumption only when credits are insufficient. vlrTestTar2
        ' and vlrTestTar3 appear only in that case's subsidy difference and in the rate rows of
        ' the grid.
        Dim vlrTestTar As Decimal
        Dim vlrTestTar2 As Decimal
        Dim vlrTestTar3 As Decimal

        ' vlrTestBand prices peak consumption, the billed peak charge and the peak compensation
        ' debit. vlrTestBand2 and vlrTestBand3 feed only the peak subsidy and the grid rate rows.
        Dim vlrTestBand As Decimal
        Dim vlrTestBand2 As Decimal
        Dim vlrTestBand3 As Decimal

        ' vlrTestBandExcInter and vlrTestBandExcForaP are the X=2 and X=3 intermediate rates. They
        ' are used only for the intermediate subsidy difference and the grid rate rows.
        Dim vlrTestBandExcPoint As Decimal
        Dim vlrTestBandExcInter As Decimal
        Dim vlrTestBandExcForaP As Decimal

        ' vlrTestBandExcInterCipOrig and vlrTestBandExcForaPCipOrig are the X=2 and X=3 off-peak
        ' rates. They feed the off-peak subsidy when credits are sufficient, and the grid rate
        ' rows.
        Dim vlrTestBandExcPointCipOrig As Decimal
        Dim vlrTestBandExcInterCipOrig As Decimal
        Dim vlrTestBandExcForaPCipOrig As Decimal

        ' Tariff keys: X is replaced by 1, 2 or 3, and a last digit is appended. As used below,
        ' that last digit picks the band: 1 peak, 2 intermediate, 3 off-peak. Only the X=1 rates
        ' price consumption; the X=2 and X=3 rates only feed the subsidy differences.
        vlrTestTar = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD1.Replace("X", "1")}1", "tarifa"))
        ' Every strItemGD1 lookup uses suffix 1, so there is no separate rate per band from this
        ' key.
        vlrTestTar2 = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD1.Replace("X", "2")}1", "tarifa"))
        vlrTestTar3 = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD1.Replace("X", "3")}1", "tarifa"))

        ' With "B3", strItemGD2 X=1 plus suffix 1 gives key "01B3911101". The names of these
        ' variables do not follow the band: vlrTestBandExcPoint is the intermediate rate and
        ' vlrTestBandExcPointCipOrig is the off-peak rate.
        vlrTestBand = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "1")}1", "tarifa"))
        ' These two share suffix 1 with vlrTestBand. The X digit alone selects them.
        vlrTestBand2 = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "2")}1", "tarifa"))
        vlrTestBand3 = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "3")}1", "tarifa"))

        ' Suffix 2 gives the intermediate band. The X=1 value prices intermediate kWh, and X=2 and
        ' X=3 are the subsidy pair.
        vlrTestBandExcPoint = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "1")}2", "tarifa"))
        vlrTestBandExcInter = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "2")}2", "tarifa"))
        vlrTestBandExcForaP = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "3")}2", "tarifa"))

        ' Suffix 3 gives the off-peak band. The X=1 value prices off-peak kWh in the normal case
        ' and the compensation debit for off-peak.
        vlrTestBandExcPointCipOrig = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "1")}3", "tarifa"))
        vlrTestBandExcInterCipOrig = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "2")}3", "tarifa"))
        vlrTestBandExcForaPCipOrig = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "3")}3", "tarifa"))

        'Energia compensada - Ponta
        Dim vlrPercTusdPonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}1", "tarifa_gd", 100, aintgrupo_gd, "tusd"))
        ' The compensation keys use band suffixes 1, 3 and 5, not 1, 2 and 3: peak reads suffix 1
        ' here, intermediate 3 and off-peak 5. Factors are read with 100 as the extra numeric
        ' argument, and SCEE rates with 1000.
        Dim vlrPercTePonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}1", "tarifa_gd", 100, aintgrupo_gd, "te"))
        Dim vlrSceeTusdPonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}1", "tarifa_gd_scee", 1000, aintgrupo_gd, "tusd"))
        Dim vlrSceeTePonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}1", "tarifa_gd_scee", 1000, aintgrupo_gd, "te"))

        ' The discount is the SCEE rate times the factor from tarifa_gd, and the net rate is what
        ' remains. For example, TUSD 0.40 with factor 0.25 gives discount 0.10 and net 0.30.
        Dim vlrDescTusdPonta As Decimal = vlrSceeTusdPonta * vlrPercTusdPonta
        ' The TE discount follows the same pattern as TUSD. With a factor of 0, the discount is 0
        ' and the net rate equals the SCEE rate.
        Dim vlrDescTePonta As Decimal = vlrSceeTePonta * vlrPercTePonta

        ' The net rates are not used to price anything directly. They appear only in the
        ' differences that make up the compensated-energy subsidy.
        Dim vlrLiqTusdPonta As Decimal = vlrSceeTusdPonta - vlrDescTusdPonta
        Dim vlrLiqTePonta As Decimal = vlrSceeTePonta - vlrDescTePonta

        ' Equals vlrLiqTusdPonta + vlrLiqTePonta. For example, TUSD 0.40 and TE 0.30 with
        ' discounts 0.10 and 0 give 0.60 per compensated kWh.
        Dim vlrCompensadaPonta As Decimal = (vlrSceeTusdPonta + vlrSceeTePonta) - (vlrDescTusdPonta + vlrDescTePonta)

        'Energia compensada - Intermediario
        Dim vlrPercTusdInterm As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}3", "tarifa_gd", 100, aintgrupo_gd, "tusd"))
        ' Intermediate reads suffix 3 from both strItemGD4 and strItemGD3.
        Dim vlrPercTeInterm As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}3", "tarifa_gd", 100, aintgrupo_gd, "te"))
        Dim vlrSceeTusdInterm As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}3", "tarifa_gd_scee", 1000, aintgrupo_gd, "tusd"))
        Dim vlrSceeTeInterm As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}3", "tarifa_gd_scee", 1000, aintgrupo_gd, "te"))

        ' Discount per kWh for the intermediate band, computed the same way as for peak.
        Dim vlrDescTusdInterm As Decimal = vlrSceeTusdInterm * vlrPercTusdInterm
        Dim vlrDescTeInterm As Decimal = vlrSceeTeInterm * vlrPercTeInterm

        ' Net intermediate rates, used later only in the compensated subsidy difference against
        ' the old net rates.
        Dim vlrLiqTusdInterm As Decimal = vlrSceeTusdInterm - vlrDescTusdInterm
        Dim vlrLiqTeInterm As Decimal = vlrSceeTeInterm - vlrDescTeInterm

        ' Net intermediate rate per compensated kWh. It is the sum of the two net rates, the same
        ' as for peak.
        Dim vlrCompensadaInterm As Decimal = (vlrSceeTusdInterm + vlrSceeTeInterm) - (vlrDescTusdInterm + vlrDescTeInterm)

        'Energia compensada - Fora ponta
        Dim vlrPercTusdForaPonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}5", "tarifa_gd", 100, aintgrupo_gd, "tusd"))
        ' Off-peak reads suffix 5 from both strItemGD4 and strItemGD3.
        Dim vlrPercTeForaPonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}5", "tarifa_gd", 100, aintgrupo_gd, "te"))
        Dim vlrSceeTusdForaPonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}5", "tarifa_gd_scee", 1000, aintgrupo_gd, "tusd"))
        Dim vlrSceeTeForaPonta As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}5", "tarifa_gd_scee", 1000, aintgrupo_gd, "te"))

        ' Off-peak discount per kWh, the SCEE rate times its factor.
        Dim vlrDescTusdForaPonta As Decimal = vlrSceeTusdForaPonta * vlrPercTusdForaPonta
        Dim vlrDescTeForaPonta As Decimal = vlrSceeTeForaPonta * vlrPercTeForaPonta

        ' Net off-peak rates, compared with their old counterparts in the compensated subsidy.
        Dim vlrLiqTusdForaPonta As Decimal = vlrSceeTusdForaPonta - vlrDescTusdForaPonta
        Dim vlrLiqTeForaPonta As Decimal = vlrSceeTeForaPonta - vlrDescTeForaPonta

        ' This is the rate that multiplies off-peak compensated kWh into the single net
        ' compensated line for off-peak.
        Dim vlrCompensadaForaPonta As Decimal = (vlrSceeTusdForaPonta + vlrSceeTeForaPonta) - (vlrDescTusdForaPonta + vlrDescTeForaPonta)

        'Tarifa antiga
        Dim vlrTestTarAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD1.Replace("X", "1")}1", "tarifa_antiga"))
        ' The old-tariff lookups repeat the current keys exactly and change only the source to
        ' tarifa_antiga. Each of these values sits on the old side of a subsidy difference.
        Dim vlrTestTarAnt2 As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD1.Replace("X", "2")}1", "tarifa_antiga"))
        Dim vlrTestTarAnt3 As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD1.Replace("X", "3")}1", "tarifa_antiga"))

        ' Old counterparts of the peak rates. Only the X=2 and X=3 values enter a subsidy
        ' difference.
        Dim vlrTestBandAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "1")}1", "tarifa_antiga"))
        Dim vlrTestBandAnt2 As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "2")}1", "tarifa_antiga"))
        Dim vlrTestBandAnt3 As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "3")}1", "tarifa_antiga"))

        ' Old intermediate rates. As with peak, the X=2 and X=3 values are the ones compared.
        Dim vlrTestBandExcPointAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "1")}2", "tarifa_antiga"))
        Dim vlrTestBandExcInterAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "2")}2", "tarifa_antiga"))
        Dim vlrTestBandExcForaPAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "3")}2", "tarifa_antiga"))

        ' Old off-peak rates, compared with the current X=2 and X=3 off-peak rates when credits
        ' are sufficient.
        Dim vlrTestBandExcPointCipOrigAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "1")}3", "tarifa_antiga"))
        Dim vlrTestBandExcInterCipOrigAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "2")}3", "tarifa_antiga"))
        Dim vlrTestBandExcForaPCipOrigAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD2.Replace("X", "3")}3", "tarifa_antiga"))

        ' These factors are read from the same tarifa_gd source as the current ones, so only the
        ' SCEE rates differ between the old and current compensation figures.
        Dim vlrPercTusdPontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}1", "tarifa_gd", 100, aintgrupo_gd, "tusd"))
        Dim vlrPercTePontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}1", "tarifa_gd", 100, aintgrupo_gd, "te"))
        ' Only the SCEE rates change source here, to tarifa_antiga_gd_scee. The keys and the
        ' numeric argument match the current lookups.
        Dim vlrSceeTusdPontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}1", "tarifa_antiga_gd_scee", 1000, aintgrupo_gd, "tusd"))
        Dim vlrSceeTePontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}1", "tarifa_antiga_gd_scee", 1000, aintgrupo_gd, "te"))

        ' Old discount per kWh, the old SCEE rate times the shared factor.
        Dim vlrDescTusdPontaAnt As Decimal = vlrSceeTusdPontaAnt * vlrPercTusdPontaAnt
        Dim vlrDescTePontaAnt As Decimal = vlrSceeTePontaAnt * vlrPercTePontaAnt

        ' These old net rates are the values compared with the current net rates when the
        ' compensated subsidy is computed.
        Dim vlrLiqTusdPontaAnt As Decimal = vlrSceeTusdPontaAnt - vlrDescTusdPontaAnt
        Dim vlrLiqTePontaAnt As Decimal = vlrSceeTePontaAnt - vlrDescTePontaAnt

        Dim vlrCompensadaPontaAnt As Decimal = (vlrSceeTusdPontaAnt + vlrSceeTePontaAnt) - (vlrDescTusdPontaAnt + vlrDescTePontaAnt)

        ' Intermediate factors for the old side, read from the same source and with the same
        ' suffix 3 as the current ones.
        Dim vlrPercTusdIntermAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}3", "tarifa_gd", 100, aintgrupo_gd, "tusd"))
        Dim vlrPercTeIntermAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}3", "tarifa_gd", 100, aintgrupo_gd, "te"))
        Dim vlrSceeTusdIntermAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}3", "tarifa_antiga_gd_scee", 1000, aintgrupo_gd, "tusd"))
        Dim vlrSceeTeIntermAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}3", "tarifa_antiga_gd_scee", 1000, aintgrupo_gd, "te"))

        ' Old intermediate discounts, computed the same way as the current ones.
        Dim vlrDescTusdIntermAnt As Decimal = vlrSceeTusdIntermAnt * vlrPercTusdIntermAnt
        Dim vlrDescTeIntermAnt As Decimal = vlrSceeTeIntermAnt * vlrPercTeIntermAnt

        ' Old intermediate net rates for the compensated subsidy difference.
        Dim vlrLiqTusdIntermAnt As Decimal = vlrSceeTusdIntermAnt - vlrDescTusdIntermAnt
        Dim vlrLiqTeIntermAnt As Decimal = vlrSceeTeIntermAnt - vlrDescTeIntermAnt

        Dim vlrCompensadaIntermAnt As Decimal = (vlrSceeTusdIntermAnt + vlrSceeTeIntermAnt) - (vlrDescTusdIntermAnt + vlrDescTeIntermAnt)

        ' Off-peak factors for the old side, suffix 5.
        Dim vlrPercTusdForaPontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}5", "tarifa_gd", 100, aintgrupo_gd, "tusd"))
        Dim vlrPercTeForaPontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD4}5", "tarifa_gd", 100, aintgrupo_gd, "te"))
        Dim vlrSceeTusdForaPontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}5", "tarifa_antiga_gd_scee", 1000, aintgrupo_gd, "tusd"))
        Dim vlrSceeTeForaPontaAnt As Decimal = New Decimal(moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, $"{strItemGD3}5", "tarifa_antiga_gd_scee", 1000, aintgrupo_gd, "te"))

        ' Old off-peak discounts.
        Dim vlrDescTusdForaPontaAnt As Decimal = vlrSceeTusdForaPontaAnt * vlrPercTusdForaPontaAnt
        Dim vlrDescTeForaPontaAnt As Decimal = vlrSceeTeForaPontaAnt * vlrPercTeForaPontaAnt

        ' Old off-peak net rates for the compensated subsidy difference.
        Dim vlrLiqTusdForaPontaAnt As Decimal = vlrSceeTusdForaPontaAnt - vlrDescTusdForaPontaAnt
        Dim vlrLiqTeForaPontaAnt As Decimal = vlrSceeTeForaPontaAnt - vlrDescTeForaPontaAnt

        Dim vlrCompensadaForaPontaAnt As Decimal = (vlrSceeTusdForaPontaAnt + vlrSceeTeForaPontaAnt) - (vlrDescTusdForaPontaAnt + vlrDescTeForaPontaAnt)

        ' anomes_fat must be exactly "yyyyMM", otherwise ParseExact throws. This happens before
        ' the Try, so the exception reaches the caller. January rolls back to December of the year
        ' before.
        Dim dataCalcApuracao As Date = Date.ParseExact(anomes_fat, "yyyyMM", System.Globalization.CultureInfo.InvariantCulture)
        dataCalcApuracao = dataCalcApuracao.AddMonths(-1)
        ' This key selects the previous month's gd_compensacao row, where the saldo_atual_*
        ' columns are read as the opening balances. For example, "202403" gives "202402".
        Dim anomes_anterior As String = dataCalcApuracao.ToString("yyyyMM")
        ' Opening balance and reverse credit in kWh for each band. Both are added to this month's
        ' injection to make the credit available for compensation.
        Dim dblINJSaldoPonta As Double
        Dim dblINJSaldoIntermed As Double
        Dim dblINJSaldoForaPonta As Double
        Dim dblINJReversoPonta As Double
        Dim dblINJReversoIntermed As Double
        Dim dblINJReversoForaPonta As Double


        'Ponta
        dblINJSaldoPonta = moduleGlobal.GetValorTabela("", "", "", 0, "", String.Format("SELECT `saldo_atual_ponta` FROM `gd_compensacao` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `anomes_fat` = '{2}'", unid_id, cons_id, anomes_anterior))
        ' The balance comes from the previous month, but the reverse credit is recalculated for
        ' the current anomes_fat.
        dblINJReversoPonta = Recalcula_Reverso_Recebido(anomes_fat, unid_id, cons_id, "ponta")
        ' dblTotal becomes the peak share transferred out and dblTotal1 the peak closing balance.
        ' Both stay 0 until after compensation, and both are saved and shown in the grid.
        Dim dblTotal As Double = 0
        Dim dblTotal1 As Double = 0
        'Ponta fim

        'Intermed
        dblINJSaldoIntermed = moduleGlobal.GetValorTabela("", "", "", 0, "", String.Format("SELECT `saldo_atual_intermediario` FROM `gd_compensacao` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `anomes_fat` = '{2}'", unid_id, cons_id, anomes_anterior))
        ' The band key for intermediate is "interm". The same key must match what
        ' Recalcula_Reverso_Recebido expects.
        dblINJReversoIntermed = Recalcula_Reverso_Recebido(anomes_fat, unid_id, cons_id, "interm")
        Dim dblTotalI As Double = 0
        Dim dblTotalI1 As Double = 0
        'Intermed fim

        'Fora ponta
        dblINJSaldoForaPonta = moduleGlobal.GetValorTabela("", "", "", 0, "", String.Format("SELECT `saldo_atual_fora_ponta` FROM `gd_compensacao` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `anomes_fat` = '{2}'", unid_id, cons_id, anomes_anterior))
        ' Reverse credits recorded with an empty band key are attributed to off-peak, together
        ' with those keyed "fponta".
        dblINJReversoForaPonta = Recalcula_Reverso_Recebido(anomes_fat, unid_id, cons_id, "fponta") + Recalcula_Reverso_Recebido(anomes_fat, unid_id, cons_id, "")
        ' Off-peak counterparts of the transferred share and the closing balance.
        Dim dblTotalF As Double = 0
        Dim dblTotalF1 As Double = 0
        'Fora ponta fim

        Dim dblVlrMicrogd1 As Object = moduleGlobal.GetValorTabela("", "", "", 0, "", " SELECT COALESCE(SUM(`mgd`.`valor`), 0) AS `valor` " _
                                                                       & "FROM `microgeracao_distribuida` `mgd` " _
                                                                       & "LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " _
                                                                       & "LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " _
                                                                       & "WHERE COALESCE(`ucv`.`situacao`, IF(`mgd`.`supridora`, 'S', NULL), 'I') NOT IN ('I', 'D') " _
                                                                       & "AND `mgd`.`unid_id` = " & unid_id & " " _
                                                                       & "AND `mgd`.`cons_id` = " & cons_id & " " _
                                                                       & "AND `mgd`.`grupo` = 'B' " _
                                                                       & "AND `mgd`.`cons_id_d` = IF(`mgd`.`supridora`, '', IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id_d`, " & cons_id & "))")
        Dim dblVlrMicrogd2 As Object = moduleGlobal.GetValorTabela("", "", "", 0, "", " SELECT COALESCE(SUM(`mgd`.`valor`), 0) AS `valor` " _
                                                                       & "FROM `microgeracao_distribuida` `mgd` " _
                                                                       & "LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " _
                                                                       & "LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " _
                                                                       & "WHERE `mgd`.`unid_id_d` = " & unid_id & " " _
                                                                       & "AND `mgd`.cons_id_d = " & cons_id & " " _
                                                                       & "AND `mgd`.`grupo` = 'B' " _
                                                                       & "AND `mgd`.`cons_id` = IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id`, " & cons_id & ")")

        ' Credit available per band = this cycle's injection + previous balance + received reverse
        ' credit. For example, 300 + 150 + 50 = 500 kWh.
        Dim dblInjPontaTotal As Double = InjecaoPonta + dblINJSaldoPonta + dblINJReversoPonta
        Dim dblInjIntermedTotal As Double = InjecaoIntermediario + dblINJSaldoIntermed + dblINJReversoIntermed
        Dim dblInjForaPontaTotal As Double = InjecaoForaPonta + dblINJSaldoForaPonta + dblINJReversoForaPonta

        ' Holds the value returned by BuscaValorCompensacao_TarifaBranca. It is written unchanged
        ' to rows 0313010090 and 0314010090 and to nothing else.
        Dim dblValorCompensacao As Double = 0
        ' Compensated kWh per band, the sum of steps 1 to 3. They stay 0 when credits are
        ' insufficient, which zeroes every compensation charge.
        Dim dblCompensadoPonta As Double = 0
        Dim dblCompensadoIntermed As Double = 0
        Dim dblCompensadoForaPonta As Double = 0
        ' All step variables start at 0 and are passed to BuscaValorCompensacao_TarifaBranca.
        ' Every later use reads them after that call.
        Dim dblExcedPontaStep1 As Double = 0
        Dim dblExcedIntermedStep1 As Double = 0
        Dim dblExcedForaPontaStep1 As Double = 0
        Dim dblExcedPontaStep2 As Double = 0
        Dim dblExcedIntermedStep2 As Double = 0
        Dim dblExcedForaPontaStep2 As Double = 0
        Dim dblExcedPontaStep3 As Double = 0
        Dim dblExcedIntermedStep3 As Double = 0
        Dim dblExcedForaPontaStep3 As Double = 0
        Dim dblExcedPontaStep4 As Double = 0
        Dim dblExcedPontaStep5 As Double = 0
        Dim dblExcedIntermedStep4 As Double = 0
        Dim dblExcedIntermedStep5 As Double = 0
        Dim dblExcedForaPontaStep4 As Double = 0
        Dim dblExcedForaPontaStep5 As Double = 0
        ' Passed to the same call and read afterwards. When true, the phase-quantity branch is
        ' taken, off-peak is priced with vlrTestTar, and a single billed row replaces the per-band
        ' rows.
        Dim pontas_insuficiente As Boolean = False

        ' Each of these becomes a " ( quantity x rate ) " description with the rate formatted to
        ' five decimals. It is passed as the text of the grid row that carries the matching
        ' charge.
        Dim strTextImp As String = ""
        Dim strTextImp1 As String = ""
        Dim strTextImp2 As String = ""
        Dim strTextImp3 As String = ""
        Dim strTextImp4 As String = ""
        Dim strTextImp5 As String = ""
        Dim strTextImp6 As String = ""
        Dim strTextImp7 As String = ""
        Dim strTextImp8 As String = ""
        Dim strTextImp9 As String = ""
        Dim strTextImp10 As String = ""
        Dim strTextImp11 As String = ""
        Dim strTextImp12 As String = ""
        Dim strTextImp13 As String = ""
        Dim strTextImp14 As String = ""
        Dim strTextImp15 As String = ""
        Dim strTextImp16 As String = ""
        Dim strTextImp17 As String = ""
        Dim strTextImp18 As String = ""
        Dim strTextImp19 As String = ""
        Dim strTextImp20 As String = ""
        Dim strTextImp21 As String = ""
        Dim strTextImp22 As String = ""
        Dim strTextImp23 As String = ""
        Dim strTextImp24 As String = ""
        Dim strTextImp25 As String = ""
        Dim strTextImp26 As String = ""
        Dim strTextImp27 As String = ""
        Dim strTextImp28 As String = ""
        Dim strTextImp29 As String = ""
        Dim strTextImp30 As String = ""
        Dim strTextImp31 As String = ""

        ' Money amounts per line, computed unrounded. They are rounded to two places only after
        ' the invoice items have been added.
        Dim ConsumoPonta As Decimal = 0
        Dim ConsumoIntermediario As Decimal = 0
        Dim ConsumoForaPonta As Decimal = 0
        ' Flag charges on the read readings. They appear only in grid rows written when the flag
        ' rate is positive, and never in the totals.
        Dim BandeiraLido As Decimal = 0
        Dim BandeiraLidoPonta As Decimal = 0
        Dim BandeiraLidoIntermediario As Decimal = 0
        Dim BandeiraLidoForaPonta As Decimal = 0
        Dim ConsumoFatPonta As Decimal = 0
        Dim ConsumoFatIntermediario As Decimal = 0
        Dim ConsumoFatForaPonta As Decimal = 0
        ' BandeiraFaturado is the flag charge on the billed kWh that enters doubleTotalNota. The
        ' per-band billed flag charges become invoice items.
        Dim BandeiraFaturado As Decimal = 0
        Dim BandeiraPonta As Decimal = 0
        Dim BandeiraIntermediario As Decimal = 0
        Dim BandeiraForaPonta As Decimal = 0
        ' The split TUSD and TE lines and their discounts appear only in the grid. The single net
        ' line per band is what enters the items and the totals.
        Dim EnergiaCompensada_TUSD_Ponta As Decimal = 0
        Dim EnergiaCompensada_TE_Ponta As Decimal = 0
        Dim Desconto_TUSD_Ponta As Decimal = 0
        Dim Desconto_TE_Ponta As Decimal = 0
        Dim EnergiaCompensada_Ponta As Decimal = 0
        Dim EnergiaCompensada_TUSD_Intermediario As Decimal = 0
        Dim EnergiaCompensada_TE_Intermediario As Decimal = 0
        Dim Desconto_TUSD_Intermediario As Decimal = 0
        Dim Desconto_TE_Intermediario As Decimal = 0
        Dim EnergiaCompensada_Intermediario As Decimal = 0
        Dim EnergiaCompensada_TUSD_ForaPonta As Decimal = 0
        Dim EnergiaCompensada_TE_ForaPonta As Decimal = 0
        Dim Desconto_TUSD_ForaPonta As Decimal = 0
        Dim Desconto_TE_ForaPonta As Decimal = 0
        Dim EnergiaCompensada_ForaPonta As Decimal = 0
        ' The compensation debits are written only as grid rows and never flagged. They enter
        ' neither the items nor the totals.
        Dim DebitoCipPonta As Decimal = 0
        Dim DebitoCipIntermediario As Decimal = 0
        Dim DebitoCipForaPonta As Decimal = 0
        ' The subsidies become invoice items. Their sum is written to ldblVlrSubvTot only in the
        ' SC branch.
        Dim SubvencaoPonta As Decimal = 0
        Dim SubvencaoIntermediario As Decimal = 0
        Dim SubvencaoForaPonta As Decimal = 0
        Dim SubvencaoCompensadaPonta As Decimal = 0
        Dim SubvencaoCompensadaIntermediario As Decimal = 0
        Dim SubvencaoCompensadaForaPonta As Decimal = 0

        ' Rows in config_calculo are read with the defaults given here when a key is absent.
        Dim vlrTestBandTo99Insuf As Boolean = CBool(moduleGlobal.GetConfigGeral("config_calculo", "calculo.por.faixa", False))

        ' Defaults to 1 range when the key is absent.
        Dim qtd_faixa_industrial As Integer = CInt(moduleGlobal.GetConfigGeral("config_calculo", "qtd.faixa.industrial", 1))

        ' VB array bounds are upper indexes, so qtd.faixa.industrial = 1 gives one element. Every
        ' invoice item below reads index qtd_faixa_industrial - 1, so the setting must be at least
        ' 1.
        Dim aintFaixasInd(qtd_faixa_industrial - 1) As Integer

        ' One ICMS rate per industrial range, filled from configuration below.
        Dim dblAliqICMSIND(qtd_faixa_industrial - 1) As Double

        ' Always 0 here, so any unit with a non-zero alngMatricula gets 0 for both PIS and COFINS.
        Dim dblAliqPIS_Cip_Rec As Double = 0
        Dim dblAliqCOF_Cip_Rec As Double = 0

        ' PIS and COFINS come from the class rates only when alngMatricula is 0. Otherwise both
        ' are 0.
        Dim dblAliqPISCip As Double = If(alngMatricula = 0, doubleAliqPIS, dblAliqPIS_Cip_Rec)
        Dim dblAliqCOFCip As Double = If(alngMatricula = 0, doubleAliqCOF, dblAliqCOF_Cip_Rec)
        ' Each range reads its limit and its ICMS rate. The limits in aintFaixasInd are filled but
        ' not read afterwards in this method.
        For i As Integer = 0 To qtd_faixa_industrial - 1
            ' Config keys are 1-based: range i = 0 reads "limite.industrial.fx1" and
            ' "aliq.icms.industrial.fx1".
            aintFaixasInd(i) = CInt(moduleGlobal.GetConfigGeral("config_calculo", $"limite.industrial.fx{i + 1}", 9999999))
            ' A missing rate key gives 0. The items then carry a zero ICMS rate, but their
            ' base_icms still counts toward the ICMS base.
            dblAliqICMSIND(i) = CDbl(moduleGlobal.GetConfigGeral("config_calculo", $"aliq.icms.industrial.fx{i + 1}", 0))
        Next

        ' The list is local. It is used only to compute the PIS/COFINS and ICMS bases and is not
        ' returned.
        Dim lstitensFaturados As New List(Of entidadeItensFaturados)
        ' Exceptions raised inside this block are passed on to the caller. A failure part-way leaves
        ' whatever grid rows, saved record and totals were added up to that point.
        Try
            ' Read consumption above the sum of the band readings is added to off-peak. For
            ' example, read 500 with peak 100 and intermediate 150 sets off-peak to 250. When the
            ' read value is lower or equal, the bands are left unchanged.
            If adblConsumoLido > dblBrancakWhP + dblBrancakWhI + dblBrancakWhFP Then
                dblBrancakWhFP = adblConsumoLido - (dblBrancakWhP + dblBrancakWhI)
            End If
            ' Declared as Object, these hold the used-injection sum per band, which is compared
            ' with the injection to find the unused part.
            Dim star09x As Object
            Dim star09xx As Object
            Dim star09xxx As Object
            ' Stays 0 when the phase letter is not M, B or T. In that case an insufficient-credit
            ' bill charges 0 kWh.
            Dim dblFatorMult As Double

            ' The first letter of the phase picks the quantity billed when credits are
            ' insufficient: M 30, B 50, T 100. Any other value leaves it at 0.
            Select Case Left(Trim(astrFase), 1)
                ' Only the first non-blank character counts after Trim, so "MONO" and "M" both
                ' select 30.
                Case "M"
                    dblFatorMult = 30
                Case "B"
                    dblFatorMult = 50
                Case "T"
                    dblFatorMult = 100
            End Select

            ' The tariff arguments are positional and do not follow the variable names. Keep their
            ' order aligned with the callee's parameter list. Steps 1 to 3 of each band make up
            ' its compensated energy. Steps 4 and 5 are used only in the injection and balance
            ' figures further down.
            dblValorCompensacao = BuscaValorCompensacao_TarifaBranca(dblFatorMult, vlrTestBand3, vlrTestBandExcForaP, vlrTestBandExcForaPCipOrig, vlrTestTar, vlrTestBand, vlrTestBandExcPoint, vlrTestBandExcPointCipOrig, vlrCompensadaPonta, vlrCompensadaInterm, vlrCompensadaForaPonta, _
                                                                     dblBrancakWhP, dblBrancakWhI, dblBrancakWhFP, dblInjPontaTotal, dblInjIntermedTotal, dblInjForaPontaTotal, _
                                                                     dblExcedPontaStep1, dblExcedIntermedStep1, dblExcedForaPontaStep1, dblExcedPontaStep2, dblExcedIntermedStep2, dblExcedForaPontaStep2, _
                                                                     dblExcedPontaStep3, dblExcedIntermedStep3, dblExcedForaPontaStep3, dblExcedPontaStep4, dblExcedPontaStep5, _
                                                                     dblExcedIntermedStep4, dblExcedIntermedStep5, dblExcedForaPontaStep4, dblExcedForaPontaStep5, pontas_insuficiente)

            ' In this case the whole bill is the phase quantity, priced as off-peak. The
            ' compensated amounts stay 0, so every compensation line below comes out 0.
            If pontas_insuficiente Then
                ' The readings are ignored here. For example, phase "B" bills 50 kWh entirely as
                ' off-peak, whatever the band readings were.
                adblConsumoFat = dblFatorMult
                adblIrriganteFat = 0
                dblConsumoFaturado = adblConsumoFat
                dblConsumoPonta = 0
                dblConsumoIntermediario = 0
                dblConsumoForaPonta = adblConsumoFat
            Else
                dblCompensadoPonta = dblExcedPontaStep1 + dblExcedPontaStep2 + dblExcedPontaStep3
                dblCompensadoIntermed = dblExcedIntermedStep1 + dblExcedIntermedStep2 + dblExcedIntermedStep3
                dblCompensadoForaPonta = dblExcedForaPontaStep1 + dblExcedForaPontaStep2 + dblExcedForaPontaStep3
                ' Billed per band = band reading − compensated. For example, peak 100 with steps
                ' 40 + 20 + 0 bills 40 kWh.
                dblConsumoPonta = dblBrancakWhP - dblCompensadoPonta
                dblConsumoIntermediario = dblBrancakWhI - dblCompensadoIntermed
                dblConsumoForaPonta = dblBrancakWhFP - dblCompensadoForaPonta
                ' The billed total is the sum of the three bands after compensation. It also
                ' drives the billed flag charge.
                adblConsumoFat = dblConsumoPonta + dblConsumoIntermediario + dblConsumoForaPonta
                dblConsumoFaturado = adblConsumoFat
            End If

            'Bandeira sobre o consumo
            BandeiraLido = New Decimal(adblConsumoLido * vlrBandeiraPonta)
            ' This flag charge uses the whole read consumption, not the band sum. If read
            ' consumption exceeded the band sum, the adjusted off-peak reading already makes the
            ' two equal.
            strTextImp = String.Format(" ( {0} x {1} ) ", adblConsumoLido, Format(vlrBandeiraPonta, "#,#####0.00000"))
            BandeiraLidoPonta = New Decimal(dblBrancakWhP * vlrBandeiraPonta)
            strTextImp1 = String.Format(" ( {0} x {1} ) ", dblBrancakWhP, Format(vlrBandeiraPonta, "#,#####0.00000"))
            BandeiraLidoIntermediario = New Decimal(dblBrancakWhI * vlrBandeiraPonta)
            strTextImp2 = String.Format(" ( {0} x {1} ) ", dblBrancakWhI, Format(vlrBandeiraPonta, "#,#####0.00000"))
            BandeiraLidoForaPonta = New Decimal(dblBrancakWhFP * vlrBandeiraPonta)
            strTextImp3 = String.Format(" ( {0} x {1} ) ", dblBrancakWhFP, Format(vlrBandeiraPonta, "#,#####0.00000"))
            ' Billed flag charge. For example, 400 billed kWh at a rate of 0.02 gives 8.00.
            BandeiraFaturado = New Decimal(dblConsumoFaturado * vlrBandeiraPonta)
            strTextImp4 = String.Format(" ( {0} x {1} ) ", dblConsumoFaturado, Format(vlrBandeiraPonta, "#,#####0.00000"))
            ' The per-band billed flag charges use the same single rate for every band, and they
            ' become the flag invoice items.
            BandeiraPonta = New Decimal(dblConsumoPonta * vlrBandeiraPonta)
            strTextImp5 = String.Format(" ( {0} x {1} ) ", dblConsumoPonta, Format(vlrBandeiraPonta, "#,#####0.00000"))
            BandeiraIntermediario = New Decimal(dblConsumoIntermediario * vlrBandeiraPonta)
            strTextImp6 = String.Format(" ( {0} x {1} ) ", dblConsumoIntermediario, Format(vlrBandeiraPonta, "#,#####0.00000"))
            BandeiraForaPonta = New Decimal(dblConsumoForaPonta * vlrBandeiraPonta)
            strTextImp7 = String.Format(" ( {0} x {1} ) ", dblConsumoForaPonta, Format(vlrBandeiraPonta, "#,#####0.00000"))

            'Consumo
            ConsumoPonta = New Decimal(dblBrancakWhP * vlrTestBand)
            ' Read-reading charges priced at the band rate. They appear only in the 80-series grid
            ' rows and do not enter totals or items.
            strTextImp8 = String.Format(" ( {0} x {1} ) ", dblBrancakWhP, Format(vlrTestBand, "#,#####0.00000"))
            ConsumoIntermediario = New Decimal(dblBrancakWhI * vlrTestBandExcPoint)
            strTextImp9 = String.Format(" ( {0} x {1} ) ", dblBrancakWhI, Format(vlrTestBandExcPoint, "#,#####0.00000"))
            ConsumoForaPonta = New Decimal(dblBrancakWhFP * vlrTestBandExcPointCipOrig)
            strTextImp10 = String.Format(" ( {0} x {1} ) ", dblBrancakWhFP, Format(vlrTestBandExcPointCipOrig, "#,#####0.00000"))
            ' Billed charges per band. These enter the invoice items, doubleTotalNota and
            ' doubleTotalValorBaseCip.
            ConsumoFatPonta = New Decimal(dblConsumoPonta * vlrTestBand)
            strTextImp11 = String.Format(" ( {0} x {1} ) ", dblConsumoPonta, Format(vlrTestBand, "#,#####0.00000"))
            ConsumoFatIntermediario = New Decimal(dblConsumoIntermediario * vlrTestBandExcPoint)
            strTextImp12 = String.Format(" ( {0} x {1} ) ", dblConsumoIntermediario, Format(vlrTestBandExcPoint, "#,#####0.00000"))
            If pontas_insuficiente Then
                ' Here off-peak is priced with the strItemGD1 rate (vlrTestTar) instead of the
                ' off-peak rate from strItemGD2.
                ConsumoFatForaPonta = New Decimal(dblConsumoForaPonta * vlrTestTar)
                strTextImp13 = String.Format(" ( {0} x {1} ) ", dblConsumoForaPonta, Format(vlrTestTar, "#,#####0.00000"))
            Else
                ConsumoFatForaPonta = New Decimal(dblConsumoForaPonta * vlrTestBandExcPointCipOrig)
                strTextImp13 = String.Format(" ( {0} x {1} ) ", dblConsumoForaPonta, Format(vlrTestBandExcPointCipOrig, "#,#####0.00000"))
            End If

            'Energia compensada Ponta
            EnergiaCompensada_TUSD_Ponta = New Decimal(dblCompensadoPonta * vlrSceeTusdPonta)
            ' Gross TUSD and TE charges on the compensated kWh, shown in the grid only.
            EnergiaCompensada_TE_Ponta = New Decimal(dblCompensadoPonta * vlrSceeTePonta)
            strTextImp14 = String.Format(" ( {0} x {1} ) ", dblCompensadoPonta, Format(vlrSceeTusdPonta, "#,#####0.00000"))
            strTextImp15 = String.Format(" ( {0} x {1} ) ", dblCompensadoPonta, Format(vlrSceeTePonta, "#,#####0.00000"))
            ' Discounts are stored negative, so adding the lines for a band reduces its
            ' compensated charge.
            Desconto_TUSD_Ponta = New Decimal(dblCompensadoPonta * vlrDescTusdPonta * -1)
            Desconto_TE_Ponta = New Decimal(dblCompensadoPonta * vlrDescTePonta * -1)
            strTextImp16 = String.Format(" ( {0} x {1} ) ", dblCompensadoPonta, Format(vlrDescTusdPonta, "#,#####0.00000"))
            strTextImp17 = String.Format(" ( {0} x {1} ) ", dblCompensadoPonta, Format(vlrDescTePonta, "#,#####0.00000"))
            ' Net compensated charge. For example, 60 kWh times 0.60 gives 36.00, which equals the
            ' TUSD and TE lines plus both negative discounts before rounding.
            EnergiaCompensada_Ponta = New Decimal(dblCompensadoPonta * vlrCompensadaPonta)
            strTextImp18 = String.Format(" ( {0} x {1} ) ", dblCompensadoPonta, Format(vlrCompensadaPonta, "#,#####0.00000"))
            ' The debit for compensated energy uses the same band rate as consumption. The two
            ' match line for line: peak with vlrTestBand, intermediate with vlrTestBandExcPoint,
            ' off-peak with vlrTestBandExcPointCipOrig.
            DebitoCipPonta = New Decimal(dblCompensadoPonta * vlrTestBand)
            strTextImp29 = String.Format(" ( {0} x {1} ) ", dblCompensadoPonta, Format(vlrTestBand, "#,#####0.00000"))

            'Energia compensada Intermediario
            EnergiaCompensada_TUSD_Intermediario = New Decimal(dblCompensadoIntermed * vlrSceeTusdInterm)
            ' The intermediate lines mirror peak, using the intermediate SCEE rates, factors and
            ' net rate.
            EnergiaCompensada_TE_Intermediario = New Decimal(dblCompensadoIntermed * vlrSceeTeInterm)
            strTextImp19 = String.Format(" ( {0} x {1} ) ", dblCompensadoIntermed, Format(vlrSceeTusdInterm, "#,#####0.00000"))
            strTextImp20 = String.Format(" ( {0} x {1} ) ", dblCompensadoIntermed, Format(vlrSceeTeInterm, "#,#####0.00000"))
            Desconto_TUSD_Intermediario = New Decimal(dblCompensadoIntermed * vlrDescTusdInterm * -1)
            Desconto_TE_Intermediario = New Decimal(dblCompensadoIntermed * vlrDescTeInterm * -1)
            strTextImp21 = String.Format(" ( {0} x {1} ) ", dblCompensadoIntermed, Format(vlrDescTusdInterm, "#,#####0.00000"))
            strTextImp22 = String.Format(" ( {0} x {1} ) ", dblCompensadoIntermed, Format(vlrDescTeInterm, "#,#####0.00000"))
            ' Net intermediate compensated charge. This is the intermediate value that enters the
            ' items and doubleTotalNota.
            EnergiaCompensada_Intermediario = New Decimal(dblCompensadoIntermed * vlrCompensadaInterm)
            strTextImp23 = String.Format(" ( {0} x {1} ) ", dblCompensadoIntermed, Format(vlrCompensadaInterm, "#,#####0.00000"))
            ' Priced at the intermediate consumption rate, the same rate that prices intermediate
            ' consumption.
            DebitoCipIntermediario = New Decimal(dblCompensadoIntermed * vlrTestBandExcPoint)
            strTextImp30 = String.Format(" ( {0} x {1} ) ", dblCompensadoIntermed, Format(vlrTestBandExcPoint, "#,#####0.00000"))

            'Energia compensada Fora ponta
            EnergiaCompensada_TUSD_ForaPonta = New Decimal(dblCompensadoForaPonta * vlrSceeTusdForaPonta)
            ' The off-peak lines mirror peak, using the off-peak SCEE rates, factors and net rate.
            EnergiaCompensada_TE_ForaPonta = New Decimal(dblCompensadoForaPonta * vlrSceeTeForaPonta)
            strTextImp24 = String.Format(" ( {0} x {1} ) ", dblCompensadoForaPonta, Format(vlrSceeTusdForaPonta, "#,#####0.00000"))
            strTextImp25 = String.Format(" ( {0} x {1} ) ", dblCompensadoForaPonta, Format(vlrSceeTeForaPonta, "#,#####0.00000"))
            Desconto_TUSD_ForaPonta = New Decimal(dblCompensadoForaPonta * vlrDescTusdForaPonta * -1)
            Desconto_TE_ForaPonta = New Decimal(dblCompensadoForaPonta * vlrDescTeForaPonta * -1)
            strTextImp26 = String.Format(" ( {0} x {1} ) ", dblCompensadoForaPonta, Format(vlrDescTusdForaPonta, "#,#####0.00000"))
            strTextImp27 = String.Format(" ( {0} x {1} ) ", dblCompensadoForaPonta, Format(vlrDescTeForaPonta, "#,#####0.00000"))
            EnergiaCompensada_ForaPonta = New Decimal(dblCompensadoForaPonta * vlrCompensadaForaPonta)
            strTextImp28 = String.Format(" ( {0} x {1} ) ", dblCompensadoForaPonta, Format(vlrCompensadaForaPonta, "#,#####0.00000"))
            ' The off-peak debit always uses the normal off-peak rate, even when credits are
            ' insufficient, because its compensated kWh are then 0.
            DebitoCipForaPonta = New Decimal(dblCompensadoForaPonta * vlrTestBandExcPointCipOrig)
            strTextImp31 = String.Format(" ( {0} x {1} ) ", dblCompensadoForaPonta, Format(vlrTestBandExcPointCipOrig, "#,#####0.00000"))

            'Subvencao
            SubvencaoPonta = 0
            ' Subsidy = billed kWh × (old rate − current rate) for the X=2 and X=3 rates of the
            ' band. For example, 100 kWh with old 0.30 and current 0.25 adds 5.00. A negative
            ' difference gives a negative subsidy.
            SubvencaoPonta += dblConsumoPonta * If(vlrTestBandAnt2 <> 0, vlrTestBandAnt2 - vlrTestBand2, 0D)
            SubvencaoPonta += dblConsumoPonta * If(vlrTestBandAnt3 <> 0, vlrTestBandAnt3 - vlrTestBand3, 0D)
            ' The intermediate subsidy compares the X=2 and X=3 rates under suffix 2.
            SubvencaoIntermediario = 0
            SubvencaoIntermediario += dblConsumoIntermediario * If(vlrTestBandExcInterAnt <> 0, vlrTestBandExcInterAnt - vlrTestBandExcInter, 0D)
            SubvencaoIntermediario += dblConsumoIntermediario * If(vlrTestBandExcForaPAnt <> 0, vlrTestBandExcForaPAnt - vlrTestBandExcForaP, 0D)
            SubvencaoForaPonta = 0
            ' With insufficient credits, off-peak subsidy follows the strItemGD1 rates, matching
            ' the rate used to price it at 424.
            If pontas_insuficiente Then
                SubvencaoForaPonta += dblConsumoForaPonta * If(vlrTestTarAnt2 <> 0, vlrTestTarAnt2 - vlrTestTar2, 0D)
                SubvencaoForaPonta += dblConsumoForaPonta * If(vlrTestTarAnt3 <> 0, vlrTestTarAnt3 - vlrTestTar3, 0D)
            Else
                ' With sufficient credits, the off-peak subsidy compares the X=2 and X=3 rates
                ' under suffix 3.
                SubvencaoForaPonta += dblConsumoForaPonta * If(vlrTestBandExcInterCipOrigAnt <> 0, vlrTestBandExcInterCipOrigAnt - vlrTestBandExcInterCipOrig, 0D)
                SubvencaoForaPonta += dblConsumoForaPonta * If(vlrTestBandExcForaPCipOrigAnt <> 0, vlrTestBandExcForaPCipOrigAnt - vlrTestBandExcForaPCipOrig, 0D)
            End If
            ' When credits are insufficient, every compensated subsidy is 0 because the
            ' compensated kWh are 0.
            SubvencaoCompensadaPonta = 0
            ' The compensated subsidy uses the difference in net (after-discount) TUSD and TE
            ' rates, times the compensated kWh of the band.
            SubvencaoCompensadaPonta += dblCompensadoPonta * If(vlrLiqTusdPontaAnt <> 0, vlrLiqTusdPontaAnt - vlrLiqTusdPonta, 0D)
            SubvencaoCompensadaPonta += dblCompensadoPonta * If(vlrLiqTePontaAnt <> 0, vlrLiqTePontaAnt - vlrLiqTePonta, 0D)
            SubvencaoCompensadaIntermediario = 0
            ' Intermediate compensated subsidy, computed as for peak with the intermediate net
            ' rates.
            SubvencaoCompensadaIntermediario += dblCompensadoIntermed * If(vlrLiqTusdIntermAnt <> 0, vlrLiqTusdIntermAnt - vlrLiqTusdInterm, 0D)
            SubvencaoCompensadaIntermediario += dblCompensadoIntermed * If(vlrLiqTeIntermAnt <> 0, vlrLiqTeIntermAnt - vlrLiqTeInterm, 0D)
            SubvencaoCompensadaForaPonta = 0
            ' Off-peak compensated subsidy, computed as for peak with the off-peak net rates.
            SubvencaoCompensadaForaPonta += dblCompensadoForaPonta * If(vlrLiqTusdForaPontaAnt <> 0, vlrLiqTusdForaPontaAnt - vlrLiqTusdForaPonta, 0D)
            SubvencaoCompensadaForaPonta += dblCompensadoForaPonta * If(vlrLiqTeForaPontaAnt <> 0, vlrLiqTeForaPontaAnt - vlrLiqTeForaPonta, 0D)

            ' Items are added before the rounding below, and Decimal is a value type. So the
            ' stored amounts stay unrounded, and the tax bases summed from this list use unrounded
            ' values. Every item takes the ICMS rate of the last industrial range.
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "CONSUMO KWH PONTA", ConsumoFatPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            ' PIS and COFINS rates come from the selection made before the loop, so every item
            ' shares them.
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "CONSUMO KWH INTERMEDIARIO", ConsumoFatIntermediario, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "CONSUMO KWH FORA PONTA", ConsumoFatForaPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))

            'Bandeira
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "BANDEIRA PONTA", BandeiraPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            ' The flag items carry the billed per-band flag charges, not the read ones.
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "BANDEIRA INTERMEDIARIO", BandeiraIntermediario, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "BANDEIRA FORA PONTA", BandeiraForaPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))

            'Energia Compensada (Pedagio)
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "ENERGIA COMPENSADA PONTA      (PEDAGIO)", EnergiaCompensada_Ponta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            ' Only the net compensated charge of each band becomes an item. The split TUSD and TE
            ' lines do not.
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "ENERGIA COMPENSADA INTERM     (PEDAGIO)", EnergiaCompensada_Intermediario, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "ENERGIA COMPENSADA FORA PONTA (PEDAGIO)", EnergiaCompensada_ForaPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))

            'Subvencao
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENCAO PONTA", SubvencaoPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            ' A subsidy item can be negative when an old rate is below the current one.
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENCAO INTERM", SubvencaoIntermediario, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENCAO FORA PONTA", SubvencaoForaPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))

            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENCAO ENERGIA COMPENSADA PONTA      (PEDAGIO)", SubvencaoCompensadaPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENCAO ENERGIA COMPENSADA INTERM     (PEDAGIO)", SubvencaoCompensadaIntermediario, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))
            lstitensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENCAO ENERGIA COMPENSADA FORA PONTA (PEDAGIO)", SubvencaoCompensadaForaPonta, New Decimal(dblAliqPISCip), New Decimal(dblAliqCOFCip), New Decimal(dblAliqICMSIND(qtd_faixa_industrial - 1)), False))

            'Arredonda os valores
            BandeiraLidoPonta = Math.Round(BandeiraLidoPonta, 2)
            BandeiraLidoIntermediario = Math.Round(BandeiraLidoIntermediario, 2)
            BandeiraLidoForaPonta = Math.Round(BandeiraLidoForaPonta, 2)
            BandeiraFaturado = Math.Round(BandeiraFaturado, 2)
            BandeiraPonta = Math.Round(BandeiraPonta, 2)
            BandeiraIntermediario = Math.Round(BandeiraIntermediario, 2)
            BandeiraForaPonta = Math.Round(BandeiraForaPonta, 2)
            ConsumoPonta = Math.Round(ConsumoPonta, 2)
            ConsumoIntermediario = Math.Round(ConsumoIntermediario, 2)
            ConsumoForaPonta = Math.Round(ConsumoForaPonta, 2)
            ConsumoFatPonta = Math.Round(ConsumoFatPonta, 2)
            ConsumoFatIntermediario = Math.Round(ConsumoFatIntermediario, 2)
            ConsumoFatForaPonta = Math.Round(ConsumoFatForaPonta, 2)
            EnergiaCompensada_TUSD_Ponta = Math.Round(EnergiaCompensada_TUSD_Ponta, 2)
            EnergiaCompensada_TE_Ponta = Math.Round(EnergiaCompensada_TE_Ponta, 2)
            Desconto_TUSD_Ponta = Math.Round(Desconto_TUSD_Ponta, 2)
            Desconto_TE_Ponta = Math.Round(Desconto_TE_Ponta, 2)
            EnergiaCompensada_Ponta = Math.Round(EnergiaCompensada_Ponta, 2)
            EnergiaCompensada_TUSD_Intermediario = Math.Round(EnergiaCompensada_TUSD_Intermediario, 2)
            EnergiaCompensada_TE_Intermediario = Math.Round(EnergiaCompensada_TE_Intermediario, 2)
            Desconto_TUSD_Intermediario = Math.Round(Desconto_TUSD_Intermediario, 2)
            Desconto_TE_Intermediario = Math.Round(Desconto_TE_Intermediario, 2)
            EnergiaCompensada_Intermediario = Math.Round(EnergiaCompensada_Intermediario, 2)
            EnergiaCompensada_TUSD_ForaPonta = Math.Round(EnergiaCompensada_TUSD_ForaPonta, 2)
            EnergiaCompensada_TE_ForaPonta = Math.Round(EnergiaCompensada_TE_ForaPonta, 2)
            Desconto_TUSD_ForaPonta = Math.Round(Desconto_TUSD_ForaPonta, 2)
            Desconto_TE_ForaPonta = Math.Round(Desconto_TE_ForaPonta, 2)
            EnergiaCompensada_ForaPonta = Math.Round(EnergiaCompensada_ForaPonta, 2)
            ' The subsidies are rounded here too, so ldblVlrSubvTot in the SC branch adds rounded
            ' values.
            SubvencaoPonta = Math.Round(SubvencaoPonta, 2)
            SubvencaoIntermediario = Math.Round(SubvencaoIntermediario, 2)
            SubvencaoForaPonta = Math.Round(SubvencaoForaPonta, 2)
            SubvencaoCompensadaPonta = Math.Round(SubvencaoCompensadaPonta, 2)
            SubvencaoCompensadaIntermediario = Math.Round(SubvencaoCompensadaIntermediario, 2)
            SubvencaoCompensadaForaPonta = Math.Round(SubvencaoCompensadaForaPonta, 2)

            ' Rows 0302010080/0302020080 repeat once per band, in peak, intermediate, off-peak
            ' order. The rows ending 0180, 0280 and 0380 then repeat the same figures per band.
            AdicionaGridItem("0302010080", dblBrancakWhP, "", "N", "N")
            AdicionaGridItem("0302020080", ConsumoPonta, strTextImp8, "N", "N")
            AdicionaGridItem("0302010080", dblBrancakWhI, "", "N", "N")
            AdicionaGridItem("0302020080", ConsumoIntermediario, strTextImp9, "N", "N")
            AdicionaGridItem("0302010080", dblBrancakWhFP, "", "N", "N")
            AdicionaGridItem("0302020080", ConsumoForaPonta, strTextImp10, "N", "N")

            AdicionaGridItem("0302010180", dblBrancakWhP, "", "N", "N")
            AdicionaGridItem("0302020180", ConsumoPonta, strTextImp8, "N", "N")
            AdicionaGridItem("0302010280", dblBrancakWhI, "", "N", "N")
            AdicionaGridItem("0302020280", ConsumoIntermediario, strTextImp9, "N", "N")
            AdicionaGridItem("0302010380", dblBrancakWhFP, "", "N", "N")
            AdicionaGridItem("0302020380", ConsumoForaPonta, strTextImp10, "N", "N")

            ' Row for the total billed kWh, written in both cases.
            AdicionaGridItem("0302010090", dblConsumoFaturado, "", "N", "N")
            ' With insufficient credits, only one billed row is written, and it carries the
            ' off-peak charge. Otherwise three per-band pairs are written.
            If pontas_insuficiente Then
                ' Both rows carry the same off-peak charge and description. Only the 0307 row is
                ' flagged "S" in both flag arguments.
                AdicionaGridItem("0307010090", ConsumoFatForaPonta, strTextImp13, "S", "S")
                AdicionaGridItem("0302020090", ConsumoFatForaPonta, strTextImp13, "N", "N")
            Else
                ' Per-band billed kWh and charges. Each charge row has "S" only in the first flag
                ' argument.
                AdicionaGridItem("0302010190", dblConsumoPonta, "", "N", "N")
                AdicionaGridItem("0302020190", ConsumoFatPonta, strTextImp11, "S", "N")
                AdicionaGridItem("0302010290", dblConsumoIntermediario, "", "N", "N")
                AdicionaGridItem("0302020290", ConsumoFatIntermediario, strTextImp12, "S", "N")
                AdicionaGridItem("0302010390", dblConsumoForaPonta, "", "N", "N")
                AdicionaGridItem("0302020390", ConsumoFatForaPonta, strTextImp13, "S", "N")
            End If

            ' The same compensation value goes under two row codes.
            AdicionaGridItem("0313010090", dblValorCompensacao, "", "N", "N")
            AdicionaGridItem("0314010090", dblValorCompensacao, "", "N", "N")

            ' This row holds only this month's injection. The opening balance and the reverse
            ' credit have rows of their own further down.
            AdicionaGridItem("0303010180", InjecaoPonta, "", "N", "N")
            ' Compensated kWh for peak, the sum of steps 1 to 3.
            AdicionaGridItem("0303010190", dblCompensadoPonta, "", "N", "N")
            ' Group 1 flags the split TUSD/TE and discount rows. Group 2 flags only the single net
            ' compensated row. Any other group flags none of them.
            AdicionaGridItem("0303020190", EnergiaCompensada_TUSD_Ponta, strTextImp14, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0304020190", EnergiaCompensada_TE_Ponta, strTextImp15, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0313020190", Desconto_TUSD_Ponta, strTextImp16, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0314020190", Desconto_TE_Ponta, strTextImp17, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0302020075", EnergiaCompensada_Ponta, strTextImp18, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))
            ' The debit row is never flagged, whatever the group.
            AdicionaGridItem("0303020075", DebitoCipPonta, strTextImp29, "N", "N")

            ' The intermediate rows follow the same layout and flag rules as peak, with codes
            ' ending 0280/0290 and 076.
            AdicionaGridItem("0303010280", InjecaoIntermediario, "", "N", "N")
            AdicionaGridItem("0303010290", dblCompensadoIntermed, "", "N", "N")
            AdicionaGridItem("0303020290", EnergiaCompensada_TUSD_Intermediario, strTextImp19, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0304020290", EnergiaCompensada_TE_Intermediario, strTextImp20, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0313020290", Desconto_TUSD_Intermediario, strTextImp21, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0314020290", Desconto_TE_Intermediario, strTextImp22, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0302020076", EnergiaCompensada_Intermediario, strTextImp23, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))
            AdicionaGridItem("0303020076", DebitoCipIntermediario, strTextImp30, "N", "N")

            ' The off-peak rows follow the same layout, with codes ending 0380/0390 and 077.
            AdicionaGridItem("0303010380", InjecaoForaPonta, "", "N", "N")
            AdicionaGridItem("0303010390", dblCompensadoForaPonta, "", "N", "N")
            AdicionaGridItem("0303020390", EnergiaCompensada_TUSD_ForaPonta, strTextImp24, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0304020390", EnergiaCompensada_TE_ForaPonta, strTextImp25, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0313020390", Desconto_TUSD_ForaPonta, strTextImp26, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0314020390", Desconto_TE_ForaPonta, strTextImp27, If(aintgrupo_gd = 1, "S", "N"), If(aintgrupo_gd = 1, "S", "N"))
            AdicionaGridItem("0302020077", EnergiaCompensada_ForaPonta, strTextImp28, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))
            AdicionaGridItem("0303020077", DebitoCipForaPonta, strTextImp31, "N", "N")

            ' The flag rows are written only when the flag rate is positive. A zero or negative
            ' rate leaves the flag out of the grid, but it still enters the totals below.
            If vlrBandeiraPonta > 0 Then
                AdicionaGridItem("0302110080", adblConsumoLido, "", "N", "N")
                AdicionaGridItem("0302120080", BandeiraLido, strTextImp, "N", "N")
                AdicionaGridItem("0302110180", dblBrancakWhP, "", "N", "N")
                AdicionaGridItem("0302120180", BandeiraLidoPonta, strTextImp1, "N", "N")
                AdicionaGridItem("0302110280", dblBrancakWhI, "", "N", "N")
                AdicionaGridItem("0302120280", BandeiraLidoIntermediario, strTextImp2, "N", "N")
                AdicionaGridItem("0302110380", dblBrancakWhFP, "", "N", "N")
                AdicionaGridItem("0302120380", BandeiraLidoForaPonta, strTextImp3, "N", "N")
                AdicionaGridItem("0302110090", dblConsumoFaturado, "", "N", "N")
                ' Among the flag rows, only the billed total flag charge is flagged "S" in both
                ' arguments.
                AdicionaGridItem("0302120090", BandeiraFaturado, strTextImp4, "S", "S")
                AdicionaGridItem("0302110190", dblConsumoPonta, "", "N", "N")
                AdicionaGridItem("0302120190", BandeiraPonta, strTextImp5, "N", "N")
                AdicionaGridItem("0302110290", dblConsumoIntermediario, "", "N", "N")
                AdicionaGridItem("0302120290", BandeiraIntermediario, strTextImp6, "N", "N")
                AdicionaGridItem("0302110390", dblConsumoForaPonta, "", "N", "N")
                AdicionaGridItem("0302120390", BandeiraForaPonta, strTextImp7, "N", "N")
            End If

            ' The compensation group number itself is written as a row value.
            AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")

            ' Replaces the leading "01" of the key with "50". With "B3", "01B391110" becomes
            ' "50B391110", and the suffix "1" is then appended.
            AdicionaGridItem($"50{strItemGD2.Replace("X", "1").Substring(2)}1", vlrBandeiraPonta, "", "N", "N")
            ' Each rate row group starts with a "50"-prefixed row holding the flag rate, followed
            ' by the X=1, X=2 and X=3 rates for that band suffix.
            AdicionaGridItem($"{strItemGD2.Replace("X", "1")}1", vlrTestBand, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "2")}1", vlrTestBand2, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "3")}1", vlrTestBand3, "", "N", "N")

            ' Suffix 2 group: flag rate, then the three intermediate rates.
            AdicionaGridItem($"50{strItemGD2.Replace("X", "1").Substring(2)}2", vlrBandeiraPonta, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "1")}2", vlrTestBandExcPoint, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "2")}2", vlrTestBandExcInter, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "3")}2", vlrTestBandExcForaP, "", "N", "N")

            ' Suffix 3 group: flag rate, then the three off-peak rates.
            AdicionaGridItem($"50{strItemGD2.Replace("X", "1").Substring(2)}3", vlrBandeiraPonta, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "1")}3", vlrTestBandExcPointCipOrig, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "2")}3", vlrTestBandExcInterCipOrig, "", "N", "N")
            AdicionaGridItem($"{strItemGD2.Replace("X", "3")}3", vlrTestBandExcForaPCipOrig, "", "N", "N")

            ' The strItemGD1 rates under suffix 1, each with its own flag-rate row.
            AdicionaGridItem($"50{strItemGD1.Replace("X", "1").Substring(2)}1", vlrBandeiraPonta, "", "N", "N")
            AdicionaGridItem($"{strItemGD1.Replace("X", "1")}1", vlrTestTar, "", "N", "N")
            AdicionaGridItem($"{strItemGD1.Replace("X", "2")}1", vlrTestTar2, "", "N", "N")
            AdicionaGridItem($"{strItemGD1.Replace("X", "3")}1", vlrTestTar3, "", "N", "N")

            ' Per band this is compensated energy plus steps 4 and 5, the part of the injection
            ' already used.
            star09x = dblCompensadoPonta + dblExcedPontaStep4 + dblExcedPontaStep5
            star09xx = dblCompensadoIntermed + dblExcedIntermedStep4 + dblExcedIntermedStep5
            star09xxx = dblCompensadoForaPonta + dblExcedForaPontaStep4 + dblExcedForaPontaStep5

            ' Transferred share = unused injection × percentage, rounded to whole kWh. For
            ' example, injection 500, used 300 and 30 give 60. When usage meets or exceeds the
            ' injection, the share is 0. All three bands use the same percentage.
            dblTotal = moduleGlobal.Arredondar(If(InjecaoPonta > star09x, InjecaoPonta - star09x, 0) * (dblVlrMicrogd1 / 100), 0)
            dblTotalI = moduleGlobal.Arredondar(If(InjecaoIntermediario > star09xx, InjecaoIntermediario - star09xx, 0) * (dblVlrMicrogd1 / 100), 0)
            dblTotalF = moduleGlobal.Arredondar(If(InjecaoForaPonta > star09xxx, InjecaoForaPonta - star09xxx, 0) * (dblVlrMicrogd1 / 100), 0)

            ' Closing balance = available credit − (own-band step + steps 4 and 5 + transferred
            ' share). The own-band step is step 1 for peak, step 2 for intermediate and step 3 for
            ' off-peak. For example, 500 − (200 + 50 + 0 + 60) = 190.
            dblTotal1 = dblInjPontaTotal - (dblExcedPontaStep1 + dblExcedPontaStep4 + dblExcedPontaStep5 + dblTotal)
            dblTotalI1 = dblInjIntermedTotal - (dblExcedIntermedStep4 + dblExcedIntermedStep2 + dblExcedIntermedStep5 + dblTotalI)
            dblTotalF1 = dblInjForaPontaTotal - (dblExcedForaPontaStep4 + dblExcedForaPontaStep5 + dblExcedForaPontaStep3 + dblTotalF)

            ' Zona and livro are read separately for the saved record, and conta is read inline in
            ' the call.
            Dim strZona As String = moduleGlobal.GetValorTabela("uc_faturamento", "zona", $" id = {unid_id}", "", "", "")
            Dim strLivro As String = moduleGlobal.GetValorTabela("uc_faturamento", "livro", $" id = {unid_id}", "", "", "")
            ' Arguments come in groups of four. Each group starts with 0, then peak, intermediate
            ' and off-peak: previous balance, readings, injection, transferred share, reverse
            ' credit, compensated and closing balance. The saved off-peak reading already includes
            ' the adjustment made at 353.
            SalvaGD_Completo(strZona, strLivro, moduleGlobal.GetValorTabela("uc_faturamento", "conta", $" id = {unid_id}", "", "", ""), cons_id, unid_id, _
                             0, dblINJSaldoPonta, dblINJSaldoIntermed, dblINJSaldoForaPonta, _
                             0, dblBrancakWhP, dblBrancakWhI, dblBrancakWhFP, _
                             0, InjecaoPonta, InjecaoIntermediario, InjecaoForaPonta, _
                             0, dblTotal, dblTotalI, dblTotalF, _
                             0, dblINJReversoPonta, dblINJReversoIntermed, dblINJReversoForaPonta, _
                             0, dblCompensadoPonta, dblCompensadoIntermed, dblCompensadoForaPonta, _
                             0, dblTotal1, dblTotalI1, dblTotalF1, anomes_fat)

            'Ponta
            AdicionaGridItem("0302990074", dblINJReversoPonta, "", "N", "N")
            ' Peak balance rows: reverse credit, opening balance, step 1, step 4, step 5, closing
            ' balance, and the transferred share under code 60.
            AdicionaGridItem("0302990075", dblINJSaldoPonta, "", "N", "N")
            AdicionaGridItem("0302990076", dblExcedPontaStep1, "", "N", "N")
            AdicionaGridItem("0302990077", dblExcedPontaStep4, "", "N", "N")
            AdicionaGridItem("0302990078", dblExcedPontaStep5, "", "N", "N")
            AdicionaGridItem("0302990079", dblTotal1, "", "N", "N")
            AdicionaGridItem("0302990060", dblTotal, "", "N", "N")

            'Intermed
            AdicionaGridItem("0302990084", dblINJReversoIntermed, "", "N", "N")
            ' The row order differs for intermediate: code 86 holds step 4, code 87 step 2 and
            ' code 88 step 5. Code 89 holds the closing balance and code 90 the share.
            AdicionaGridItem("0302990085", dblINJSaldoIntermed, "", "N", "N")
            AdicionaGridItem("0302990086", dblExcedIntermedStep4, "", "N", "N")
            AdicionaGridItem("0302990087", dblExcedIntermedStep2, "", "N", "N")
            AdicionaGridItem("0302990088", dblExcedIntermedStep5, "", "N", "N")
            AdicionaGridItem("0302990089", dblTotalI1, "", "N", "N")
            AdicionaGridItem("0302990090", dblTotalI, "", "N", "N")

            'Fora ponta
            AdicionaGridItem("0302990094", dblINJReversoForaPonta, "", "N", "N")
            ' For off-peak, code 96 holds step 4, code 97 step 5 and code 98 step 3. Code 99 holds
            ' the closing balance and code 100 the share.
            AdicionaGridItem("0302990095", dblINJSaldoForaPonta, "", "N", "N")
            AdicionaGridItem("0302990096", dblExcedForaPontaStep4, "", "N", "N")
            AdicionaGridItem("0302990097", dblExcedForaPontaStep5, "", "N", "N")
            AdicionaGridItem("0302990098", dblExcedForaPontaStep3, "", "N", "N")
            AdicionaGridItem("0302990099", dblTotalF1, "", "N", "N")
            AdicionaGridItem("0302990100", dblTotalF, "", "N", "N")

            ' Assigned, not added, so any earlier value of doubleTotalBICMSPISCOFINS is replaced
            ' by this method's items.
            doubleTotalBICMSPISCOFINS = lstitensFaturados.Sum(Function(x) x.base_pis_cofins)

            ' Adds onto the running invoice total. Only the billed flag charge, billed consumption
            ' and net compensated charges are included. Subsidies, split TUSD/TE lines and
            ' discounts are left out.
            doubleTotalNota = moduleGlobal.Arredondar(doubleTotalNota + BandeiraFaturado + ConsumoFatPonta + ConsumoFatIntermediario + ConsumoFatForaPonta + EnergiaCompensada_Ponta + EnergiaCompensada_Intermediario + EnergiaCompensada_ForaPonta, 2)

            ' Adds the rounded billed consumption of the three bands to the running base.
            doubleTotalValorBaseCip = doubleTotalValorBaseCip + ConsumoFatPonta + ConsumoFatIntermediario + ConsumoFatForaPonta

            ' Only here is the subsidy total written. The ICMS base is split between the first two
            ' industrial rates, and items are matched to a rate by exact equality of aliq_icms.
            If moduleGlobal.gstrEmpresa_UF = "SC" Then
                ldblVlrSubvTot = SubvencaoPonta + SubvencaoIntermediario + SubvencaoForaPonta + SubvencaoCompensadaPonta + SubvencaoCompensadaIntermediario + SubvencaoCompensadaForaPonta

                ' The items are matched by exact equality with the first range's rate. With a
                ' single range, index 0 is also the last range, so every item matches.
                doubleTotalBICMS = lstitensFaturados.Where(Function(x) x.aliq_icms = dblAliqICMSIND(0)).Sum(Function(x) x.base_icms)

                ' The guard keeps the second-range lookup from reading past the array when only
                ' one range is configured.
                If dblAliqICMSIND.Length > 1 Then
                    doubleTotalBICMS1 = lstitensFaturados.Where(Function(x) x.aliq_icms = dblAliqICMSIND(1)).Sum(Function(x) x.base_icms)
                Else
                    doubleTotalBICMS1 = 0
                End If

                ' The subsidy row is flagged "S" only when the total is non-zero.
                AdicionaGridItem("0302020410", moduleGlobal.Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"), "N")
                ' Both bases are added and then rounded to two places for row 0302020035. The
                ' class fields keep their unrounded values.
                vlr_dblVlrBaseTot = moduleGlobal.Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                AdicionaGridItem("0302020035", vlr_dblVlrBaseTot, "", "N", "N")
            Else
                ' Outside SC, the base sums the items at the last industrial rate, which is the
                ' rate every item above was given.
                doubleTotalBICMS = lstitensFaturados.Where(Function(x) x.aliq_icms = dblAliqICMSIND(dblAliqICMSIND.Length - 1)).Sum(Function(x) x.base_icms)
                vlr_dblVlrBaseTot = moduleGlobal.Arredondar(doubleTotalBICMS, 2)
                AdicionaGridItem("0302020035", vlr_dblVlrBaseTot, "", "N", "N")
            End If

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace intact.
            Throw
        End Try

    End Sub

End Class
