' Spends a billed consumption across the tariff bands that match the consumer class, and records
' every priced line through AdicionaGridItem. The band filter comes from the class and the tarifa
' branca flag. Inside the loop, TarifaProporcional and TarifaProporcionalBandeiraNova supply the
' rates, and the tax bases go to BaseCalculo_SP, BaseCalculo_SC or BaseCalculo depending on
' gstrEmpresa_UF. Running totals are kept in fields such as doubleTotalNota,
' doubleTotalValorBaseCip and ldblVlrSubvTot. After the loop it adds the PIS/COFINS base from
' doubleTotalBICMS, plus doubleTotalBICMS1 in SC, and the subsidy item for a few SC classes.
' stringLocalProjeto must read "API" or "FORM" before the call for the flag value and the
' consumption limits to be taken, and "FORM" reads them from frmVerifContaGBNovo.
Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Walks the tariff bands found for the class and spends the billed quantity across them. For
    ''' each band it prices the flag cost, the irrigation share, the connection-cost minimum, the GD
    ''' credit offsets, the state tax bases and the reactive surcharge, and adds a grid item for
    ''' each. The Double and Short parameters are passed ByVal, so reassigning adblConsumoLido,
    ''' adblConsumoFat or adblCustoConexao here never reaches the caller.
    ''' </summary>
    Public Sub CalcConsumoQuebradoGD_Irrigacao(adblConsumoLido As Double, adblConsumoFat As Double, astrClasse As String, _
                                                   astrUf As String, astrIERural As String, _
                                                   dataLeituraAnterior As Date, dataLeituraAtual As Date, _
                                                   adblFatorPotencia As Double, astrIsentoICMS As String, _
                                                   adblReversokWh As Double, adblReversokWhFat As Double, _
                                                   adblReversokWhRes As Double, adblReversokWhRecebido As Double, _
                                                   astrIsentoReativo As String, adblIrriganteLid As Double, _
                                                   adblIrriganteFat As Double, alngMatricula As Integer, _
                                                   aintMicroGeracao As Short, aintMicroGeracaoDistribuida As Short, _
                                                   adblCustoConexao As Double, aintTarifaBranca As Short, _
                                                   adblBrancakWhP As Double, adblBrancakWhI As Double, _
                                                   adblBrancakWhFP As Double, ablQtdReversoMesAnt As Double, astrFase As String, aintgrupo_gd As Integer)

        Dim strObsTUSD As String
        ' Note for the flag-cost item 030212009. It is built only on the path where the remaining
        ' quantity fits the band, so on a split band it still holds the text of an earlier band,
        ' or Nothing if none set it.
        Dim strObs As String
        ' Formula text for the 9070000009 irrigation base item. It is built only when an
        ' irrigation quantity is present.
        Dim strInfo As String
        ' Note for the 030202008 item, which repeats the band TUSD total when an irrigation base
        ' exists.
        Dim strObs_Irr As String
        ' Note for the 9070000008 irrigation discount item. It is set only when the flag value is
        ' positive, otherwise it keeps its earlier text.
        Dim str016 As String
        ' Note for the reactive surcharge item 0302020012. It is cleared at each band when
        ' reactive is not exempt and filled only when the surcharge is computed.
        Dim strInfo016 As String

        ' Quantity priced in the current band. The split path sets it to the band width, and the
        ' fitting path sets it only when irrigation is present. Otherwise it keeps the value of an
        ' earlier band, or 0 on the first.
        Dim aux As Double
        ' Quantity shown in the connection-cost notes: the shortfall to the limit, or aux when the
        ' reading is not below the billed quantity. It is not cleared between bands and is
        ' compared with aux before the cost-difference line.
        Dim aux0 As Double
        ' TUSD total of the current band. Group 2 nets connection values and GD discounts into it,
        ' then it goes to the state tax-base call, to doubleTotalNota and to
        ' doubleTotalValorBaseCip.
        Dim dblTotalSemDesconto As Double
        Dim dblValorSubvTarifa As Double
        Dim dblConsSubvCalc As Double
        Dim dblAjusteTE As Double
        ' Irrigation tax base, 60% of irrigation quantity times TUSD. While it is positive, the
        ' irrigation items are added for the band.
        Dim dblBaseICMIrr As Double
        ' Irrigation discount, 60% of irrigation quantity times the flag rate, subtracted from
        ' doubleTotalNota at the end of the band.
        Dim dblDescontoIrrigante As Double
        ' Shortfall value, set only when the reading is below the billed quantity. It is passed to
        ' BaseCalculo_SP and BaseCalculo and used for the 030701009 and 0302020079 items.
        Dim Desconto4240_b As Double
        ' Connection-cost values. For group 2 above the limit they use the GD II rates. Otherwise
        ' they use TE and TUSD_FP. They are not reset per band.
        Dim ValorCustoConexaoN As Double
        Dim ValorCustoConexaoN2 As Double
        ' GD credit discounts, computed negative. Group 2 turns them positive before netting them
        ' into the band total.
        Dim Desconto5589 As Double
        Dim Desconto5589_B As Double
        ' Credited quantity priced by the GD discounts and reported on the 0303, 0304, 0313 and
        ' 0314 items. The _b copy goes with the TE-side discount.
        Dim adblAuxConsumoFP As Double
        Dim adblAuxConsumoFP_b As Double
        ' Limit from the first letter of astrFase. It is not cleared between bands, so an
        ' unmatched letter keeps the previous band's limit.
        Dim dblLimiteCustoConexao As Double
        ' Part of the reading not covered by credit, clamped at zero. It decides whether the
        ' 030201009 item shows aux or this remainder.
        Dim dblConsumoSaldoNPonta As Double
        Dim dblBrancaTUSDPonta As Double
        Dim dblBrancaTEPonta As Double
        Dim dblBrancaTUSDInterm As Double
        Dim dblBrancaTEInterm As Double
        Dim dblBrancaTUSDFora As Double
        Dim dblBrancaTEFora As Double
        Dim dblAjuste30 As Double
        Dim dblAjuste31 As Double
        Dim dblAjuste32 As Double
        Dim dblAjuste34 As Double
        Dim dblAjuste17 As Double
        ' Flag value for the band, divided by 1000 to a per-kWh rate before use. It survives to
        ' the next band when stringLocalProjeto is neither API nor FORM.
        Dim CAPTURA_Bandeira As Double
        ' TE rate for the band, chosen by period. It prices the connection-cost and credit values
        ' for groups other than 2.
        Dim ldblVlrTE As Double

        ' Time-of-use period reached during the tarifa branca walk: 0 before any period, then 1, 2
        ' and 3. Without tarifa branca it stays 0.
        Dim Tipo_Ponta1 As Integer
        ' Consumption above a limit, passed to the tax-base calls. Assignments from Double go
        ' through CInt or implicit conversion, both rounding to even on halves.
        Dim intConsumoSCResto As Integer
        ' Consumption limits taken from fields (API) or the form (FORM). They stay 0 when
        ' stringLocalProjeto is neither.
        Dim limResidencial As Integer
        Dim limRural As Integer
        ' BETWEEN clause sent as the NUM filter. Its text becomes the tariff range queried by
        ' Select_7.
        Dim varNUM As String
        Dim ValorCustoConexaoN3 As Double

        Dim strLinha As String = String.Empty
        Dim strLinhaImposto As String = String.Empty
        Dim strLinha05 As String = String.Empty
        Dim strLinha06 As String = String.Empty
        Dim strLinha99 As String = String.Empty
        Dim strLinha100 As String = String.Empty

        ' Lower bound of the current band: the previous band's limit, or 0 at the start and
        ' between tarifa branca periods.
        Dim dblConsumoHorario As Double
        ' Upper limit of the current band, read from LIMITKWH.
        Dim dblQtdeConsumo As Double
        ' Width of the current band, upper limit minus lower bound. Example: limits 100 and 220
        ' give 120.
        Dim dblConsumoTemp As Double
        ' Quantity still to be spent across the bands. The loop only prices a band while this is
        ' positive.
        Dim dblQtdReversoMes As Double
        ' Billed quantity used by the tax-base calls. Under tarifa branca it follows the period
        ' kWh swapped in above.
        Dim dblConsumoTotalMes As Double
        Dim dblTarifaSaldoAcumuladoSCEE_UsadaPOs As Double
        Dim dblValorTotal As Double
        Dim dblTotalCusto As Double
        Dim Desconto4240 As Double
        Dim itens As Integer
        ' SC subsidy for the band, billed kWh times the gap between the undiscounted and the
        ' applied TUSD, added to ldblVlrSubvTot.
        Dim dblVLrTariffConsSubv As Double = 0
        Dim dblTarifaConsSubv As Double = 0
        Dim primeiraCondicao As Boolean = True
        Dim bSomarIrriganteConsumo As Boolean = False
        Dim dblConsumoReativo As Double
        Dim dblAjuste16 As Double
        ' Suffix appended to item codes so that each band's lines get distinct codes.
        Dim shrCont As Short
        ' Set to 1 when the reading is within the connection-cost limit. It selects the
        ' connection-cost item layout and is cleared above the limit.
        Dim shrCustoConexao As Short
        ' Trimmed band number. Its last digit picks the tarifa branca period and its first six
        ' characters build the TE and TUSD_FP numbers.
        Dim strNumTarifa As String
        ' Per-kWh TUSD of the band, possibly reduced for classes starting with 7. It prices the
        ' band total, the irrigation base and the reactive surcharge.
        Dim ldblVlrTUSD As Double
        Dim ldblIrrigante As Double
        ' Per-kWh rate of the band's 1301 number. It prices the TUSD_FP side of connection costs
        ' and discounts.
        Dim ldblVlrTUSD_FP As Double
        Dim ldblVlrTE_FPb As Double
        Dim ldblVlrTE_FP As Double
        ' Reduction for classes starting with 7, read once per call from configuration.
        Dim dblDescontoAguaEsgoto As Double
        ' Difference line added only when the connection-cost quantity exceeds the band quantity.
        Dim dblDiferencaCustoConexao As Double
        ' Subsidised part of the consumption passed to the tax-base calls, an Integer like the
        ' rest.
        Dim intConsumoSCEEsubsidiado As Integer
        Dim Ponta(2) As Double
        ' PIS/COFINS base rounded to 2 places, added once after the loop.
        Dim dblBaseICMSSC As Double
        ' Declared as Object, so Count and the For Each below are resolved by late binding at run
        ' time.
        Dim objTarifaSaldoAcumuladoSCEE_UsadaPonta As Object
        ' Filter entity. Only NUM and REFERENCIA are set before it is passed to Select_7.
        Dim objTarifa As New ENTIDADE.entidadeTarifa
        ' Repository whose Select_7 returns the bands for the filter.
        Dim objTarifaBLL As New BLL.Repositorio.repositorioTarifa
        ' Local copies of the GD II tariffs. The multiplications by idblDescontoGD_tusd and
        ' idblDescontoGD_te further down change only these locals, so the instance fields keep
        ' their values between calls. Each band starts again from the instance values before
        ' the discount is applied.
        Dim idblTarifaSCEE_GDII_tusd As Double = Me.idblTarifaSCEE_GDII_tusd
        Dim idblTarifaSCEE_GDII_te As Double = Me.idblTarifaSCEE_GDII_te
        Dim strNovoCalculo As String = "N"

        ' The Catch only rethrows, so the caller sees the original exception and no rollback of
        ' grid items happens here.
        Try
            '
            doubleBaseICMSBan = 0

            ' Per-call counters start from zero here. doubleValorSubvTar and
            ' doubleConsAcumTarBranca are reset, but doubleTotalNota, doubleTotalValorBaseCip,
            ' ldblVlrSubvTot, doubleTotalBICMS and doubleTotalBICMS1 are not, so they carry
            ' whatever the caller left in them.
            shrCont = 0
            shrCustoConexao = 0
            dblConsumoTotalMes = 0
            dblConsumoHorario = 0
            dblQtdeConsumo = 0
            Desconto4240 = 0
            dblValorTotal = 0
            doubleValorSubvTar = 0
            doubleConsAcumTarBranca = 0
            ' CDbl throws on an empty or non-numeric setting. Any exception in this method ends it
            ' through the Catch at the bottom, and items already added stay in the grid.
            dblDescontoAguaEsgoto = CDbl(GetConfig("desconto.agua.esgoto.sane", Nothing, Nothing, ""))

            'Tratamento MG distribuida - Estático
            If aintMicroGeracaoDistribuida = 1 Then
                ' With distributed MG, the received kWh replaces the reverse quantity for every
                ' comparison below.
                adblReversokWh = adblReversokWhRecebido
            End If
            ' Each of the three branches assigns adblConsumoFat, so the remaining quantity starts
            ' at the billed quantity whatever the reverse values are.
            If adblReversokWh > 0 Then
                If ablQtdReversoMesAnt > 0 Then
                    dblQtdReversoMes = adblConsumoFat
                Else
                    dblQtdReversoMes = adblConsumoFat
                End If
            Else
                dblQtdReversoMes = adblConsumoFat
            End If
            ' A negative billed quantity is made positive before the band walk. For example, -80
            ' becomes 80.
            If dblQtdReversoMes < 0 Then
                dblQtdReversoMes = dblQtdReversoMes * -1
            End If

            ' The B1 value is divided by 1000 like the per-band tariffs below. The B4 value is
            ' stored as returned.
            doubleTarCons_B1 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1011101", 3, "", 0) / 1000
            ' Both fields are set before the band walk and are not read again in this method.
            doubleTarCons_B4 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B4011101", 3, "", 0)

            'Localizar iluminação Publica Classe B
            '
            If aintTarifaBranca = 1 Then
                ' The first matching rule wins, so order matters: "9101" is tested before the
                ' generic 9 rules, and "64" before the single-digit tests. The value becomes the
                ' BETWEEN filter on the tariff number.
                If Left(astrClasse, 4) = "9101" Then
                    ' Tarifa branca ranges have 9 as the sixth character of the number and split
                    ' into only three groups: class 9101, first digit 5, and all others.
                    varNUM = ("AND (num BETWEEN '01B1911100' AND '01B1911199') ")
                ElseIf Left(astrClasse, 1) = "5" Then
                    varNUM = ("AND (num BETWEEN '01B2911100' AND '01B2911199') ")
                Else
                    varNUM = ("AND (num BETWEEN '01B3911100' AND '01B3911199') ")
                End If
            Else
                If Left(astrClasse, 4) = "9101" Then
                    varNUM = ("AND (num BETWEEN '01B1011100' AND '01B1011199') ")
                ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                    varNUM = ("AND (num BETWEEN '01B1021100' AND '01B1021199') ")
                ElseIf Left(astrClasse, 1) = "5" Then
                    varNUM = ("AND (num BETWEEN '01B2011100' AND '01B2011199') ")
                ElseIf Left(astrClasse, 2) = "64" Then
                    ' The last character is compared as a number, so a class ending in a non-digit
                    ' raises InvalidCastException here.
                    If Right(astrClasse, 1) = 2 Then
                        varNUM = ("AND (num BETWEEN '01B4021100' AND '01B4021199') ")
                    Else
                        varNUM = ("AND (num BETWEEN '01B4011100' AND '01B4011199') ")
                    End If
                Else
                    ' Left(astrClasse, 1) is converted to a number for these comparisons. A first
                    ' character that is not a digit raises InvalidCastException and ends the
                    ' method through the Catch.
                    If Left(astrClasse, 1) < 4 Then
                        ' First digits 0 to 3 take the B3101 range. For example, class "3100"
                        ' gives '01B3101100' to '01B3101199'.
                        varNUM = ("AND (num BETWEEN '01B3101100' AND '01B3101199') ")
                    ElseIf Left(astrClasse, 1) = 7 Then
                        varNUM = ("AND (num BETWEEN '01B3201100' AND '01B3201199') ")
                    ElseIf Left(astrClasse, 1) = 4 Then
                        varNUM = ("AND (num BETWEEN '01B3301100' AND '01B3301199') ")
                    ElseIf Left(astrClasse, 1) = 8 Then
                        varNUM = ("AND (num BETWEEN '01B3401100' AND '01B3401199') ")
                    ElseIf Left(astrClasse, 1) = 6 Then
                        ' A first digit 6 reaches here only when the class does not start with
                        ' "64".
                        varNUM = ("AND (num BETWEEN '01B3501100' AND '01B3501199') ")
                    End If
                End If
            End If
            ' varNUM is still Nothing when no branch above matched, for example a class starting
            ' with 9 and ending in 1 other than "9101". ToUpper then throws and no items are
            ' added.
            objTarifa.NUM = varNUM.ToUpper
            ' The bands are looked up for the date of the current reading.
            objTarifa.REFERENCIA = dataLeituraAtual
            ' Each band takes the previous band's LIMITKWH as its lower bound through
            ' dblConsumoHorario. The walk only splits quantities correctly when Select_7 returns
            ' the bands in ascending limit order.
            objTarifaSaldoAcumuladoSCEE_UsadaPonta = objTarifaBLL.Select_7(objTarifa)

            ' With no band found, nothing is added at all, including the PIS/COFINS base and the
            ' subsidy lines after the loop.
            If objTarifaSaldoAcumuladoSCEE_UsadaPonta.Count <> 0 Then
                '
                dblTarifaSaldoAcumuladoSCEE_UsadaPOs = 0

                ' Each element is converted to entidadeTarifa. An element of another type raises
                ' InvalidCastException and ends the walk.
                For Each eTarifa As ENTIDADE.entidadeTarifa In objTarifaSaldoAcumuladoSCEE_UsadaPonta

                    ' A DBNull number becomes an empty string, and its last character then matches
                    ' none of the period tests below.
                    strNumTarifa = Trim(IIf(IsDBNull(eTarifa.NUM), "", eTarifa.NUM))

                    If aintTarifaBranca = 1 Then
                        ' A DBNull or non-numeric LIMITKWH counts as 0, which gives the band zero
                        ' width.
                        dblQtdeConsumo = IIf(IsNumeric(IIf(IsDBNull(eTarifa.LIMITKWH), "0", eTarifa.LIMITKWH)), IIf(IsDBNull(eTarifa.LIMITKWH), "0", eTarifa.LIMITKWH), 0)
                        ' Tipo_Ponta1 starts at 0 and only moves 0 to 1 to 2 to 3, on bands whose
                        ' number ends in 1, 2 and 3 in that order. Each step swaps in that
                        ' period's kWh (P, I, FP). A band that arrives out of sequence keeps the
                        ' quantities of the previous period.
                        If dblConsumoHorario < dblQtdeConsumo Then
                            If Right(strNumTarifa, 1) = "1" And Tipo_Ponta1 = 0 Then
                                ' The read and billed parameters are overwritten with the period
                                ' kWh, so all later tests in this band, and the tax-base calls,
                                ' see the period figure.
                                adblConsumoLido = adblBrancakWhP
                                adblConsumoFat = adblBrancakWhP
                                dblQtdReversoMes = adblBrancakWhP
                                Tipo_Ponta1 = 1
                            ElseIf Right(strNumTarifa, 1) = "2" And Tipo_Ponta1 = 1 Then
                                adblConsumoLido = adblBrancakWhI
                                adblConsumoFat = adblBrancakWhI
                                dblQtdReversoMes = adblBrancakWhI
                                Tipo_Ponta1 = 2
                            ElseIf Right(strNumTarifa, 1) = "3" And Tipo_Ponta1 = 2 Then
                                adblConsumoLido = adblBrancakWhFP
                                adblConsumoFat = adblBrancakWhFP
                                dblQtdReversoMes = adblBrancakWhFP
                                Tipo_Ponta1 = 3
                            End If
                        End If
                    End If

                    ' Once the remaining quantity reaches zero, every later band is skipped whole.
                    ' It adds no grid items, and shrCont does not advance for it.
                    If dblQtdReversoMes > 0 Then

                        ' Read again here because this is the only place the limit is read when
                        ' tarifa branca is off.
                        dblQtdeConsumo = IIf(IsNumeric(IIf(IsDBNull(eTarifa.LIMITKWH), "0", eTarifa.LIMITKWH)), IIf(IsDBNull(eTarifa.LIMITKWH), "0", eTarifa.LIMITKWH), 0)
                        strNumTarifa = Trim(IIf(IsDBNull(eTarifa.NUM), "", eTarifa.NUM))

                        'Iluminação Pública Classe B
                        '
                        ldblVlrTarIlumPubAtual = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strNumTarifa, 3, "", 0) / 1000, 5)
                        ldblVlrTarIlumPubAnter = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strNumTarifa, 3, "", 0) / 1000, 5)

                        'FUNCAO IRRIGANTE TUSD
                        '
                        ldblVlrTUSD = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strNumTarifa, 3, "", 0) / 1000
                        ' ldblIrrigante stays 0, so every "CAPTURA_Bandeira - ldblIrrigante" below
                        ' equals the flag rate itself.
                        ldblIrrigante = 0
                        idblTarifaSCEE_GDII_tusd = Me.idblTarifaSCEE_GDII_tusd
                        idblTarifaSCEE_GDII_te = Me.idblTarifaSCEE_GDII_te

                        ' ToUpper on a Nothing stringLocalProjeto raises NullReferenceException.
                        If stringLocalProjeto.ToUpper = "API" Then
                            ' Only "API" and "FORM" set the flag value. Any other
                            ' stringLocalProjeto leaves CAPTURA_Bandeira as it was after the
                            ' previous band, already divided by 1000, or 0 on the first band.
                            CAPTURA_Bandeira = TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, integerBanderiaVigente, dateBandeira, "", astrClasse, 0, Nothing)
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            ' The FORM path reads the flag from frmVerifContaGBNovo, so that form
                            ' must be set before the call.
                            CAPTURA_Bandeira = TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, Me.frmVerifContaGBNovo.iintBanderiaVigente, Me.frmVerifContaGBNovo.idteBandeira, "", astrClasse, 0, Nothing)
                        End If

                        ' Fixed percentages are taken off the flag value for these four tariff
                        ' numbers and rounded to 2 places before the division by 1000. Example:
                        ' 50.00 less 65% gives 17.50, which becomes 0.0175 per kWh.
                        If strNumTarifa = "01B1021101" Then
                            CAPTURA_Bandeira = Arredondar(CAPTURA_Bandeira - (CAPTURA_Bandeira * 0.65), 2)
                        ElseIf strNumTarifa = "01B1021102" Then
                            CAPTURA_Bandeira = Arredondar(CAPTURA_Bandeira - (CAPTURA_Bandeira * 0.4), 2)
                        ElseIf strNumTarifa = "01B1021103" Then
                            CAPTURA_Bandeira = Arredondar(CAPTURA_Bandeira - (CAPTURA_Bandeira * 0.1), 2)
                        ElseIf strNumTarifa = "01B1021104" Then
                            ' A 0% reduction still rounds the flag value to 2 places.
                            CAPTURA_Bandeira = Arredondar(CAPTURA_Bandeira - (CAPTURA_Bandeira * 0), 2)
                        End If
                        CAPTURA_Bandeira = CAPTURA_Bandeira / 1000

                        ' The TE number is the first six characters of the band number plus a
                        ' period suffix. Example: "01B1011101" with period 2 gives "01B1011202".
                        ' Period 0 uses the "1201" suffix, like period 1.
                        If Tipo_Ponta1 = 1 Or Tipo_Ponta1 = 0 Then
                            ldblVlrTE = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strNumTarifa, 6) & "1201", 3, "", 0) / 1000
                        ElseIf Tipo_Ponta1 = 2 Then
                            ldblVlrTE = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strNumTarifa, 6) & "1202", 3, "", 0) / 1000
                        ElseIf Tipo_Ponta1 = 3 Then
                            ldblVlrTE = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strNumTarifa, 6) & "1203", 3, "", 0) / 1000
                        End If
                        ' The TUSD_FP number always ends in 1301. For example, "01B1021101" gives
                        ' "01B1021301".
                        ldblVlrTUSD_FP = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strNumTarifa, 6) & "1301", 3, "", 0) / 1000
                        ldblVlrTE_FPb = 0

                        ' The TE_FP slot carries the flag value, which is reported with code
                        ' suffix 1301 near the end of the band.
                        ldblVlrTE_FP = CAPTURA_Bandeira

                        ' Classes starting with 7 get a reduced TUSD. In SC the config value is a
                        ' percentage taken off: 0.50000 with 15 gives 0.42500. Elsewhere the
                        ' tariff is multiplied by the config value divided by 10.
                        If Left(astrClasse, 1) = 7 Then
                            ' The comparison above converts the first character to a number, so a
                            ' non-digit class start raises an exception there. Outside SC, a
                            ' config value of 8 turns 0.50000 into 0.40000.
                            If gstrEmpresa_UF = "SC" Then
                                ldblVlrTUSD = Arredondar(ldblVlrTUSD - (ldblVlrTUSD * (dblDescontoAguaEsgoto / 100)), 5)
                            Else
                                '
                                'PARA qtde até o limite
                                ldblVlrTUSD = Arredondar(ldblVlrTUSD * dblDescontoAguaEsgoto / 10, 5)
                            End If
                        End If
                        'Decrementa o total de crédito no total
                        '
                        dblConsumoTemp = dblQtdeConsumo - dblConsumoHorario
                        '
                        If dblQtdReversoMes <= dblConsumoTemp Then

                            ' This branch runs when the remaining quantity fits inside this band's
                            ' width. The quantity not covered by credit is clamped at zero: read
                            ' 120 with credit 150 gives 0, and read 200 with credit 150 gives 50.
                            If strNovoCalculo = "N" Then
                                dblConsumoSaldoNPonta = If(adblConsumoLido - adblReversokWh < 0, 0, adblConsumoLido - adblReversokWh)
                            End If

                            ' Values are truncated, not rounded. Example: 123 kWh at 0.01750 is
                            ' 2.1525, which becomes 2.15.
                            dblTotalSemDesconto = Truncate(dblQtdReversoMes * ldblVlrTUSD, 2)
                            ' Flag cost of the remaining quantity. For example, 300 kWh at 0.02000
                            ' gives 6.00.
                            dblTotalCusto = Truncate(dblQtdReversoMes * (CAPTURA_Bandeira - ldblIrrigante), 2)
                            ' The note shows the flag rate with five decimals, using the current
                            ' culture's separators.
                            strObs = " ( " & dblQtdReversoMes & " x " & Format(CAPTURA_Bandeira, "#,#####0.00000") & " ) "
                            '
                            If dblTotalCusto > 0 Then
                                ' The item carries the quantity, not the value, and only when the
                                ' flag cost is positive.
                                AdicionaGridItem("03021100" & "9" & shrCont, dblQtdReversoMes, "", "N", "N")
                            End If

                            ' A negative irrigation quantity is made positive before the 60%
                            ' amounts are computed.
                            If adblIrriganteFat < 0 Then adblIrriganteFat = adblIrriganteFat * -1

                            If adblIrriganteFat > 0 Then
                                ' On this path aux changes only here. Without irrigation quantity
                                ' it keeps the value from an earlier band.
                                aux = adblIrriganteFat

                                If strNovoCalculo = "S" Then
                                    dblTotalSemDesconto = Truncate(aux * ldblVlrTUSD, 2)
                                End If

                                ' The base and the discount are both 60% of quantity times rate,
                                ' truncated. Example: 200 kWh at 0.40000 gives 48.00.
                                dblBaseICMIrr = Truncate(adblIrriganteFat * (ldblVlrTUSD * 0.6), 2)
                                ' For example, 200 kWh with a flag rate of 0.0175 gives 200 x
                                ' 0.0175 x 0.6 = 2.10.
                                dblDescontoIrrigante = Truncate(adblIrriganteFat * (CAPTURA_Bandeira - ldblIrrigante) * 0.6, 2)

                                strInfo = "( (" & aux & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & ") x 60% ) "

                                strObs_Irr = " ( " & aux & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & " ) "

                                ' With a zero flag rate str016 is not rebuilt, but no 9070000008
                                ' line is added because the discount is then zero.
                                If CAPTURA_Bandeira > 0 Then
                                    str016 = "( (" & adblIrriganteFat & " x " & Format((CAPTURA_Bandeira - ldblIrrigante), "#,#####0.00000") & ") x 60% ) "
                                End If
                            End If
                            '
                            dblQtdReversoMes = 0

                        Else

                            ' The quantity exceeds the band width, so the whole width is charged
                            ' here and the excess carries to the next band. Example: width 100
                            ' with 250 remaining charges 100 and carries 150.
                            aux = dblConsumoTemp
                            dblTotalSemDesconto = Truncate(dblConsumoTemp * ldblVlrTUSD, 2)
                            dblTotalCusto = Truncate(dblConsumoTemp * (CAPTURA_Bandeira - ldblIrrigante), 2)
                            ' This branch runs only when the remaining quantity exceeds the width,
                            ' so the remainder stays positive for the next band.
                            dblQtdReversoMes = dblQtdReversoMes - dblConsumoTemp

                            ' dblValorTotal grows only on this split path.
                            dblValorTotal = dblValorTotal + dblTotalSemDesconto

                        End If

                        ' Taken from the billed parameter on every band, so without tarifa branca
                        ' it is the same for each band.
                        dblConsumoTotalMes = adblConsumoFat

                        ' The field receives the same figure for use outside this method.
                        doubleConsAcumTarBranca = dblConsumoTotalMes

                        ' Read on every band. Neither branch runs for other values, and the limits
                        ' then stay 0.
                        If stringLocalProjeto.ToUpper = "API" Then
                            limResidencial = integerLimiteResidencial
                            limRural = integerLimiteRural
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            limResidencial = Me.frmVerifContaGBNovo.ilngLimRes
                            limRural = Me.frmVerifContaGBNovo.ilngLimRur
                        End If

                        Dim FaseLimiteCreditos As String
                        ' An MG account on tarifa branca takes this empty branch, so no limit,
                        ' connection-cost or credit discount is computed for it in this block.
                        If aintMicroGeracao = 1 And aintTarifaBranca = 1 Then
                        ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then

                            ' Reached only for MG or distributed MG without tarifa branca. Only
                            ' the first character of the trimmed phase counts.
                            FaseLimiteCreditos = Left(Trim(astrFase), 1)

                            ' The limit depends only on the first letter of astrFase: M is 30, B
                            ' is 50, T is 100. Any other letter leaves dblLimiteCustoConexao
                            ' unchanged, which is 0 on the first band and the previous band's
                            ' value after that.
                            Select Case FaseLimiteCreditos
                                Case Is = "M"
                                    dblLimiteCustoConexao = 30
                                Case Is = "B"
                                    dblLimiteCustoConexao = 50
                                Case Is = "T"
                                    dblLimiteCustoConexao = 100
                            End Select

                            ' A reading at or below the limit becomes the connection-cost
                            ' quantity, and the credit lines take the connection-cost form.
                            ' Example: phase B, read 40, which is within 50, so 40 kWh. Group 2
                            ' prices it at TUSD only; other groups at TE and TUSD_FP.
                            If adblConsumoLido <= dblLimiteCustoConexao Then
                                If aintgrupo_gd = 2 Then
                                    adblCustoConexao = adblConsumoLido
                                    shrCustoConexao = 1
                                    ' ValorCustoConexaoN3 is used again below as the 030701009
                                    ' item value for group 2.
                                    ValorCustoConexaoN3 = Truncate(adblCustoConexao * ldblVlrTUSD, 2)
                                Else
                                    adblCustoConexao = adblConsumoLido
                                    shrCustoConexao = 1
                                    ' For example, 40 kWh at TE 0.25000 and TUSD_FP 0.30000 gives
                                    ' 10.00 and 12.00.
                                    ValorCustoConexaoN = Truncate(adblCustoConexao * ldblVlrTE, 2)
                                    ValorCustoConexaoN2 = Truncate(adblCustoConexao * ldblVlrTUSD_FP, 2)
                                End If
                            Else
                                ' A zero connection-cost quantity keeps the 030701009 and
                                ' 0302020079 lines out of this band.
                                adblCustoConexao = 0
                                If aintgrupo_gd = 2 Then
                                    ' The reading is lowered by the limit only for the comparison
                                    ' and pricing below. Both branches add the limit back, so
                                    ' adblConsumoLido leaves this block unchanged. Example: read
                                    ' 180, limit 50, so 130 is compared. A credit of 200 prices
                                    ' 130 kWh; a credit of 100 prices the 100.
                                    adblConsumoLido = adblConsumoLido - dblLimiteCustoConexao
                                    '
                                    If adblReversokWh > adblConsumoLido Then
                                        ' The GD II rates here are the undiscounted values copied
                                        ' at the start of the band. For example, 130 kWh at
                                        ' 0.20000 gives 26.00.
                                        ValorCustoConexaoN = Truncate(adblConsumoLido * idblTarifaSCEE_GDII_tusd, 2)
                                        ValorCustoConexaoN2 = Truncate(adblConsumoLido * idblTarifaSCEE_GDII_te, 2)
                                        adblConsumoLido = adblConsumoLido + dblLimiteCustoConexao
                                    Else
                                        ValorCustoConexaoN = Truncate(adblReversokWh * idblTarifaSCEE_GDII_tusd, 2)
                                        ValorCustoConexaoN2 = Truncate(adblReversokWh * idblTarifaSCEE_GDII_te, 2)
                                        adblConsumoLido = adblConsumoLido + dblLimiteCustoConexao
                                    End If
                                Else
                                    ' Other groups price the whole reading. For example, 180 kWh
                                    ' at TE 0.25000 gives 45.00.
                                    ValorCustoConexaoN = Truncate(adblConsumoLido * ldblVlrTE, 2)
                                    ValorCustoConexaoN2 = Truncate(adblConsumoLido * ldblVlrTUSD_FP, 2)
                                End If

                                ' The distributed and plain MG branches choose the credited
                                ' quantity differently. The pricing formulas in them are the same.
                                If aintMicroGeracaoDistribuida = 1 Then
                                    ' The reading above the limit is compared with this month's
                                    ' credit plus the previous month's credit.
                                    If adblConsumoLido - dblLimiteCustoConexao > adblReversokWh + ablQtdReversoMesAnt Then
                                        ' Group 2 prices the credited quantity with the GD II
                                        ' rates scaled by the discount factors.
                                        If aintgrupo_gd = 2 Then

                                            ' The reading here has the limit added back, while the
                                            ' priced quantity takes it off again. For example,
                                            ' read 180 with limit 50 gives 130.
                                            If adblReversokWh > adblConsumoLido Then
                                                adblAuxConsumoFP = adblConsumoLido - dblLimiteCustoConexao
                                                adblAuxConsumoFP_b = adblConsumoLido - dblLimiteCustoConexao
                                                ' The discount factor is applied to the tariff in
                                                ' place, so the item notes at the end show the
                                                ' scaled rate. Example: tariff 0.30000 times factor
                                                ' 0.5 gives 0.15000, and 100 kWh gives a stored
                                                ' value of -15.00.
                                                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                                Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                                Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                            Else
                                                ' Otherwise the credit itself is the credited
                                                ' quantity.
                                                adblAuxConsumoFP = adblReversokWh
                                                adblAuxConsumoFP_b = adblReversokWh
                                                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                                Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                                Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                            End If
                                        Else
                                            ' Other groups scale TE and TUSD_FP by the factors.
                                            ' For example, credit 100 at TE 0.25000 with factor
                                            ' 0.5 gives 12.50, stored as -12.50.
                                            adblAuxConsumoFP = adblReversokWh
                                            adblAuxConsumoFP_b = adblReversokWh
                                            ' The discounts are stored negative. Group 2 makes
                                            ' them positive again before subtracting them from the
                                            ' total.
                                            Desconto5589 = Truncate(adblAuxConsumoFP * (ldblVlrTE * idblDescontoGD_tusd), 2) * -1
                                            Desconto5589_B = Truncate(adblAuxConsumoFP_b * (ldblVlrTUSD_FP * idblDescontoGD_te), 2) * -1
                                        End If
                                    Else
                                        If aintgrupo_gd = 2 Then

                                            ' Within the credit, group 2 makes the same choice of
                                            ' quantity as in the case above.
                                            If adblReversokWh > adblConsumoLido Then
                                                adblAuxConsumoFP = adblConsumoLido - dblLimiteCustoConexao
                                                adblAuxConsumoFP_b = adblConsumoLido - dblLimiteCustoConexao
                                                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                                Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                                Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                            Else
                                                adblAuxConsumoFP = adblReversokWh
                                                adblAuxConsumoFP_b = adblReversokWh
                                                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                                Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                                Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                            End If
                                        Else
                                            ' Other groups price the credit here as well. For
                                            ' example, credit 80 at TUSD_FP 0.30000 with factor
                                            ' 0.5 gives -12.00.
                                            adblAuxConsumoFP = adblReversokWh
                                            adblAuxConsumoFP_b = adblReversokWh
                                            Desconto5589 = Truncate(adblAuxConsumoFP * (ldblVlrTE * idblDescontoGD_tusd), 2) * -1
                                            Desconto5589_B = Truncate(adblAuxConsumoFP_b * (ldblVlrTUSD_FP * idblDescontoGD_te), 2) * -1
                                        End If
                                    End If

                                Else

                                    ' Plain MG applies the same test, this month's credit plus the
                                    ' previous month's.
                                    If adblConsumoLido - dblLimiteCustoConexao > adblReversokWh + ablQtdReversoMesAnt Then
                                        If aintgrupo_gd = 2 Then

                                            If adblReversokWh > adblConsumoLido Then
                                                adblAuxConsumoFP = adblConsumoLido - dblLimiteCustoConexao
                                                adblAuxConsumoFP_b = adblConsumoLido - dblLimiteCustoConexao
                                                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                                Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                                Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                            Else
                                                adblAuxConsumoFP = adblReversokWh
                                                adblAuxConsumoFP_b = adblReversokWh
                                                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                                Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                                Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                            End If
                                        Else
                                            ' Example: read 180, limit 50, credit 100, previous 0.
                                            ' Then 130 exceeds 100, the credit does not exceed the
                                            ' reading, and 100 kWh are priced.
                                            If adblReversokWh > adblConsumoLido Then
                                                adblAuxConsumoFP = adblConsumoLido - dblLimiteCustoConexao
                                                adblAuxConsumoFP_b = adblConsumoLido - dblLimiteCustoConexao
                                            Else
                                                adblAuxConsumoFP = adblReversokWh
                                                adblAuxConsumoFP_b = adblReversokWh
                                            End If
                                            Desconto5589 = Truncate(adblAuxConsumoFP * (ldblVlrTE * idblDescontoGD_tusd), 2) * -1
                                            Desconto5589_B = Truncate(adblAuxConsumoFP_b * (ldblVlrTUSD_FP * idblDescontoGD_te), 2) * -1
                                        End If
                                    Else

                                        ' Within the credit, plain MG group 2 prices the full
                                        ' reading. For example, read 120, limit 50, credit 100
                                        ' gives 120 kWh.
                                        If aintgrupo_gd = 2 Then
                                            adblAuxConsumoFP = adblConsumoLido
                                            adblAuxConsumoFP_b = adblConsumoLido
                                            idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                            Desconto5589 = Truncate(adblAuxConsumoFP * idblTarifaSCEE_GDII_tusd, 2) * -1
                                            idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                            Desconto5589_B = Truncate(adblAuxConsumoFP_b * idblTarifaSCEE_GDII_te, 2) * -1
                                        Else
                                            ' When the credit exceeds the reading, the billed
                                            ' reverse kWh is used. Otherwise the reading is capped
                                            ' at the credit: read 120 with credit 90 gives 90.
                                            If adblReversokWh > adblConsumoLido Then
                                                adblAuxConsumoFP = adblReversokWhFat
                                                adblAuxConsumoFP_b = adblReversokWhFat
                                            Else
                                                adblAuxConsumoFP = adblConsumoLido
                                                adblAuxConsumoFP_b = adblConsumoLido
                                                If adblAuxConsumoFP > adblReversokWh Then
                                                    adblAuxConsumoFP = adblReversokWh
                                                    adblAuxConsumoFP_b = adblReversokWh
                                                End If
                                            End If
                                            Desconto5589 = Truncate(adblAuxConsumoFP * (ldblVlrTE * idblDescontoGD_tusd), 2) * -1
                                            Desconto5589_B = Truncate(adblAuxConsumoFP_b * (ldblVlrTUSD_FP * idblDescontoGD_te), 2) * -1
                                        End If
                                    End If
                                End If

                                ' Above the limit no connection-cost lines are added for this
                                ' band.
                                shrCustoConexao = 0

                            End If

                        End If 'MG

                        ' Group 2 nets the connection values and discounts into the band total.
                        ' Example: 20.00 + 15.00 - 10.00 - 8.00 adds 17.00.
                        If aintgrupo_gd = 2 Then
                            If Desconto5589 < 0 Then Desconto5589 = Desconto5589 * -1
                            If Desconto5589_B < 0 Then Desconto5589_B = Desconto5589_B * -1
                            ' The connection values and discounts are not reset per band, so a
                            ' band that did not set them nets the values of an earlier band, or 0.
                            dblTotalSemDesconto += ValorCustoConexaoN2 + ValorCustoConexaoN
                            dblTotalSemDesconto = dblTotalSemDesconto - Desconto5589
                            dblTotalSemDesconto = dblTotalSemDesconto - Desconto5589_B
                        End If
                        'Calculo Base BC/I + BCEncargo
                        '
                        If gstrEmpresa_UF = "SP" Then

                            ' Only the value -1 takes this path, and only on period 3. Branca 0
                            ' and 1 use the Else. dblConsumoHorario is not advanced here.
                            If aintTarifaBranca = -1 Then
                                If Tipo_Ponta1 = 3 Then
                                    If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                        ' Classes starting with 9 pass aintMicroGeracao, the band
                                        ' limit and the residential limit. Class 5 passes
                                        ' astrIERural and zeros in those three places.
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoFat, aux, _
                                                aintMicroGeracao, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                dblAjuste32, dblAjuste34, doubleValorSubvTar, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, aintTarifaBranca)

                                    ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then

                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoFat, aux, _
                                                aintMicroGeracao, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                dblAjuste32, dblAjuste34, doubleValorSubvTar, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, aintTarifaBranca)

                                    ElseIf Left(astrClasse, 1) = "5" Then
                                        '
                                        'Calculo Base BC/I + BCEncargo
                                        '
                                        Call BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoFat, aux, _
                                                0, 0, 0, alngMatricula, _
                                                dblAjuste32, dblAjuste34, doubleValorSubvTar, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, aintTarifaBranca)
                                    Else
                                        ' Classes outside 9 and 5 pass zeros for the MG flag, band
                                        ' limit and residential limit.
                                        Call BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoFat, aux, _
                                                0, 0, 0, alngMatricula, _
                                                dblAjuste32, dblAjuste34, doubleValorSubvTar, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, aintTarifaBranca)
                                    End If

                                End If

                            Else

                                ' Unlike the -1 path, these calls pass the reading instead of the
                                ' billed quantity and dblTotalCusto in place of dblAjuste34. The
                                ' last argument is 0.
                                If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                    'Calculo Base BC/I + BCEncargo
                                    '
                                    Call BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoLido, aux, _
                                                0, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                0, dblTotalCusto, 0, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, 0)

                                ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                    'Calculo Base BC/I + BCEncargo
                                    '
                                    Call BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoLido, aux, _
                                                aintMicroGeracao, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                0, dblTotalCusto, 0, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, 0)

                                ElseIf Left(astrClasse, 1) = "5" Then
                                    'Calculo Base BC/I + BCEncargo
                                    '
                                    Call BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoLido, aux, _
                                                0, 0, 0, alngMatricula, _
                                                0, dblTotalCusto, 0, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, 0)

                                Else
                                    'Calculo Base BC/I + BCEncargo
                                    '
                                    Call BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoLido, aux, _
                                                0, 0, 0, alngMatricula, _
                                                0, dblTotalCusto, 0, dblValorSubvTarifa, dblConsSubvCalc, dblAjuste30, dblAjuste31, Desconto4240_b, 0)

                                End If
                                ' This band's limit becomes the lower bound of the next band.
                                dblConsumoHorario = dblQtdeConsumo

                            End If

                        ElseIf gstrEmpresa_UF = "SC" Then

                            ' The SC subsidy is recomputed for each band before it is added to the
                            ' running total.
                            dblVLrTariffConsSubv = 0

                            'LOCALIZA VALOR TUSD/TE SEM DESCONTO LIDO
                            If bPorZonaLivroConta Then
                                ' This path reads the form's date picker as the end date even when
                                ' stringLocalProjeto is "API", and it uses precision 3 instead of
                                ' 5.
                                dblTarifaConsSubv = TarifaProporcionalAntiga(dataLeituraAnterior, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Individual_Leitura_Atual.Value, strNumTarifa, 3, "", 0) / 1000
                            Else
                                ' The usual path reads the rate with precision 5 and leaves it
                                ' unrounded after the division by 1000.
                                dblTarifaConsSubv = TarifaProporcionalAntiga(dataLeituraAnterior, dataLeituraAtual, strNumTarifa, 5, "", 0) / 1000
                            End If

                            ' The subsidy is billed kWh times the gap between the undiscounted and
                            ' the applied tariff. Example: 300 x (0.45 - 0.40) = 15.00. It is not
                            ' rounded until it is added to the grid after the loop.
                            dblVLrTariffConsSubv = adblConsumoFat * (dblTarifaConsSubv - ldblVlrTUSD)

                            If strNovoCalculo = "S" Then
                                dblVLrTariffConsSubv = dblVLrTariffConsSubv + adblIrriganteFat * (dblTarifaConsSubv - ldblVlrTUSD)
                            End If

                            ' ldblVlrSubvTot is not reset in this method, so it also holds what
                            ' earlier calls added.
                            ldblVlrSubvTot += dblVLrTariffConsSubv 'ACRESCENTA VALOR SUBVENÇÃO SC TOTAL ACUMULADA
                            'Calculo base desconto sobre consumo
                            '
                            If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                ' This branch runs only for the band that crosses limResidencial,
                                ' and it splits aux at the limit. Example: limit 220, previous
                                ' band limit 150, aux 100. The rest is 100 - 70 = 30 and the
                                ' subsidised part is 70. A negative rest is clamped to 0.
                                If (dblQtdeConsumo >= limResidencial And dblConsumoHorario < limResidencial) Then
                                    intConsumoSCResto = CInt(aux - (limResidencial - dblConsumoHorario))
                                    If intConsumoSCResto < 0 Then intConsumoSCResto = 0
                                    ' The subsidised part is what is left of aux after the rest.
                                    ' With aux 100 and rest 30 it is 70.
                                    intConsumoSCEEsubsidiado = CInt(aux - intConsumoSCResto)
                                    ' The residential limit and the limit plus one are passed as
                                    ' the range ends for the split.
                                    Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, limResidencial, limResidencial + 1, _
                                                        intConsumoSCEEsubsidiado, intConsumoSCResto, _
                                                        dblQtdeConsumo, limResidencial, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, _
                                                        aux, primeiraCondicao, 0, 0)
                                Else
                                    ' When the band limit equals this literal exactly, aux goes in
                                    ' the rest position instead of the subsidised one.
                                    If dblQtdeConsumo = 9.99999999E+08 Then
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoFat, 0, CInt(aux), 0, 0, _
                                                    alngMatricula, dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, aux, primeiraCondicao, 0, 0)
                                    Else
                                        ' Below the crossing band, the whole aux goes in the
                                        ' subsidised position.
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, adblConsumoFat, aux, 0, 0, 0, _
                                                    alngMatricula, dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, aux, primeiraCondicao, 0, 0)
                                    End If
                                End If

                            ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then

                                ' primeiraCondicao starts True, and this method never sets it to
                                ' False itself.
                                If primeiraCondicao = False Then

                                    ' bSomarIrriganteConsumo is never set True here, so only
                                    ' aintMicroGeracao = 1 selects the larger of the month total
                                    ' and the reading.
                                    If (IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes) >= limResidencial) Then
                                        ' The Double result is converted implicitly to Integer
                                        ' with banker's rounding. For example, 220.5 becomes 220
                                        ' and 221.5 becomes 222.
                                        intConsumoSCResto = IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes) - limResidencial
                                        intConsumoSCEEsubsidiado = limResidencial
                                        ' Example: total 250 with limit 220 gives rest 30 and
                                        ' subsidised 220.
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, limResidencial, limResidencial + 1, intConsumoSCEEsubsidiado, intConsumoSCResto, _
                                                        dblQtdeConsumo, limResidencial, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, aux, primeiraCondicao, 0, 0)
                                    Else
                                        ' Below the limit the whole total is subsidised, and 9999
                                        ' is passed in place of aux.
                                        intConsumoSCEEsubsidiado = IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes)
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, intConsumoSCEEsubsidiado, 0, intConsumoSCEEsubsidiado, 0, _
                                                        0, 0, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                    End If

                                Else

                                    If dblConsumoTotalMes >= limResidencial Then
                                        intConsumoSCEEsubsidiado = limResidencial
                                        ' Example: total 300 with limit 220 gives rest 80, and the
                                        ' limit itself is the subsidised part.
                                        intConsumoSCResto = CInt(dblConsumoTotalMes - limResidencial)
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, limResidencial, limResidencial + 1, intConsumoSCEEsubsidiado, intConsumoSCResto, _
                                                        0, 0, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, aux, primeiraCondicao, 0, 0)
                                    Else
                                        ' Below the limit aux is passed as the subsidised
                                        ' quantity, together with the band limit.
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, aux, 0, _
                                                        dblQtdeConsumo, limResidencial, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                    End If

                                End If

                            ElseIf Left(astrClasse, 1) = "5" Then

                                If primeiraCondicao = False Then

                                    If (IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes) >= limRural) Then

                                        ' Both branches of the next If assign intConsumoSCResto
                                        ' again, so the rest passed on comes from the reading, not
                                        ' from this line.
                                        intConsumoSCResto = IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes) - limRural

                                        If strNovoCalculo = "S" Then
                                            intConsumoSCResto = CInt(adblIrriganteFat + Math.Abs(adblConsumoLido) - limRural)
                                        Else
                                            ' The rest is the absolute reading minus the rural
                                            ' limit. Example: reading -350 with limit 300 gives
                                            ' 50.
                                            intConsumoSCResto = CInt(Math.Abs(adblConsumoLido) - limRural)
                                        End If
                                        intConsumoSCEEsubsidiado = limRural
                                        ' The absolute reading is passed in place of aux.
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, limRural, limRural + 1, intConsumoSCEEsubsidiado, _
                                                        intConsumoSCResto, 0, 0, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, Math.Abs(adblConsumoLido), _
                                                        primeiraCondicao, 0, 0)
                                    Else
                                        ' Below the rural limit the whole total is subsidised.
                                        intConsumoSCEEsubsidiado = IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes)
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, intConsumoSCEEsubsidiado, 0, intConsumoSCEEsubsidiado, 0, _
                                                        0, 0, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                    End If

                                Else

                                    If dblConsumoTotalMes >= limRural Then
                                        intConsumoSCEEsubsidiado = limRural
                                        If strNovoCalculo = "S" Then
                                            intConsumoSCResto = CInt(adblIrriganteFat + Math.Abs(adblConsumoFat) - limRural)
                                        Else
                                            ' Example: billed 350 with rural limit 300 gives rest
                                            ' 50 and subsidised 300.
                                            intConsumoSCResto = CInt(Math.Abs(adblConsumoFat) - limRural)
                                        End If
                                        ' The billed quantity is passed in place of aux.
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, limRural, limRural + 1, intConsumoSCEEsubsidiado, _
                                                        intConsumoSCResto, 0, 0, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, adblConsumoFat, _
                                                        primeiraCondicao, 0, 0)
                                    Else
                                        Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                        CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, aux, 0, _
                                                        dblQtdeConsumo, limResidencial, alngMatricula, _
                                                        dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                    End If

                                End If

                            ElseIf Left(astrClasse, 2) = "62" Then

                                ' Classes starting with 62 take the whole total as subsidised when
                                ' primeiraCondicao is False.
                                If primeiraCondicao = False Then

                                    intConsumoSCEEsubsidiado = IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes < adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes)
                                    Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, intConsumoSCEEsubsidiado, 0, intConsumoSCEEsubsidiado, 0, 0, 0, alngMatricula, _
                                                    dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                Else
                                    Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, aux, 0, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                    dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                End If
                            Else
                                If primeiraCondicao = False Then
                                    ' This test uses "greater than" and so picks the smaller of
                                    ' total and reading, where the other branches pick the larger.
                                    intConsumoSCEEsubsidiado = IIf(aintMicroGeracao = 1 Or bSomarIrriganteConsumo = True, IIf(dblConsumoTotalMes > adblConsumoLido, adblConsumoLido, dblConsumoTotalMes), dblConsumoTotalMes)
                                    Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, intConsumoSCEEsubsidiado, 0, intConsumoSCEEsubsidiado, 0, 0, 0, alngMatricula, _
                                                    dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                Else
                                    Call BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, aux, 0, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                    dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, dblVLrTariffConsSubv, 9999, primeiraCondicao, 0, 0)
                                End If
                            End If
                            ' This band's limit becomes the lower bound of the next band.
                            dblConsumoHorario = dblQtdeConsumo

                        Else

                            ' States other than SP and SC use BaseCalculo with False as the last
                            ' argument.
                            If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                If (dblQtdeConsumo >= limResidencial And dblConsumoHorario < limResidencial) Then
                                    ' Same split at limResidencial as in the SC path, with the
                                    ' same clamping of a negative rest.
                                    intConsumoSCResto = CInt(aux - (limResidencial - dblConsumoHorario))
                                    If intConsumoSCResto < 0 Then intConsumoSCResto = 0
                                    intConsumoSCEEsubsidiado = CInt(aux - intConsumoSCResto)
                                    ' The split at limResidencial uses the same numbers as in SC.
                                    ' Aux 100 crossing at 70 gives 70 subsidised and 30 rest.
                                    Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                            CAPTURA_Bandeira - ldblIrrigante, limResidencial, limResidencial + 1, _
                                            intConsumoSCEEsubsidiado, intConsumoSCResto, 0, 0, alngMatricula, _
                                            dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)
                                Else
                                    ' Outside the crossing band, the band total is passed in the
                                    ' quantity position.
                                    Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                               CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, _
                                                dblTotalSemDesconto, 0, dblQtdeConsumo, limResidencial, alngMatricula, _
                                                dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)
                                End If

                            ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then

                                If dblConsumoTotalMes >= limResidencial Then
                                    ' No step on this path sets intConsumoSCResto for a class
                                    ' ending in 1, so 0 is passed.
                                    Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                           CAPTURA_Bandeira - ldblIrrigante, limResidencial, limResidencial + 1, _
                                            dblTotalSemDesconto, intConsumoSCResto, 0, 0, alngMatricula, _
                                            dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)
                                Else
                                    Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                           CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, _
                                            dblTotalSemDesconto, 0, 0, 0, alngMatricula, _
                                            dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)
                                End If

                            ElseIf Left(astrClasse, 1) = "5" Then

                                If dblConsumoTotalMes >= limRural Then
                                    ' Example: total 260 with rural limit 200 gives rest 60.
                                    intConsumoSCResto = CInt(dblConsumoTotalMes - limRural)
                                    intConsumoSCEEsubsidiado = limRural
                                    Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                            CAPTURA_Bandeira - ldblIrrigante, limRural, limRural + 1, _
                                            intConsumoSCEEsubsidiado, intConsumoSCResto, 0, 0, alngMatricula, _
                                            dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)
                                Else
                                    Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, astrIERural, ldblVlrTUSD, _
                                            CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, _
                                             dblTotalSemDesconto, 0, 0, 0, alngMatricula, _
                                             dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)
                                End If

                            Else
                                ' Every other class passes the band total with no split.
                                Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, _
                                                    CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, _
                                                    dblTotalSemDesconto, 0, 0, 0, alngMatricula, _
                                                    dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)

                            End If
                            ' This band's limit becomes the lower bound of the next band.
                            dblConsumoHorario = dblQtdeConsumo

                        End If

                        ' Only "N" enables the surcharge. Any other value skips both the
                        ' calculation and its item.
                        If astrIsentoReativo = "N" Then
                            strInfo016 = String.Empty
                            '
                            If dblQtdReversoMes = 0 Then

                                ' The surcharge applies only on the band where the credit ran out
                                ' and only for a factor below 0.92. Nothing for a Double is 0, so
                                ' the inner test keeps the division away from zero. Example:
                                ' factor 0.80, aux 100, TUSD 0.40 gives 40.00 x 0.15 = 6.00.
                                If adblFatorPotencia < 0.92 Then
                                    If adblFatorPotencia <> Nothing Then
                                        dblAjuste16 = Truncate(aux * ldblVlrTUSD, 2)
                                        dblConsumoReativo = ((0.92 / adblFatorPotencia) - 1)
                                        dblAjuste17 = Truncate(dblAjuste16 * dblConsumoReativo, 2)

                                        ' The note shows the TUSD amount and the factor with five
                                        ' decimals.
                                        strInfo016 = "( " & dblAjuste16 & " x " & Format(dblConsumoReativo, "#,#####0.00000") & " ) "

                                        ' The surcharge amount is passed in the position where
                                        ' other calls pass the band value.
                                        Call BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", ldblVlrTUSD, CAPTURA_Bandeira - ldblIrrigante, dblConsumoTotalMes, 0, dblAjuste17, 0, 0, 0, alngMatricula, _
                                                    dblTotalSemDesconto, dblTotalCusto, doubleValorSubvTar, 0, aux, False)

                                        ' The reactive amount enters the invoice total here and is
                                        ' not added again in the rounding near the end of the
                                        ' band.
                                        doubleTotalNota = Truncate(doubleTotalNota + dblAjuste17, 2)
                                    End If
                                End If
                            End If
                        End If

                        '
                        If shrCustoConexao = 1 Then
                            ' Connection-cost minimum. When the reading is below the billed
                            ' quantity, the discount is the shortfall to the limit at TUSD: limit
                            ' 50, read 40 gives 10 x 0.40 = 4.00. Otherwise the whole band total
                            ' is used.
                            If aintgrupo_gd = 2 Then
                                If adblConsumoLido < adblConsumoFat Then
                                    aux0 = dblLimiteCustoConexao - adblConsumoLido
                                    Desconto4240 = Truncate(aux0 * ldblVlrTUSD, 2)
                                    ' Desconto4240_b is set only on the shortfall path. Otherwise
                                    ' it keeps an earlier value, or 0.
                                    Desconto4240_b = Desconto4240
                                Else
                                    ' Without a shortfall, the whole band total is the
                                    ' connection-cost value.
                                    Desconto4240 = dblTotalSemDesconto
                                    aux0 = aux
                                End If

                                ' Both lines carry the reading, with code suffix 8 and shrCont.
                                AdicionaGridItem("03020100" & "8" & shrCont, adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("03021100" & "8" & shrCont, adblConsumoLido, "", "N", "N")

                            Else
                                If adblConsumoLido < adblConsumoFat Then
                                    aux0 = dblLimiteCustoConexao - adblConsumoLido
                                    Desconto4240 = Truncate(aux0 * ldblVlrTUSD, 2)
                                    Desconto4240_b = Desconto4240
                                Else
                                    Desconto4240 = dblTotalSemDesconto
                                    aux0 = aux
                                End If

                                AdicionaGridItem("03020100" & "8" & shrCont, adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("03021100" & "8" & shrCont, adblConsumoLido, "", "N", "N")
                            End If

                            If aintgrupo_gd = 2 Then

                                ' Group 2 adds no TUSD connection-cost line, only the flag line.
                                If CAPTURA_Bandeira > 0 Then
                                    ' The line shows Desconto4240 with aux0 times the flag rate as
                                    ' its note.
                                    AdicionaGridItem("03021200" & "8" & shrCont, Desconto4240, "( " & aux0 & " x " & Format(CAPTURA_Bandeira, "#,#####0.00000") & " )", "N", "N")
                                End If
                                AdicionaGridItem("03030100" & "9" & shrCont, adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("03040100" & "9" & shrCont, adblConsumoLido, "", "N", "N")
                            Else
                                ' A reading of 0 gives a zero connection-cost quantity, so no TUSD
                                ' line is added.
                                If adblCustoConexao > 0 Then
                                    AdicionaGridItem("03020200" & "8" & shrCont, Desconto4240, "( " & aux0 & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & " )", "N", "N")
                                End If

                                If CAPTURA_Bandeira > 0 Then
                                    AdicionaGridItem("03021200" & "8" & shrCont, Desconto4240, "( " & aux0 & " x " & Format(CAPTURA_Bandeira, "#,#####0.00000") & " )", "N", "N")
                                End If
                                AdicionaGridItem("03030100" & "9" & shrCont, adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("03040100" & "9" & shrCont, adblConsumoLido, "", "N", "N")
                            End If

                        End If

                        ' Period codes 01, 02 and 03 follow Tipo_Ponta1. Any value other than 1 or
                        ' 2 falls to code 03.
                        If aintTarifaBranca = 1 Then
                            ' Each period adds two lines carrying aux, with period digits 01, 02
                            ' or 03 in the code.
                            If Tipo_Ponta1 = 1 Then
                                AdicionaGridItem("030201019" & shrCont, aux, "", "N", "N")
                                AdicionaGridItem("030211019" & shrCont, aux, "", "N", "N")
                            ElseIf Tipo_Ponta1 = 2 Then
                                AdicionaGridItem("030201029" & shrCont, aux, "", "N", "N")
                                AdicionaGridItem("030211029" & shrCont, aux, "", "N", "N")
                            Else
                                AdicionaGridItem("030201039" & shrCont, aux, "", "N", "N")
                                AdicionaGridItem("030211039" & shrCont, aux, "", "N", "N")
                            End If
                        Else
                            ' The setting defaults to "S". With "S" and a zero remainder the band
                            ' quantity aux is shown; otherwise the remainder is shown.
                            If GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "") = "S" And dblConsumoSaldoNPonta = 0 Then
                                ' GetConfig is read on every band, and VB's And evaluates both
                                ' sides.
                                AdicionaGridItem("030201009" & shrCont, aux, "", "N", "N")
                            Else
                                AdicionaGridItem("030201009" & shrCont, dblConsumoSaldoNPonta, "", "N", "N")
                            End If
                        End If

                        ' MG on tarifa branca reports aux and the billed reverse kWh, coded by
                        ' period.
                        If aintMicroGeracao = 1 And aintTarifaBranca = 1 Then
                            If Tipo_Ponta1 = 1 Then
                                AdicionaGridItem("030303007" & shrCont, aux, "", "N", "N")
                                AdicionaGridItem("030403007" & shrCont, adblReversokWhFat, "", "N", "N")
                            ElseIf Tipo_Ponta1 = 2 Then
                                AdicionaGridItem("030303008" & shrCont, aux, "", "N", "N")
                                AdicionaGridItem("030403008" & shrCont, adblReversokWhFat, "", "N", "N")
                            ElseIf Tipo_Ponta1 = 3 Then
                                AdicionaGridItem("030303009" & shrCont, aux, "", "N", "N")
                                AdicionaGridItem("030403009" & shrCont, adblReversokWhFat, "", "N", "N")
                            End If
                        ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then
                            If shrCustoConexao = 0 Then
                                If aintgrupo_gd = 2 Then
                                    ' Group 2 reports the credited quantity in all four lines. The
                                    ' fixed 0315010090 line carries the group number.
                                    AdicionaGridItem("030301009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("030401009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("031301009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("031401009" & shrCont, adblAuxConsumoFP_b, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        itens = 0
                                        ' The code ends in a fixed 90, not in shrCont, so each
                                        ' band reaching here adds the same code again.
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & shrCont, adblConsumoLido, "", "N", "N")
                                Else
                                    ' Other groups report the reading in the 0303 and 0304 lines
                                    ' and the credited quantity in the 0313 and 0314 lines.
                                    AdicionaGridItem("030301009" & shrCont, adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("030401009" & shrCont, adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("031301009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("031401009" & shrCont, adblAuxConsumoFP_b, "", "N", "N")
                                    AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    AdicionaGridItem("030201008" & shrCont, adblConsumoLido, "", "N", "N")
                                End If
                            Else
                                ' The connection-cost case adds the same lines as the case without
                                ' it.
                                If aintgrupo_gd = 2 Then
                                    AdicionaGridItem("030301009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("030401009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("031301009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("031401009" & shrCont, adblAuxConsumoFP_b, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        itens = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & shrCont, adblConsumoLido, "", "N", "N")
                                Else
                                    AdicionaGridItem("030301009" & shrCont, adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("030401009" & shrCont, adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("031301009" & shrCont, adblAuxConsumoFP, "", "N", "N")
                                    AdicionaGridItem("031401009" & shrCont, adblAuxConsumoFP_b, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        itens = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & shrCont, adblConsumoLido, "", "N", "N")
                                End If
                            End If
                        End If

                        ' True unless both reverse quantities are negative.
                        If adblReversokWhFat >= 0 Or adblReversokWh >= 0 Then
                            If aintMicroGeracao = 1 And aintTarifaBranca = 1 Then

                                If Tipo_Ponta1 = 1 Then
                                    ' Each period line shows the reading times the TE or TUSD_FP
                                    ' rate.
                                    AdicionaGridItem("030303017" & shrCont, ValorCustoConexaoN, "( " & adblConsumoLido & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403017" & shrCont, ValorCustoConexaoN2, "( " & adblConsumoLido & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                ElseIf Tipo_Ponta1 = 2 Then
                                    AdicionaGridItem("030303018" & shrCont, ValorCustoConexaoN, "( " & adblConsumoLido & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403018" & shrCont, ValorCustoConexaoN2, "( " & adblConsumoLido & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                ElseIf Tipo_Ponta1 = 3 Then
                                    AdicionaGridItem("030303019" & shrCont, ValorCustoConexaoN, "( " & adblConsumoLido & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403019" & shrCont, ValorCustoConexaoN2, "( " & adblConsumoLido & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                End If
                            ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then
                                If shrCustoConexao = 0 Then
                                    If aintgrupo_gd = 2 Then
                                        ' This value is not truncated. For example, 300 kWh at
                                        ' 0.40000 gives 120.
                                        ValorCustoConexaoN3 = adblConsumoFat * ldblVlrTUSD
                                        AdicionaGridItem("0302020079", ValorCustoConexaoN3, "( " & adblConsumoFat & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & " ) ", "S", "S")

                                        ' Each line is added only when its quantity is positive.
                                        ' The GD II notes show the rate after any discount factor
                                        ' was applied in this band.
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("030302009" & shrCont, ValorCustoConexaoN, "( " & adblAuxConsumoFP & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("030402009" & shrCont, ValorCustoConexaoN2, "( " & adblAuxConsumoFP & " x " & Format(idblTarifaSCEE_GDII_te, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("031302009" & shrCont, Desconto5589, "( " & adblAuxConsumoFP & " x " & Format(idblTarifaSCEE_GDII_tusd, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP_b > 0 Then AdicionaGridItem("031402009" & shrCont, Desconto5589_B, "( " & adblAuxConsumoFP_b & " x " & Format(idblTarifaSCEE_GDII_te, "#,#####0.00000") & " ) ", "S", "S")
                                    Else
                                        ' Other groups show the reading for the connection values
                                        ' and the credited quantity for the discounts.
                                        If adblConsumoLido > 0 Then AdicionaGridItem("030302009" & shrCont, ValorCustoConexaoN, "( " & adblConsumoLido & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblConsumoLido > 0 Then AdicionaGridItem("030402009" & shrCont, ValorCustoConexaoN2, "( " & adblConsumoLido & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("031302009" & shrCont, Desconto5589, "( " & adblAuxConsumoFP & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP_b > 0 Then AdicionaGridItem("031402009" & shrCont, Desconto5589_B, "( " & adblAuxConsumoFP_b & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                    End If
                                Else
                                    If aintgrupo_gd = 2 Then
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("030302009" & shrCont, ValorCustoConexaoN, "( " & adblAuxConsumoFP & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("030402009" & shrCont, ValorCustoConexaoN2, "( " & adblAuxConsumoFP & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                        ' The group-2 netting made the discounts positive, so
                                        ' multiplying by -1 shows them negative again. Within the
                                        ' limit they were not recomputed in this band, so they
                                        ' hold an earlier band's value, or 0.
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("031302009" & shrCont, Desconto5589 * -1, "( " & adblAuxConsumoFP & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP_b > 0 Then AdicionaGridItem("031402009" & shrCont, Desconto5589_B * -1, "( " & adblAuxConsumoFP_b & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                    Else
                                        If adblConsumoLido > 0 Then AdicionaGridItem("030302009" & shrCont, ValorCustoConexaoN, "( " & adblConsumoLido & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblConsumoLido > 0 Then AdicionaGridItem("030402009" & shrCont, ValorCustoConexaoN2, "( " & adblConsumoLido & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP > 0 Then AdicionaGridItem("031302009" & shrCont, Desconto5589, "( " & adblAuxConsumoFP & " x " & Format(ldblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                                        If adblAuxConsumoFP_b > 0 Then AdicionaGridItem("031402009" & shrCont, Desconto5589_B, "( " & adblAuxConsumoFP_b & " x " & Format(ldblVlrTUSD_FP, "#,#####0.00000") & " ) ", "S", "S")
                                    End If
                                End If
                            End If

                            ' Connection-cost lines follow the shortfall computed above.
                            If adblCustoConexao > 0 Then
                                If aintgrupo_gd = 2 Then
                                    AdicionaGridItem("030701009" & shrCont, ValorCustoConexaoN3, "( " & adblCustoConexao & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & " ) ", "S", "S")
                                    ' Group 2 also adds a line with the fixed code 0302020079
                                    ' carrying the shortfall value.
                                    AdicionaGridItem("0302020079", Desconto4240_b, "( " & aux0 & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & " ) ", "S", "S")
                                Else
                                    ' Other groups add the line only when a shortfall was
                                    ' computed.
                                    If Desconto4240_b > 0 Then AdicionaGridItem("030701009" & shrCont, Desconto4240_b, "( " & aux0 & " x " & Format(ldblVlrTUSD, "#,#####0.00000") & " ) ", "S", "S")
                                End If
                            End If

                            ' Period lines are considered at period 3, or 0 when tarifa branca is
                            ' off.
                            If Tipo_Ponta1 = 3 Or Tipo_Ponta1 = 0 Then
                                If dblBrancaTUSDPonta > 0 Then
                                    AdicionaGridItem("030502017" & shrCont, dblBrancaTUSDPonta, strLinha, "N", "N")
                                    AdicionaGridItem("030602007" & shrCont, dblBrancaTEPonta, strLinha06, "N", "N")
                                End If
                                If dblBrancaTUSDInterm > 0 Then
                                    AdicionaGridItem("030502018" & shrCont, dblBrancaTUSDInterm, strLinhaImposto, "N", "N")
                                    AdicionaGridItem("030602008" & shrCont, dblBrancaTEInterm, strLinha99, "N", "N")
                                End If
                                If dblBrancaTUSDFora > 0 Then
                                    ' The off-peak pair is skipped when a connection cost applies.
                                    If shrCustoConexao = 0 Then
                                        AdicionaGridItem("030502019" & shrCont, dblBrancaTUSDFora, strLinha05, "N", "N")
                                        AdicionaGridItem("030602009" & shrCont, dblBrancaTEFora, strLinha100, "N", "N")
                                    End If
                                End If
                            End If

                            ' The TUSD total line is added on every band of this path, even when
                            ' the value is 0.
                            AdicionaGridItem("030202009" & shrCont, dblTotalSemDesconto, strObsTUSD, "N", "N")
                            If dblTotalCusto > 0 Then AdicionaGridItem("030212009" & shrCont, dblTotalCusto, strObs, "S", "S")
                            If dblAjusteTE > 0 Then AdicionaGridItem("030412009" & shrCont, dblAjusteTE, "( " & adblReversokWhFat & " x " & Format(ldblVlrTE_FP, "#,#####0.00000") & " ) ", "S", "S")

                            ' Reached only when the connection-cost quantity exceeds the band
                            ' quantity. Example: aux0 50 at TUSD 0.40 is 20.00, minus 12.00 of
                            ' connection values, plus 0.87 of flag cost gives 8.87. The line is
                            ' added only when the difference is positive.
                            If aux0 > aux Then
                                dblDiferencaCustoConexao = Arredondar(Truncate(aux0 * ldblVlrTUSD, 2) - (ValorCustoConexaoN + ValorCustoConexaoN2) + (Truncate(aux0 * CAPTURA_Bandeira, 2) - dblAjusteTE), 2)
                                If dblDiferencaCustoConexao > 0 Then AdicionaGridItem("0302020994", dblDiferencaCustoConexao, "", "N", "N")
                            End If
                        Else
                            ' When both reverse quantities are negative, the two lines are added
                            ' with "S" flags.
                            AdicionaGridItem("030202009" & shrCont, dblTotalSemDesconto, strObsTUSD, "S", "S")
                            If dblTotalCusto > 0 Then AdicionaGridItem("030212009" & shrCont, dblTotalCusto, strObs, "S", "S")
                        End If

                        ' Irrigation lines are added when the irrigation base is positive: read
                        ' and billed irrigation quantities, then the totals.
                        If dblBaseICMIrr > 0 Then
                            AdicionaGridItem("0302990053", adblIrriganteLid, "", "N", "N")
                            AdicionaGridItem("0302990054", adblIrriganteFat, "", "N", "N")
                            If dblTotalSemDesconto > 0 Then AdicionaGridItem("030202008" & shrCont, dblTotalSemDesconto, strObs_Irr, "S", "S")
                            If dblBaseICMIrr > 0 Then AdicionaGridItem("9070000009", dblBaseICMIrr, strInfo, "S", "N")
                            If dblDescontoIrrigante > 0 Then AdicionaGridItem("9070000008", dblDescontoIrrigante, str016, "S", "N")
                        End If

                        If astrIsentoReativo = "N" Then
                            '
                            If dblAjuste17 > 0 Then
                                ' Added only when the surcharge computed above is positive.
                                AdicionaGridItem("0302020012", dblAjuste17, strInfo016, "S", "S")
                            End If
                        End If
                        '
                        AdicionaGridItem(strNumTarifa, ldblVlrTUSD, "", "N", "N")
                        '
                        If stringLocalProjeto.ToUpper = "API" Then
                            ' The code is the flag digit, "0" and the tariff number from its third
                            ' character on. Example: flag 2 with "01B1011101" gives "20B1011101".
                            ' A flag of 10 or more makes the code longer.
                            AdicionaGridItem(Format(integerBanderiaVigente, "0") & "0" & Mid(strNumTarifa, 3), CAPTURA_Bandeira, "", "N", "N")
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            ' The FORM path builds the same code from the form's flag.
                            AdicionaGridItem(Format(Me.frmVerifContaGBNovo.iintBanderiaVigente, "0") & "0" & Mid(strNumTarifa, 3), CAPTURA_Bandeira, "", "N", "N")
                        End If

                        ' The TE item code always ends in 1201, while ldblVlrTE follows the period
                        ' chosen above.
                        AdicionaGridItem(Left(strNumTarifa, 6) & "1201", ldblVlrTE, "", "N", "N")
                        ' Reports the TUSD_FP rate under its 1301 number.
                        AdicionaGridItem(Left(strNumTarifa, 6) & "1301", ldblVlrTUSD_FP, "", "N", "N")

                        If stringLocalProjeto.ToUpper = "API" Then
                            ' Mid(Left(s, 6), 3) keeps characters 3 to 6. Example: "01B1011101"
                            ' gives "B101", so the code is "20B1011301".
                            AdicionaGridItem(Format(integerBanderiaVigente, "0") & "0" & Mid(Left(strNumTarifa, 6), 3) & "1301", ldblVlrTE_FP, "", "N", "N")
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            ' The FORM path builds the same code from the form's flag.
                            AdicionaGridItem(Format(Me.frmVerifContaGBNovo.iintBanderiaVigente, "0") & "0" & Mid(Left(strNumTarifa, 6), 3) & "1301", ldblVlrTE_FP, "", "N", "N")
                        End If

                        'Arredonda o total da nota para exibição
                        '
                        doubleTotalNota = Arredondar(doubleTotalNota + dblTotalSemDesconto + dblTotalCusto + dblBaseICMIrr - dblDescontoIrrigante, 2)

                        ' Only aintTarifaBranca = 0 advances shrCont. Other values reuse the same
                        ' suffix, and the period digit in the item code tells the period lines
                        ' apart. Tipo_Ponta1 only advances when aintTarifaBranca is 1, so any
                        ' other value takes the Else below with Tipo_Ponta1 still 0.
                        If aintTarifaBranca = 0 Then
                            ' shrCont is appended to item codes, so from 10 on the codes are one
                            ' character longer.
                            shrCont = shrCont + 1
                        Else
                            ' After the third period the band limit becomes the next lower bound
                            ' and aux is cleared. Before that, the lower bound goes back to 0, so
                            ' each time-of-use period is measured from zero.
                            If Tipo_Ponta1 = 3 Then
                                dblConsumoHorario = dblQtdeConsumo
                                aux = 0
                            Else
                                dblConsumoHorario = 0
                            End If
                        End If

                        ' The CIP base adds each band's total and is not cleared by this method.
                        doubleTotalValorBaseCip += dblTotalSemDesconto
                    End If

                Next 'FIM CICLO
                '

                If gstrEmpresa_UF = "SC" Then
                    ' The subsidy total is rounded once, here. Its flag is "S" only when it is not
                    ' zero.
                    AdicionaGridItem("0302020410", Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"), "N")
                    ' In SC the base is the sum of both tax-base accumulators. Other states use
                    ' only the first.
                    dblBaseICMSSC = Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                    AdicionaGridItem("0302020035", dblBaseICMSSC, "", "N", "N") 'PISCOFINS
                Else
                    dblBaseICMSSC = Arredondar(doubleTotalBICMS, 2)
                    AdicionaGridItem("0302020035", dblBaseICMSSC, "", "N", "N") 'PISCOFINS
                End If

                ' Only these exact class codes get the subsidy item, and only in SC.
                If astrClasse = "9102" Or astrClasse = "9104" _
                   Or astrClasse = "9105" Or astrClasse = "9106" _
                   Or astrClasse = "5100" Or astrClasse = "7200" Then

                    If gstrEmpresa_UF = "SC" Then
                        ' doubleValorSubvTar was set to 0 at the start, so it holds only what this
                        ' call's band calculations left in it.
                        AdicionaGridItem("0302020999", doubleValorSubvTar, "", "S", "S")
                    End If
                    '
                End If

            End If

        Catch excProc As Exception
            ' Throw with no argument keeps the original stack trace.
            Throw
        End Try
    End Sub

End Class
