' Prices one bill's consumption for a unit with energy compensation and an irrigation share, and
' has no return value. It looks up current and old tariffs for the reading period and splits the
' read kWh into a normal part and an irrigation part. It subtracts the compensated kWh, then
' prices every part as quantity times rate, with a formula text kept beside each value. The
' results go out as grid items through AdicionaGridItem, as taxable items in a local list, and as
' running totals in class-level fields. It also reads class-level state: the flag period
' (integerBanderiaVigente or the form's fields), gstrEmpresa_UF and the PIS/COFINS rates.
Imports Microsoft.Graph
Imports Microsoft.Identity.Client
Imports PdfSharp.Drawing
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas



#Region "Consumo Cc B4"
    ''' <summary>
    ''' The partial class shares its fields with this method. It writes idblDescontoGD_tusd/te,
    ''' ldblVlrTarIlumPubAtual/Anter and ldblVlrSubvTot. It adds to doubleTotalNota and
    ''' doubleTotalValorBaseCip, and overwrites doubleTotalBICMSPISCOFINS and
    ''' doubleTotalBICMS/BICMS1. adblReversokWhFat is the only ByRef output and receives the
    ''' compensated kWh.
    ''' </summary>
    Public Sub CalcConsumoQuebradoGD_IrrigacaoII(ByVal adblConsumoLido As Double, _
                                             ByVal adblConsumoFat As Double, ByVal astrClasse As String, ByVal astrUf As String, _
                                             ByVal astrIERural As String, ByVal dataLeituraAnterior As Date, _
                                             ByVal dataLeituraAtual As Date, ByVal adblFatorPotencia As Double, _
                                             ByVal astrIsentoICMS As String, _
                                             ByVal adblReversokWh As Double, ByRef adblReversokWhFat As Double, _
                                             ByVal adblReversokWhRes As Double, _
                                             ByVal adblReversokWhRecebido As Double, ByVal astrIsentoReativo As String, _
                                             ByVal adblIrriganteLid As Double, ByVal adblIrriganteFat As Double, _
                                             ByVal alngMatricula As Integer, ByVal aintMicroGeracao As Short, _
                                             ByVal aintMicroGeracaoDistribuida As Short, ByVal adblCustoConexao As Double, _
                                             ByVal aintTarifaBranca As Short, _
                                             ByVal adblBrancakWhP As Double, ByVal adblBrancakWhI As Double, _
                                             ByVal adblBrancakWhFP As Double, ByVal ablQtdReversoMesAnt As Double, _
                                             ByVal astrFase As String, ByVal aintgrupo_gd As Integer, Optional unid_id As Integer = 0)


        ' Never assigned, so it keeps its default of 0 when it is subtracted from the limit
        ' further down.
        Dim dblConsumoDeducao As Double
        ' Fixed kWh picked from the first letter of the phase below. It stays 0 for any letter
        ' other than M, B or T.
        Dim intConsumo As Double
        Dim intFaixaAteConsumo As Double
        Dim dblLimiteConsumo As Double
        Dim adblTotalKwh As Double
        Dim vlrTotIrrigacaoSubsidiada As Decimal = 0
        Dim vtgConsumoKwhI As Decimal = 0
        Dim vtgConsumoKwhP_conv As Decimal = 0
        Dim vtgConsumoKwhI_conv As Decimal = 0
        Dim strNumTar As String
        Dim vtgConsumoKwhP As Decimal
        Dim vtgConsumoKwhP_Brancas As Decimal
        Dim vtgConsumoKwhI_Brancas As Decimal
        Dim objCollRegTarifa As Object
        Dim arlTarifa As New entidadeTarifa
        Dim objTarifaBD As New dalmera.BLL.Repositorio.repositorioTarifa


        Dim adblConsumoLivD As Double = 0
        Dim adblConsumoLivF As Double = 0
        Dim adblConsumoFatD As Double = 0
        Dim ldblConsumoLivrBanderiaVermelhaD As Double = 0
        Dim ldblConsumoLivrBanderiaVermelhaF As Double = 0


        ' These two calls store the TUSD and TE discount factors in class fields, and the
        ' compensated rates below depend on them. A call that runs before this method sees the
        ' factors left by the previous run.
        idblDescontoGD_tusd = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, "02B2011121", CStr(aintgrupo_gd), "tusd", 100, "tarifa_gd")
        idblDescontoGD_te = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, "02B2011121", CStr(aintgrupo_gd), "te", 100, "tarifa_gd")

        ' Current TUSD and TE rates for the same code and group. The discount factor is multiplied
        ' into each one as returned. Example: vTusd 0.30 and vTe 0.25 with both factors at 0.2
        ' give discounts of 0.06 and 0.05, so vTarifaCompensada = 0.55 - 0.11 = 0.44.
        Dim vTusd As Decimal = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, "03B2011121", CStr(aintgrupo_gd), "tusd", 1000, "tarifa_gd_scee")
        Dim vTe As Decimal = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, "03B2011121", CStr(aintgrupo_gd), "te", 1000, "tarifa_gd_scee")
        Dim vTusd_desc As Decimal = vTusd * idblDescontoGD_tusd
        Dim vTe_desc As Decimal = vTe * idblDescontoGD_te
        Dim vTarifaCompensada As Decimal = (vTusd + vTe) - (vTusd_desc + vTe_desc)
        Dim vTusdLiq As Decimal = vTusd - vTusd_desc
        Dim vTeLiq As Decimal = vTe - vTe_desc

        ' Holds the compensated kWh returned by the compensation lookup. It stays 0 when billed
        ' kWh exceeds the band limit, because the lookup is then skipped.
        Dim vlrCompensadoIrrigante As Decimal = 0
        ' Passed to the compensation lookup and read after it. When True, billed consumption is
        ' replaced by the fixed phase value and the irrigation share is dropped.
        Dim lblnCompensacaoEnergiaPedagio As Boolean = False


        ' Each formula string sits beside the total with the same suffix. It is filled as " (
        ' quantity x rate ) " with the rate shown to five decimals.
        Dim strFormBandLido As String = ""
        Dim strFormConsProp As String = ""
        Dim strFormBandFatD As String = ""
        Dim strFormBandLivD As String = ""
        Dim strFormBandIrri As String = ""
        Dim strFormBandIrriDesc As String = ""
        Dim strFormConsFatD As String = ""
        Dim strFormConsLivD As String = ""
        Dim strFormConsIrri As String = ""
        Dim strFormIrriDesc As String = ""
        Dim strFormConsFP As String = ""
        Dim strFormConsPP As String = ""
        Dim strFormDifComp_p As String = ""
        Dim strFormDifComp_fp As String = ""
        Dim strFormCompensado_convP As String = ""
        Dim strFormCompensado_convI As String = ""
        Dim strFormCompDesc_tusd As String = ""
        Dim strFormCompDesc_te As String = ""
        Dim strFormCompensado As String = ""


        Dim vlrTotConsProp As Decimal = 0
        Dim vlrTotBandLido As Decimal = 0
        Dim vlrTotConsFatD As Decimal = 0
        Dim vlrTotConsLivD As Decimal = 0
        Dim vlrTotConsIrri As Decimal = 0
        Dim vlrTotIrriDesc As Decimal = 0
        Dim vlrTotBandFatD As Decimal = 0
        Dim vlrTotBandLivD As Decimal = 0
        Dim vlrTotBandIrri As Decimal = 0
        Dim vlrTotBandIrriDesc As Decimal = 0
        Dim vlrTotConsFP As Decimal = 0
        Dim vlrTotConsPP As Decimal = 0
        Dim vlrTotDifComp_p As Decimal = 0
        Dim vlrTotDifComp_fp As Decimal = 0
        Dim vlrTotCompensado_convP As Decimal = 0
        Dim vlrTotCompensado_convI As Decimal = 0
        Dim vlrTotCompDesc_tusd As Decimal = 0
        Dim vlrTotCompDesc_te As Decimal = 0
        Dim vlrTotCompensado As Decimal = 0

        ' Old-period rates, taken from the pre-change tariff lookups. They are compared with
        ' current rates to derive the subsidy amounts.
        Dim vrPropAnt As Decimal = 0
        Dim vrFPAnt As Decimal = 0
        Dim vrPPAnt As Decimal = 0
        Dim vProp_10ant As Decimal = 0
        Dim vFP_10ant As Decimal = 0
        Dim vPP_10ant As Decimal = 0

        Dim vlrSubvencaoConsumo As Decimal = 0
        Dim vlrSubvencaoCompensado As Decimal = 0

        ' Same lookups as above but against the old tariff source. The subsidy on compensated
        ' energy is the difference between old and current net rates.
        Dim vTusdAnt As Decimal = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, "03B2011121", CStr(aintgrupo_gd), "tusd", 1000, "tarifa_antiga_gd_scee")
        Dim vTeAnt As Decimal = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, "03B2011121", CStr(aintgrupo_gd), "te", 1000, "tarifa_antiga_gd_scee")
        Dim vTusdAnt_desc As Decimal = vTusdAnt * idblDescontoGD_tusd
        Dim vTeAnt_desc As Decimal = vTeAnt * idblDescontoGD_te
        Dim vTusdLiqAnt As Decimal = vTusdAnt - vTusdAnt_desc
        Dim vTeLiqAnt As Decimal = vTeAnt - vTeAnt_desc

        ' The setting defaults to "S", so three-channel metering is on unless configured
        ' otherwise. It decides whether proportional consumption uses only the non-irrigation
        ' share or the whole reading.
        Dim lblnMedidor3Canais As Boolean = If(GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "") = "S", True, False)

        Dim lblnConfigCalculoFaixa As Boolean = GetConfigGeral("config_calculo", "calculo.por.faixa", False, "")

        ' Number of consumption bands. It must be at least 1, because the compensation items
        ' always index aliqIcmsRural(faixasCount - 1).
        Dim faixasCount As Integer = CType(GetConfigGeral("config_calculo", "qtd.faixa.rural", 1, ""), Integer)

        Dim limitRural(faixasCount - 1) As Integer
        Dim aliqIcmsRural(faixasCount - 1) As Double
        Dim vlrRuralUsadoFaixa(faixasCount - 1) As Double

        Dim consumoFaixa As Integer = 0
        Dim irriganteFaixa As Integer = 0
        Dim limiteConsumoFaixa As Integer = 0
        Dim vlrRuralUsado As Integer = 0

        Dim vlrConsumoFaixa As Decimal = 0
        Dim vlrBandeiraFaixa As Decimal = 0
        Dim vlrSubvencaoFaixa As Decimal = 0
        Dim vlrDescIrrigFaixa As Decimal = 0
        Dim vlrDescBandIrrigFaixa As Decimal = 0
        Dim vlrSubvDescIrrigFaixa As Decimal = 0
        Dim vlrAliqPisUnidade As Decimal = 0
        Dim vlrAliqCofUnidade As Decimal = 0

        ' The rates are chosen by whether alngMatricula is zero. A zero matricula uses the
        ' class-wide rates.
        Dim ldblAliq_PIS As Double = If(alngMatricula = 0, doubleAliqPIS, vlrAliqPisUnidade)
        Dim ldblAliq_COF As Double = If(alngMatricula = 0, doubleAliqCOF, vlrAliqCofUnidade)

        Dim lstrItensFaturados As List(Of entidadeItensFaturados)

        ' Band limits and ICMS rates come from config keys numbered from 1 (fx1, fx2…). A missing
        ' limit defaults to 9999999 and a missing rate to 0.
        For j As Integer = 0 To faixasCount - 1
            limitRural(j) = CType(GetConfigGeral("config_calculo", $"limite.rural.fx{j + 1}", 9999999, ""), Integer)
            aliqIcmsRural(j) = GetConfigGeral("config_calculo", $"aliq.icms.rural.fx{j + 1}", 0, "")
        Next

        ' Collects the taxable items. It holds only the two compensation items unless per-band
        ' calculation is enabled, and stays empty when billed kWh is not positive.
        lstrItensFaturados = New List(Of entidadeItensFaturados)
        Try

            Dim dblConsumoIluminacaoPublica As Double = CType(GetConfig("desconto.agua.esgoto.sane", Nothing, Nothing, ""), Double)
            ' Only the first character of the trimmed phase is compared, so "Mono" and "M" give
            ' the same result.
            Dim strFaseFormatada As String = Microsoft.VisualBasic.Strings.Left(Trim(astrFase), 1)
            Select Case strFaseFormatada
                Case "M" : intConsumo = 30
                Case "B" : intConsumo = 50
                Case "T" : intConsumo = 100
            End Select
            ' Received reverse energy is added only for distributed microgeneration. This changes
            ' the local copy that is passed to the compensation lookup.
            If aintMicroGeracaoDistribuida = 1 Then
                adblReversokWh += adblReversokWhRecebido
            End If
            ' The billed kWh as received. It is captured before adblConsumoFat is recomputed, and
            ' it drives both the positive check and the band-limit check.
            adblTotalKwh = adblConsumoFat
            Dim strSQL As String
            ' The tariff filter is passed as a SQL fragment in the NUM field, upper-cased. Only
            ' the first returned row is used. With no rows, nothing is priced or added at all.
            strSQL = "And (num BETWEEN '01B2011100' AND '01B2011199') "
            arlTarifa.NUM = strSQL.ToUpper
            arlTarifa.REFERENCIA = dataLeituraAtual
            objCollRegTarifa = objTarifaBD.Select_7(arlTarifa)

            If objCollRegTarifa.Count <> 0 Then
                strNumTar = Trim(IIf(IsDBNull(objCollRegTarifa(0).NUM), "", objCollRegTarifa(0).NUM))
                ' LIMITKWH becomes 0 when null or non-numeric. With a 0 limit, the split block
                ' below runs only when billed kWh is 0 or less.
                intFaixaAteConsumo = CDbl(IIf(IsNumeric(IIf(IsDBNull(objCollRegTarifa(0).LIMITKWH), "0", objCollRegTarifa(0).LIMITKWH)), IIf(IsDBNull(objCollRegTarifa(0).LIMITKWH), "0", objCollRegTarifa(0).LIMITKWH), 0))
                ' Stores the current and old rates, divided by 1000 and rounded to five decimals,
                ' in class fields for use elsewhere.
                ldblVlrTarIlumPubAtual = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strNumTar, 3, "", 0) / 1000, 5)
                ldblVlrTarIlumPubAnter = Arredondar(TarifaProporcionalAntiga(dataLeituraAnterior, dataLeituraAtual, strNumTar, 3, "", 0) / 1000, 5)

                ' Everything that prices consumption runs only for positive billed kWh. The ICMS
                ' section after this block still runs and sums whatever the list holds.
                If adblTotalKwh > 0 Then
                    vtgConsumoKwhP = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strNumTar, 3, "", 0) / 1000
                    vtgConsumoKwhI = TarifaProporcionalAntiga(dataLeituraAnterior, dataLeituraAtual, strNumTar, 3, "", 0) / 1000

                    ' Each variant tariff code keeps the first six characters of strNumTar and
                    ' replaces the rest with a fixed suffix. The same codes are echoed to the grid
                    ' at the end.
                    vtgConsumoKwhP_Brancas = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Microsoft.VisualBasic.Strings.Left(strNumTar, 6) & "1201", 3, "", 0) / 1000  'PONTA
                    vtgConsumoKwhI_Brancas = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Microsoft.VisualBasic.Strings.Left(strNumTar, 6) & "1301", 3, "", 0) / 1000  'FORA PONTA
                    vtgConsumoKwhP_conv = TarifaProporcionalAntiga(dataLeituraAnterior, dataLeituraAtual, Microsoft.VisualBasic.Strings.Left(strNumTar, 6) & "1201", 3, "", 0) / 1000  'PONTA
                    vtgConsumoKwhI_conv = TarifaProporcionalAntiga(dataLeituraAnterior, dataLeituraAtual, Microsoft.VisualBasic.Strings.Left(strNumTar, 6) & "1301", 3, "", 0) / 1000  'FORA PONTA

                    Dim dblVlrTarBandeira As Decimal
                    ' The flag period comes from class fields under "API" and from the form under
                    ' "FORM". Any other value leaves the flag rate at 0, which later suppresses
                    ' every flag item.
                    If stringLocalProjeto.ToUpper = "API" Then
                        dblVlrTarBandeira = ModuloGlobal.TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, integerBanderiaVigente, dateBandeira, "", astrClasse, 0, Nothing)
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        dblVlrTarBandeira = ModuloGlobal.TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, frmVerifContaGBNovo.iintBanderiaVigente, frmVerifContaGBNovo.idteBandeira, "", astrClasse, 0, Nothing)
                    End If

                    dblVlrTarBandeira = dblVlrTarBandeira / 1000

                    ' The variants multiplied by 0.6 price the irrigation share and its subsidy.
                    ' Example: vProp 0.50 gives vProp_10 0.30, so 100 irrigation kWh produce a
                    ' discount item of -30.00.
                    Dim vProp As Decimal = vtgConsumoKwhP
                    Dim vFP As Decimal = vtgConsumoKwhP_Brancas
                    Dim vPP As Decimal = vtgConsumoKwhI_Brancas
                    Dim vProp_10 As Decimal = vtgConsumoKwhP * 0.6
                    Dim vFP_10 As Decimal = vtgConsumoKwhP_Brancas * 0.6
                    Dim vPP_10 As Decimal = vtgConsumoKwhI_Brancas * 0.6
                    vrPropAnt = vtgConsumoKwhI
                    vrFPAnt = vtgConsumoKwhP_conv
                    vrPPAnt = vtgConsumoKwhI_conv
                    vProp_10ant = vtgConsumoKwhI * 0.6
                    vFP_10ant = vtgConsumoKwhP_conv * 0.6
                    vPP_10ant = vtgConsumoKwhI_conv * 0.6

                    Dim vTarifaBand As Decimal = dblVlrTarBandeira
                    Dim vTarifaBand_10 As Decimal = dblVlrTarBandeira * 0.6


                    ''''faixa rural ''
                    dblLimiteConsumo = intFaixaAteConsumo - dblConsumoDeducao
                    ' The read kWh is split only when billed kWh fits under the band limit.
                    ' Otherwise every split quantity and the compensation stay 0, so the amounts
                    ' below come out as zero.
                    If adblTotalKwh <= dblLimiteConsumo Then
                        ' Irrigation kWh are taken out of the reading, and the remainder is the
                        ' non-irrigation part.
                        adblConsumoLivD = adblConsumoLido - adblIrriganteLid
                        adblConsumoLivF = adblIrriganteLid

                        vlrCompensadoIrrigante = BuscaValorCompensacao_Irrigante(adblConsumoLivD, adblConsumoLivF, adblReversokWh, _
                                                   intConsumo, vtgConsumoKwhP, _
                                                   vTarifaCompensada, lblnCompensacaoEnergiaPedagio)
                        ' The compensated kWh is reported back to the caller through the ByRef
                        ' argument.
                        adblReversokWhFat = vlrCompensadoIrrigante

                        If lblnCompensacaoEnergiaPedagio Then
                            ' With compensation by toll, billed and flag consumption become the
                            ' fixed phase value (for example 50 for "B"). The irrigation share
                            ' billed is 0.
                            adblConsumoFat = intConsumo
                            adblIrriganteFat = 0
                            adblConsumoFatD = adblConsumoFat
                            ldblConsumoLivrBanderiaVermelhaD = adblConsumoFat
                            ldblConsumoLivrBanderiaVermelhaF = 0
                        Else
                            ' Compensation uses up the non-irrigation part first and only the
                            ' excess reduces irrigation. Example: read 300 with 200 normal and 100
                            ' irrigation, compensated 250. Billed is 50, irrigation billed is 100
                            ' - 50 = 50, and normal flag kWh is 0.
                            adblConsumoFat = adblConsumoLido - vlrCompensadoIrrigante
                            adblIrriganteFat = If((vlrCompensadoIrrigante > adblConsumoLivD), (adblConsumoLivF - (vlrCompensadoIrrigante - adblConsumoLivD)), adblConsumoLivF)

                            adblConsumoFatD = adblConsumoFat

                            ' With compensated 150 instead, the normal flag kWh is 200 - 150 = 50
                            ' and the irrigation flag kWh stays 100.
                            ldblConsumoLivrBanderiaVermelhaD = If((vlrCompensadoIrrigante > adblConsumoLivD), 0, (adblConsumoLivD - vlrCompensadoIrrigante))
                            ldblConsumoLivrBanderiaVermelhaF = If((vlrCompensadoIrrigante > adblConsumoLivD), (adblConsumoLivF - (vlrCompensadoIrrigante - adblConsumoLivD)), adblConsumoLivF)
                        End If
                    End If
                    ''''fim faixa rural ''''


                    vlrTotBandLido = adblConsumoLido * vTarifaBand
                    strFormBandLido = String.Format(" ( {0} x {1} ) ", adblConsumoLido, Format(vTarifaBand, "#,#####0.00000"))
                    vlrTotBandFatD = adblConsumoFatD * vTarifaBand
                    strFormBandFatD = String.Format(" ( {0} x {1} ) ", adblConsumoFatD, Format(vTarifaBand, "#,#####0.00000"))
                    vlrTotBandLivD = ldblConsumoLivrBanderiaVermelhaD * vTarifaBand
                    strFormBandLivD = String.Format(" ( {0} x {1} ) ", ldblConsumoLivrBanderiaVermelhaD, Format(vTarifaBand, "#,#####0.00000"))
                    vlrTotBandIrri = ldblConsumoLivrBanderiaVermelhaF * vTarifaBand
                    strFormBandIrri = String.Format(" ( {0} x {1} ) ", ldblConsumoLivrBanderiaVermelhaF, Format(vTarifaBand, "#,#####0.00000"))
                    ' Discount amounts are stored negative. The grid calls negate them again, so
                    ' the grid shows positive values while doubleTotalNota adds the negative ones.
                    vlrTotBandIrriDesc = ldblConsumoLivrBanderiaVermelhaF * vTarifaBand_10 * -1
                    strFormBandIrriDesc = String.Format(" ( {0} x {1} ) ", ldblConsumoLivrBanderiaVermelhaF, Format(vTarifaBand_10, "#,#####0.00000"))
                    ' Under three-channel metering, only the non-irrigation kWh are priced here.
                    ' Otherwise the full reading is priced.
                    vlrTotConsProp = If(lblnMedidor3Canais, adblConsumoLivD, adblConsumoLido) * vProp
                    strFormConsProp = String.Format(" ( {0} x {1} ) ", If(lblnMedidor3Canais, adblConsumoLivD, adblConsumoLido), Format(vProp, "#,#####0.00000"))
                    vlrTotConsFatD = adblConsumoFatD * vProp
                    strFormConsFatD = String.Format(" ( {0} x {1} ) ", adblConsumoFatD, Format(vProp, "#,#####0.00000"))
                    vlrTotConsFP = adblConsumoLido * vtgConsumoKwhP_Brancas
                    strFormConsFP = String.Format(" ( {0} x {1} ) ", adblConsumoLido, Format(vtgConsumoKwhP_Brancas, "#,#####0.00000"))
                    vlrTotConsPP = adblConsumoLido * vtgConsumoKwhI_Brancas
                    strFormConsPP = String.Format(" ( {0} x {1} ) ", adblConsumoLido, Format(vtgConsumoKwhI_Brancas, "#,#####0.00000"))
                    ' The compensated kWh are priced at both variant rates. These amounts are
                    ' shown only for groups 1 and 2 below.
                    vlrTotDifComp_p = vlrCompensadoIrrigante * vtgConsumoKwhP_Brancas
                    strFormDifComp_p = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vtgConsumoKwhP_Brancas, "#,#####0.00000"))
                    vlrTotDifComp_fp = vlrCompensadoIrrigante * vtgConsumoKwhI_Brancas
                    strFormDifComp_fp = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vtgConsumoKwhI_Brancas, "#,#####0.00000"))
                    vlrTotConsLivD = ldblConsumoLivrBanderiaVermelhaD * vProp
                    strFormConsLivD = String.Format(" ( {0} x {1} ) ", ldblConsumoLivrBanderiaVermelhaD, Format(vProp, "#,#####0.00000"))
                    vlrTotConsIrri = ldblConsumoLivrBanderiaVermelhaF * vProp
                    strFormConsIrri = String.Format(" ( {0} x {1} ) ", ldblConsumoLivrBanderiaVermelhaF, Format(vProp, "#,#####0.00000"))
                    vlrTotIrriDesc = ldblConsumoLivrBanderiaVermelhaF * vProp_10 * -1
                    strFormIrriDesc = String.Format(" ( {0} x {1} ) ", ldblConsumoLivrBanderiaVermelhaF, Format(vProp_10, "#,#####0.00000"))
                    ' Compensated kWh priced at full TUSD and TE, then their discounts as negative
                    ' amounts. With the example rates, 100 kWh give 30.00 + 25.00 - 6.00 - 5.00 =
                    ' 44.00, which equals vlrTotCompensado.
                    vlrTotCompensado_convP = vlrCompensadoIrrigante * vTusd
                    vlrTotCompensado_convI = vlrCompensadoIrrigante * vTe
                    strFormCompensado_convP = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vTusd, "#,#####0.00000"))
                    strFormCompensado_convI = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vTe, "#,#####0.00000"))
                    vlrTotCompDesc_tusd = vlrCompensadoIrrigante * vTusd_desc * -1
                    vlrTotCompDesc_te = vlrCompensadoIrrigante * vTe_desc * -1
                    strFormCompDesc_tusd = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vTusd_desc, "#,#####0.00000"))
                    strFormCompDesc_te = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vTe_desc, "#,#####0.00000"))
                    vlrTotCompensado = vlrCompensadoIrrigante * vTarifaCompensada
                    strFormCompensado = String.Format(" ( {0} x {1} ) ", vlrCompensadoIrrigante, Format(vTarifaCompensada, "#,#####0.00000"))

                    vlrSubvencaoConsumo = 0
                    ' The subsidy is billed kWh times (old rate - current rate) for both variant
                    ' rates, minus the same difference on the 0.6 rates for the irrigation share.
                    ' A term is skipped whenever its old rate is 0.
                    vlrSubvencaoConsumo += adblConsumoFatD * If(vrFPAnt <> 0, vrFPAnt - vFP, 0)
                    vlrSubvencaoConsumo += adblConsumoFatD * If(vrPPAnt <> 0, vrPPAnt - vPP, 0)
                    vlrSubvencaoConsumo -= ldblConsumoLivrBanderiaVermelhaF * If(vFP_10ant <> 0, vFP_10ant - vFP_10, 0)
                    vlrSubvencaoConsumo -= ldblConsumoLivrBanderiaVermelhaF * If(vPP_10ant <> 0, vPP_10ant - vPP_10, 0)

                    vlrSubvencaoCompensado = 0
                    ' The subsidy on compensated energy uses the difference between old and
                    ' current net TUSD and TE. It adds to the consumption subsidy to form
                    ' vlrTotIrrigacaoSubsidiada.
                    vlrSubvencaoCompensado += vlrCompensadoIrrigante * If(vTusdLiqAnt <> 0, vTusdLiqAnt - vTusdLiq, 0)
                    vlrSubvencaoCompensado += vlrCompensadoIrrigante * If(vTeLiqAnt <> 0, vTeLiqAnt - vTeLiq, 0)

                    ' Billed kWh and irrigation kWh are truncated to integers and spread across
                    ' the bands in order. Each band adds six taxable items priced at that band's
                    ' ICMS rate.
                    If lblnConfigCalculoFaixa Then
                        irriganteFaixa = CInt(ldblConsumoLivrBanderiaVermelhaF)
                        consumoFaixa = CInt(adblConsumoFatD)

                        For j As Integer = 0 To faixasCount - 1
                            limiteConsumoFaixa = limitRural(j)
                            vlrRuralUsado = 0
                            ' The last band takes all remaining kWh whatever its configured limit.
                            ' Earlier bands take at most their limit. Example with limits 100 and
                            ' 9999999 and 150 kWh: band 1 gets 100 and band 2 gets 50.
                            If j = faixasCount - 1 Then
                                vlrRuralUsado = consumoFaixa
                            Else
                                If consumoFaixa <= limiteConsumoFaixa Then
                                    vlrRuralUsado = consumoFaixa
                                Else
                                    vlrRuralUsado = limiteConsumoFaixa
                                End If
                                consumoFaixa -= vlrRuralUsado
                            End If

                            Dim irriganteUsado As Integer = 0
                            ' Irrigation kWh fill the same bands from the first one, capped by
                            ' each band's kWh. Example: 80 irrigation kWh all land in band 1 of
                            ' the example above and none in band 2.
                            If irriganteFaixa > 0 Then
                                irriganteUsado = Math.Min(vlrRuralUsado, irriganteFaixa)
                                irriganteFaixa -= irriganteUsado
                            End If

                            vlrRuralUsadoFaixa(j) = vlrRuralUsado

                            vlrBandeiraFaixa = vlrRuralUsado * vTarifaBand
                            vlrConsumoFaixa = vlrRuralUsado * vProp
                            vlrSubvencaoFaixa = vlrRuralUsado * If(vrFPAnt <> 0, vrFPAnt - vFP, 0)
                            vlrSubvencaoFaixa += vlrRuralUsado * If(vrPPAnt <> 0, vrPPAnt - vPP, 0)

                            vlrDescBandIrrigFaixa = irriganteUsado * vTarifaBand_10 * -1
                            vlrDescIrrigFaixa = irriganteUsado * vProp_10 * -1
                            vlrSubvDescIrrigFaixa = -irriganteUsado * If(vFP_10ant <> 0, vFP_10ant - vFP_10, 0)
                            vlrSubvDescIrrigFaixa += -irriganteUsado * If(vPP_10ant <> 0, vPP_10ant - vPP_10, 0)

                            ' Only the three irrigation-discount items pass True as the last
                            ' argument. The ICMS totals below split the list on subsidio_icms.
                            lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, String.Format("CONSUMO KWH FAIXA {0}          ", j + 1), vlrConsumoFaixa, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(j), False))
                            lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, String.Format("CONSUMO BAN FAIXA {0}          ", j + 1), vlrBandeiraFaixa, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(j), False))
                            lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, String.Format("SUBVENÇÃO CONSUMO KWH FAIXA {0}", j + 1), vlrSubvencaoFaixa, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(j), False))
                            lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, String.Format("DESC. KWH IRRIG. FAIXA {0}          ", j + 1), vlrDescIrrigFaixa, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(j), True))
                            lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, String.Format("DESC. BAN IRRIG. FAIXA {0}          ", j + 1), vlrDescBandIrrigFaixa, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(j), True))
                            lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, String.Format("SUBVENÇÃO DESC. KWH IRRIG. FAIXA {0}", j + 1), vlrSubvDescIrrigFaixa, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(j), True))
                        Next
                    End If

                    ' Both compensation items are added whether or not bands are enabled, and
                    ' always at the last band's ICMS rate.
                    lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "ENERGIA COMPENSADA (PEDAGIO)           ", vlrTotCompensado, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(faixasCount - 1), False))
                    lstrItensFaturados.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENÇÃO ENERGIA COMPENSADA (PEDAGIO) ", vlrSubvencaoCompensado, ldblAliq_PIS, ldblAliq_COF, aliqIcmsRural(faixasCount - 1), False))

                    ' Only these totals are rounded to cents before they reach the grid and the
                    ' bill totals.
                    vlrTotConsFatD = Arredondar(vlrTotConsFatD, 2)
                    vlrTotCompensado_convP = Arredondar(vlrTotCompensado_convP, 2)
                    vlrTotCompensado_convI = Arredondar(vlrTotCompensado_convI, 2)
                    vlrTotCompDesc_tusd = Arredondar(vlrTotCompDesc_tusd, 2)
                    vlrTotCompDesc_te = Arredondar(vlrTotCompDesc_te, 2)
                    vlrTotCompensado = Arredondar(vlrTotCompensado, 2)
                    vlrTotIrriDesc = Arredondar(vlrTotIrriDesc, 2)
                    vlrTotBandFatD = Arredondar(vlrTotBandFatD, 2)
                    vlrTotBandIrriDesc = Arredondar(vlrTotBandIrriDesc, 2)
                    vlrTotConsPP = Arredondar(vlrTotConsPP, 2)
                    vlrTotConsFP = Arredondar(vlrTotConsFP, 2)
                    vlrTotDifComp_fp = Arredondar(vlrTotDifComp_fp, 2)
                    vlrTotDifComp_p = Arredondar(vlrTotDifComp_p, 2)
                    vlrSubvencaoConsumo = Arredondar(vlrSubvencaoConsumo, 2)
                    vlrSubvencaoCompensado = Arredondar(vlrSubvencaoCompensado, 2)

                    vlrTotIrrigacaoSubsidiada = vlrSubvencaoConsumo + vlrSubvencaoCompensado

                    ' Quantity and price items for proportional and billed consumption. The last
                    ' two flags are "N" for these informational entries.
                    Call AdicionaGridItem("0302010080", If(lblnMedidor3Canais, adblConsumoLivD, adblConsumoLido), "", "N", "N")
                    Call AdicionaGridItem("0302020080", vlrTotConsProp, strFormConsProp, "N", "N")
                    Call AdicionaGridItem("0303010090", adblConsumoFatD, "", "N", "N")
                    Call AdicionaGridItem("0304010090", adblConsumoFatD, "", "N", "N")

                    Call AdicionaGridItem("0302010090", If(lblnMedidor3Canais, ldblConsumoLivrBanderiaVermelhaD, adblConsumoFatD), "", "N", "N")

                    ' With toll compensation, the billed consumption value goes out twice, and
                    ' only the 0307010090 entry carries "S" flags. Otherwise the flags on the two
                    ' entries depend on whether the group is 0 or 2.
                    If lblnCompensacaoEnergiaPedagio Then
                        Call AdicionaGridItem("0307010090", vlrTotConsFatD, strFormConsFatD, "S", "S")
                        Call AdicionaGridItem("0302020090", vlrTotConsFatD, strFormConsFatD, "N", "N")
                    Else
                        Call AdicionaGridItem("0302020090", vlrTotConsFatD, strFormConsFatD, If(aintgrupo_gd = 0, "S", "N"), If(aintgrupo_gd = 0, "S", "N"))
                        Call AdicionaGridItem("0302020079", vlrTotConsFatD, strFormConsFatD, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))
                    End If

                    Call AdicionaGridItem("0313010090", vlrCompensadoIrrigante, "", "N", "N")
                    Call AdicionaGridItem("0314010090", vlrCompensadoIrrigante, "", "N", "N")

                    ' Group 1 shows full-rate amounts and negated compensation amounts, flagged
                    ' "S" unless toll compensation applies. Group 2 shows the TUSD/TE breakdown
                    ' instead. Other groups add neither set.
                    If aintgrupo_gd = 1 Then ' demais GDs
                        Call AdicionaGridItem("0303020090", vlrTotConsFP, strFormConsFP, If(lblnCompensacaoEnergiaPedagio, "N", "S"), If(lblnCompensacaoEnergiaPedagio, "N", "S"))
                        Call AdicionaGridItem("0304020090", vlrTotConsPP, strFormConsPP, If(lblnCompensacaoEnergiaPedagio, "N", "S"), If(lblnCompensacaoEnergiaPedagio, "N", "S"))
                        Call AdicionaGridItem("0313020090", (vlrTotDifComp_p * -1), strFormDifComp_p, If(lblnCompensacaoEnergiaPedagio, "N", "S"), If(lblnCompensacaoEnergiaPedagio, "N", "S"))
                        Call AdicionaGridItem("0314020090", (vlrTotDifComp_fp * -1), strFormDifComp_fp, If(lblnCompensacaoEnergiaPedagio, "N", "S"), If(lblnCompensacaoEnergiaPedagio, "N", "S"))

                    ElseIf aintgrupo_gd = 2 Then ' irrigante
                        Call AdicionaGridItem("0303020090", vlrTotCompensado_convP, strFormCompensado_convP, "N", "N")
                        Call AdicionaGridItem("0304020090", vlrTotCompensado_convI, strFormCompensado_convI, "N", "N")
                        Call AdicionaGridItem("0313020090", vlrTotCompDesc_tusd, strFormCompDesc_tusd, "N", "N")
                        Call AdicionaGridItem("0314020090", vlrTotCompDesc_te, strFormCompDesc_te, "N", "N")

                        Call AdicionaGridItem("0305020190", vlrTotDifComp_p, strFormDifComp_p, "N", "N")
                        Call AdicionaGridItem("0306020090", vlrTotDifComp_fp, strFormDifComp_fp, "N", "N")

                    End If

                    ' The compensated total carries "S" flags only for group 2.
                    Call AdicionaGridItem("0302020078", vlrTotCompensado, strFormCompensado, If(aintgrupo_gd = 2, "S", "N"), If(aintgrupo_gd = 2, "S", "N"))

                    Call AdicionaGridItem("0302990053", adblConsumoLivF, "", "N", "N")
                    Call AdicionaGridItem("0302990054", ldblConsumoLivrBanderiaVermelhaF, "", "N", "N")

                    ' The irrigation discount is posted only when some irrigation kWh remain after
                    ' compensation. Its sign is flipped back to positive for the grid.
                    If ldblConsumoLivrBanderiaVermelhaF > 0 Then
                        Call AdicionaGridItem("9070000009", (vlrTotIrriDesc * -1), strFormIrriDesc, "S", "N")
                    End If

                    ' All flag items depend on a positive flag rate. That rate is 0 when neither
                    ' "API" nor "FORM" matched above.
                    If vTarifaBand > 0 Then
                        Call AdicionaGridItem("0302110080", adblConsumoLido, "", "N", "N")
                        Call AdicionaGridItem("0302120080", vlrTotBandLido, strFormBandLido, "N", "N")
                        Call AdicionaGridItem("0302110090", adblConsumoFatD, "", "N", "N")
                        Call AdicionaGridItem("0302120090", vlrTotBandFatD, strFormBandFatD, "S", "S")
                        If ldblConsumoLivrBanderiaVermelhaF > 0 Then
                            Call AdicionaGridItem("9070000008", (vlrTotBandIrriDesc * -1), strFormBandIrriDesc, "S", "N")
                        End If
                    End If

                    ' Echoes the group and the rates used, keyed by tariff code, so the formulas
                    ' can be traced.
                    Call AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                    Call AdicionaGridItem(strNumTar, vtgConsumoKwhP, "", "N", "N")
                    Call AdicionaGridItem(Microsoft.VisualBasic.Strings.Left(strNumTar, 6) & "1201", vtgConsumoKwhP_Brancas, "", "N", "N")
                    Call AdicionaGridItem(Microsoft.VisualBasic.Strings.Left(strNumTar, 6) & "1301", vtgConsumoKwhI_Brancas, "", "N", "N")
                    ' The flag key is the flag number, then "0", then strNumTar from its third
                    ' character. Example: flag 2 with "01B2011101" gives "20B2011101".
                    Call AdicionaGridItem(Format(If(stringLocalProjeto.ToUpper = "API", integerBanderiaVigente, frmVerifContaGBNovo.iintBanderiaVigente), "0") & "0" & Mid(strNumTar, 3), dblVlrTarBandeira, "", "N", "N")

                    ' The PIS/COFINS base replaces the class total instead of adding to it. The
                    ' bill total adds billed consumption and billed flag amounts plus the two
                    ' negative discounts.
                    doubleTotalBICMSPISCOFINS = lstrItensFaturados.Sum(Function(x) x.base_pis_cofins)
                    doubleTotalNota = Arredondar(doubleTotalNota + vlrTotConsFatD + vlrTotIrriDesc + vlrTotBandFatD + vlrTotBandIrriDesc, 2)
                    doubleTotalValorBaseCip = doubleTotalValorBaseCip + vlrTotConsFatD
                End If

                ' For SC, the subsidy total is posted and its flag is "S" only when it is
                ' non-zero. The ICMS base sums the items with subsidio_icms True, plus the False
                ' items when there is more than one band.
                If gstrEmpresa_UF = "SC" Then
                    ldblVlrSubvTot = vlrTotIrrigacaoSubsidiada
                    doubleTotalBICMS = lstrItensFaturados.Where(Function(x) x.subsidio_icms = True).Sum(Function(x) x.base_icms)

                    If aliqIcmsRural.Length > 1 Then
                        doubleTotalBICMS1 = lstrItensFaturados.Where(Function(x) x.subsidio_icms = False).Sum(Function(x) x.base_icms)
                    Else
                        doubleTotalBICMS1 = 0
                    End If

                    Call AdicionaGridItem("0302020410", Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"), "N")
                    Dim vlrICMSTot = Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                    Call AdicionaGridItem("0302020035", vlrICMSTot, "", "N", "N")


                Else
                    ' Outside SC, only items with subsidio_icms False make up the ICMS base, and
                    ' no subsidy item is posted.
                    doubleTotalBICMS = lstrItensFaturados.Where(Function(x) x.subsidio_icms = False).Sum(Function(x) x.base_icms)

                    Dim vlrICMSTot = Arredondar(doubleTotalBICMS, 2)
                    Call AdicionaGridItem("0302020035", vlrICMSTot, "", "N", "N")

                End If
            End If

        Catch ex As Exception
            ' Rethrows without wrapping, so the caller sees the original exception and stack. Grid
            ' items and totals already written before the failure are not rolled back.
            Throw
        End Try

    End Sub

#End Region


End Class
