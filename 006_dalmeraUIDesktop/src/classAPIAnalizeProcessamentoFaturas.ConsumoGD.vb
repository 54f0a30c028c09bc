' Bills one reading's consumption band by band and writes each charge, credit and base as a coded
' line through AdicionaGridItem. A single repositorioTarifa query returns the band rows, with the
' number range picked by class and white-tariff flag. For each row the method reads prorated
' tariffs through TarifaProporcional and TarifaProporcionalBandeiraNova, cuts the remaining kWh at
' the row's limit, and works out availability kWh and generation credits. It then hands the band
' to BaseCalculo_SP, BaseCalculo_SC or BaseCalculo according to gstrEmpresa_UF. Locals such as
' dblParcela, intParcela3 and dblConsumoAcumTarBranca carry state from row to row, so row order
' matters, while class members such as doubleTotalNota, doubleTotalValorBaseCip and ldblVlrSubvTot
' collect totals. The flag number, flag date and kWh limits come from class members when
' stringLocalProjeto is "API" and from frmVerifContaGBNovo when it is "FORM".
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Bills one consumption reading band by band against the tariff rows picked by class and
    ''' white-tariff flag, and adds every charge, credit and tax-base line to the invoice grid.
    ''' adblReversokWhFat is the only ByRef parameter: on the GD II path it returns the kWh that
    ''' BuscaValorCompensacaoGDII compensated. Parameters such as adblConsumoLido and
    ''' adblCustoConexao are overwritten inside the loop, so later rows see the changed values, not
    ''' the caller's.
    ''' </summary>
    Public Sub CalcConsumoQuebradoGD(
        ByVal adblConsumoLidoReal As Double,
        ByVal adblConsumoLido As Double,
        ByVal adblConsumoFat As Double,
        ByVal astrClasse As String,
        ByVal astrUf As String,
        ByVal astrIERural As String,
        ByVal dataLeituraAnterior As Date,
        ByVal dataLeituraAtual As Date,
        ByVal adblFatorPotencia As Double,
        ByVal astrIsentoICMS As String,
        ByVal adblReversokWh As Double,
        ByRef adblReversokWhFat As Double,
        ByVal adblReversokWhRes As Double,
        ByVal adblReversokWhRecebido As Double,
        ByVal astrIsentoReativo As String,
        ByVal adblIrriganteLid As Double,
        ByVal adblIrriganteFat As Double,
        ByVal alngMatricula As Integer,
        ByVal aintMicroGeracao As Short,
        ByVal aintMicroGeracaoDistribuida As Short,
        ByVal adblCustoConexao As Double,
        ByVal aintTarifaBranca As Short,
        ByVal adblBrancakWhP As Double,
        ByVal adblBrancakWhI As Double,
        ByVal adblBrancakWhFP As Double,
        ByVal ablQtdReversoMesAnt As Double,
        ByVal astrFase As String,
        ByVal aintgrupo_gd As Integer,
        ByVal lintIrriganteAquicultor As Integer,
        Optional ByVal aboolMicroGeracaoConvenioSefaz As Boolean = True,
        Optional ByVal aboolMicroGeracaoDistribuida As Boolean = False
    )
        Dim strDescBaseICMS As String
        Dim strDescTUSD As String
        Dim strComposicaoReativo As String

        ' kWh billed in the current band. Branches that skip its assignment leave the previous
        ' row's value, and that value still feeds the running total and the base-calculation
        ' calls.
        Dim dblConsumoC As Double
        ' Availability kWh behind the connection-cost lines. It is not reset per row, and the
        ' subtotal check near the end of the row compares it with the band kWh.
        Dim dblVlrCustoCon As Double
        ' TE base of the band, kWh × applied tariff. The GD II step adds availability totals to it
        ' and takes credits off it before it reaches the note total, the CIP base and the grid.
        Dim dblValorBaseTUSDPTE As Double
        ' Flag amount of the band, kWh × flag tariff. A positive value is what adds the TUSD grid
        ' lines.
        Dim dblValorBaseTUSDP As Double
        ' Off-peak compensated kWh under the white tariff, made positive before it is priced.
        Dim dblConsumokWhCompensado As Double
        ' Running sums of dblVlrTotalTE and dblVlrTotalTUSD over last bands. Only BaseCalculo_SP
        ' receives them.
        Dim dblValorBaseICMSP As Double
        Dim dblValorBaseTUSD As Double
        Dim dblValorComplemento As Double
        Dim dblVlrTarEnerBand As Double
        Dim ldblValorTEGD As Double
        ' Availability amount, set only when the reading is below the billed kWh. It is not reset
        ' per row, goes to BaseCalculo_SP and is printed in the connection-cost lines.
        Dim ldblValorCustoConDE As Double
        ' Money for the row's availability or compensated kWh. Only the generation branch sets
        ' these and nothing resets them per row, so a row that skips that branch keeps the
        ' previous row's amounts.
        Dim dblVlrTotalTE As Double
        Dim dblVlrTotalTUSD As Double
        ' Credit amounts for the compensated kWh. They are built negative, and the GD II step
        ' turns them positive before they are taken off the TE base.
        Dim dblTotalNovaTar As Double
        Dim dblTotalNovaTarP As Double
        Dim dblVlrTotalTEP As Double
        Dim dblVlrTotalTUSDP As Double
        Dim dblConsumoR50 As Double
        ' Time-of-use compensation totals per post: Fat for peak, Int for intermediate, FP for
        ' off-peak. Nothing resets them, so the peak and intermediate pairs from earlier rows are
        ' still set when the off-peak row emits all three.
        Dim dblVlrTotalTEFat As Double
        Dim dblVlrTotalTUSDFat As Double
        Dim dblVlrTotalTEInt As Double
        Dim dblVlrTotalTUSDInt As Double
        Dim dblVlrTotalTEFP As Double
        Dim dblVlrTotalTUSDFP As Double
        ' Credit kWh left after off-peak and intermediate, credit left after off-peak, and the
        ' off-peak kWh. They are computed on the last band of a peak or conventional row and read
        ' by the later posts.
        Dim dblConsPIntFat As Double
        Dim dblConsForaPontaFat As Double
        Dim dblConsumoFatorado As Double
        Dim ldblBICMSF12 As Double
        Dim ldblBICMSF1 As Double
        ' White-tariff sums of TE base and flag amount over last bands. Only the -1 branch of the
        ' SP call passes them on.
        Dim ldblConsTarIP As Double
        Dim ldblTarBran As Double
        ' Reactive surcharge amount. The grid line near the end of the row is added whenever this
        ' is positive.
        Dim dblVlrComplReativo As Double
        ' Flag tariff per kWh for the row, after the class reductions and the /1000. The flag
        ' amounts and TUSD descriptions use it as their rate.
        Dim dblVlrTarEnergAnter As Double
        Dim strDescTUSDAnterior As String
        ' Per-kWh tariff of the row's 12xx post (1201, 1202 or 1203). It is the first factor in
        ' every compensation and availability pair.
        Dim dblVlrTarTusdAnter As Double
        ' White-tariff post already reached: 0 for none, then 1, 2 and 3. Locals start at 0 on
        ' each call and nothing resets this one inside the loop, so the post can only move
        ' forward.
        Dim intParcela3 As Integer
        ' kWh above the residential or rural limit. It carries from row to row, and later rows
        ' that subtract it see an earlier row's value.
        Dim intConsumoAcumTusdPTE As Integer
        ' Residential and rural kWh limits, re-read on every row. Any stringLocalProjeto other
        ' than "API" or "FORM" leaves both at 0.
        Dim lngLimRes As Integer
        Dim lngLimRur As Integer
        ' Range fragment for the tariff query. No branch sets it for some classes, and it then
        ' stays Nothing.
        Dim strNum As String
        ' Availability or GD consumption amount. It is printed in the GD II connection-cost line,
        ' so its last assignment in the row is the one shown.
        Dim ldblValorTEGDOld As Double

        Dim strComposicaoTE As String
        Dim strComposicaoTUSD As String
        Dim strComposicao As String = ""
        Dim strComposicao1 As String = ""
        Dim strComposicao3 As String = ""
        Dim strComposicao2 As String = ""
        Dim strComposicao4 As String = ""
        Dim strComposicao5 As String = ""

        ' Upper kWh limit of the previous band, which is also the lower edge of the current one.
        ' It starts at 0 and advances after each band's base calculation, and white-tariff posts 1
        ' and 2 send it back to 0.
        Dim dblParcela As Double
        ' Upper kWh limit of the current row. A DBNull or non-numeric LIMITKWH reads as 0.
        Dim dblLimiteParc As Double
        Dim dblConsumoNovo As Double
        ' kWh still to bill. It starts as the caller's billed kWh made positive and loses each
        ' full band's size. It drops to 0 at the last band and is reloaded for each white-tariff
        ' post.
        Dim dblConsumoFat As Double
        ' Sum of dblConsumoC over billed rows. The SC and other-state branches compare it with the
        ' residential and rural limits.
        Dim dblConsumoAcumTarBranca As Double
        Dim dblTarifaSemDesconto As Double
        Dim dblValorBaseICMS As Double
        Dim dblValorCustoCon As Double
        Dim dblTarIP As Double
        Dim dblTarIP_Original As Double
        Dim iintMicroGeracao As Integer
        Dim dblFatorLido As Double
        Dim dblLimRural As Double
        Dim dblFatorPotencia As Double
        Dim dblVlrReativo As Double
        Dim intItem As Short
        Dim aintBaseICMS_Liga As Short
        Dim strTarifa As String
        Dim dblVlrTarEnergAtual As Double
        Dim dblVlrTarTusdP As Double
        Dim dblVlrTarEnergBand As Double
        Dim dblVlrTarEnergBandN8 As Double
        Dim dblVlrTE As Double
        ' Per-band SC subsidy, reused later in the row for the GD II difference B − A.
        Dim ldblValorSubvGD As Double
        ' Conventional flag tariff per kWh. The SC subsidy compares it with the applied tariff.
        Dim ldblTarEnergConvBand As Double
        ' SCEE TE and TUSD rates per kWh, read only for GD II in SC.
        Dim dblVlrTEGNova As Double
        Dim dblVlrTUSDGNova As Double
        Dim desconto_agua_esgoto_sane As Double
        ' Positive remainder of the availability charge over the band's totals, added as its own
        ' line.
        Dim dblSubTotalMicro As Double
        ' kWh at or below the limit, passed to the base-calculation calls. CInt rounds the Double
        ' inputs to the nearest integer, with halves going to even.
        Dim iintDescontoLimite As Integer
        Dim adblValoresTarifa(2) As Double
        Dim ldblVlrBaseNormalICMS As Double
        ' Declared As Object, so Count and the For Each over it are resolved at run time.
        Dim dtTestTrueDown As Object

        ' aobjTarifa only holds the query filter, and aobjRepTarifa runs the single Select_7
        ' query. Both live for this call only.
        Dim aobjTarifa As New entidadeTarifa
        Dim aobjRepTarifa As New repositorioTarifa

        'tarifas de gd-sp
        Dim dblTusdNovoGS As Double = CType(idblTarifaSCEE_GDII_tusd, Double)
        ' Both GD II rates are copied from the fields at entry and scaled in place further down.
        Dim dblTeNovoGS As Double = CType(idblTarifaSCEE_GDII_te, Double)

        ' Any exception ends the method and is rethrown to the caller. Grid lines added before it
        ' stay on the invoice.
        Try

            ' Only these totals are reset per call. doubleTotalNota and doubleTotalValorBaseCip
            ' carry over from earlier calls.
            Me.doubleBaseICMSBan = 0.0
            ' intItem becomes the last digit of most grid codes and goes up only on conventional
            ' rows. At item 10 the suffix has two digits, so "030201009" becomes "03020100910".
            intItem = 0
            ' Only a generating unit that reads at or below the availability kWh sets this to 1.
            ' For every other unit it stays 0, and the availability-only lines are never added.
            aintBaseICMS_Liga = 0
            dblConsumoAcumTarBranca = 0
            dblParcela = 0
            dblLimiteParc = 0
            dblValorCustoCon = 0
            dblValorBaseICMS = 0
            ldblValorSubvGD = 0
            ' Subsidy member passed to every base-calculation call, cleared here so that it
            ' reflects this call alone.
            doubleValorSubvTar = 0
            doubleConsAcumTarBranca = 0
            ' SC subsidy total, a class member. It is reset here, grows per band in the SC branch
            ' and is printed once after the loop.
            ldblVlrSubvTot = 0

            ' Separate from the ByRef parameter. It is set only on the GD II compensation path and
            ' stays 0 otherwise.
            Dim dblReversokWhFat As Double

            ' Availability kWh by the first letter of the phase. Any other letter leaves
            ' dblConsumoR50 at 0, which disables every availability branch below.
            Select Case Left(Trim(astrFase), 1)
                Case "M"
                    dblConsumoR50 = 30 ' monofasico
                Case "B"
                    dblConsumoR50 = 50 ' bifasico
                Case "T"
                    dblConsumoR50 = 100 ' trifasico
            End Select

            dblReversokWhFat = 0
            ' The configuration value is read and converted on every call, even when the class is
            ' not 7. A value that does not convert to Double makes CType throw, and the method
            ' ends through the Catch.
            desconto_agua_esgoto_sane = CType(GetConfig("desconto.agua.esgoto.sane", Nothing, Nothing, ""), Double)

            ' For distributed generation, kWh received from other units count as injected before
            ' any comparison.
            If aintMicroGeracaoDistribuida = 1 Then
                adblReversokWh = adblReversokWh + adblReversokWhRecebido
            End If

            If adblReversokWh > 0 Then
                If ablQtdReversoMesAnt > 0 Then
                    dblConsumoFat = adblConsumoFat
                Else
                    dblConsumoFat = adblConsumoFat
                End If
            Else
                dblConsumoFat = adblConsumoFat
            End If

            ' A negative billed consumption is billed by its absolute value.
            If dblConsumoFat < 0 Then dblConsumoFat = dblConsumoFat * -1

            ' Both members take the prorated value of a fixed tariff number whatever the class. B1
            ' is divided by 1000 and B4 is not, so the two hold different scales.
            doubleTarCons_B1 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1011101", 3, "", 0) / 1000

            doubleTarCons_B4 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B4011101", 3, "", 0)

            ' The class code picks which range of tariff numbers is read. Each range spans
            ' suffixes 00 to 99, so every band row of the group comes back.
            If aintTarifaBranca = 1 Then
                ' Under the white tariff, class 9101 takes the 01B19 group, any class starting
                ' with 5 takes 01B29, and every other class takes 01B39. If strNum stays Nothing
                ' in the conventional branches below, the ToUpper call after this block throws and
                ' ends the method.
                If Left(astrClasse, 4) = "9101" Then
                    strNum = "AND (num BETWEEN '01B1911100' AND '01B1911199') "
                Else
                    If Left(astrClasse, 1) = "5" Then
                        strNum = "AND (num BETWEEN '01B2911100' AND '01B2911199') "
                    Else
                        strNum = "AND (num BETWEEN '01B3911100' AND '01B3911199') "
                    End If
                End If
            Else
                If Left(astrClasse, 4) = "9101" Then
                    strNum = "AND (num BETWEEN '01B1011100' AND '01B1011199') "
                Else
                    ' A class starting with 9 and not ending in 1 takes 01B102. Class 9101 was
                    ' caught one test earlier, and other classes starting with 9 and ending in 1
                    ' fall through to the digit tests, where no branch matches 9.
                    If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                        strNum = "AND (num BETWEEN '01B1021100' AND '01B1021199') "
                    Else
                        If Left(astrClasse, 1) = "5" Then
                            strNum = "AND (num BETWEEN '01B2011100' AND '01B2011199') "
                        Else
                            If Left(astrClasse, 2) = "64" Then
                                ' Right(...) = 2 compares a string with a number, so a non-numeric
                                ' last character throws. 64x2 takes 01B402 and every other 64
                                ' class takes 01B401.
                                If Right(astrClasse, 1) = 2 Then
                                    strNum = "AND (num BETWEEN '01B4021100' AND '01B4021199') "
                                Else
                                    strNum = "AND (num BETWEEN '01B4011100' AND '01B4011199') "
                                End If
                            Else
                                ' Left(...) < 4 compares a string with a number, so VB converts
                                ' the first character to Double. A non-numeric class throws here
                                ' and ends the method. A class whose first digit falls in no
                                ' branch leaves strNum Nothing.
                                If Left(astrClasse, 1) < 4 Then
                                    strNum = "AND (num BETWEEN '01B3101100' AND '01B3101199') "
                                ElseIf Left(astrClasse, 1) = 7 Then
                                    strNum = "AND (num BETWEEN '01B3201100' AND '01B3201199') "
                                ElseIf Left(astrClasse, 1) = 4 Then
                                    strNum = "AND (num BETWEEN '01B3301100' AND '01B3301199') "
                                ElseIf Left(astrClasse, 1) = 8 Then
                                    strNum = "AND (num BETWEEN '01B3401100' AND '01B3401199') "
                                ElseIf Left(astrClasse, 1) = 6 Then
                                    strNum = "AND (num BETWEEN '01B3501100' AND '01B3501199') "
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' NUM carries a whole SQL filter fragment, not a single tariff number.
            aobjTarifa.NUM = (strNum).ToUpper

            aobjTarifa.REFERENCIA = dataLeituraAtual

            ' The loop treats rows as consecutive bands. Each row's LIMITKWH minus the previous
            ' limit held in dblParcela is that band's size, so rows must arrive in ascending limit
            ' order or the band size goes negative.
            dtTestTrueDown = aobjRepTarifa.Select_7(aobjTarifa)

            ' With no tariff rows nothing is added to the grid, not even the ICMS base line at the
            ' end.
            If dtTestTrueDown.Count <> 0 Then

                dblTarifaSemDesconto = 0
                ' Each element is converted to entidadeTarifa as the loop reads it, so an element
                ' of another type throws.
                For Each entTarifa As entidadeTarifa In dtTestTrueDown

                    ' The GD II rates start from the fields on every row.
                    dblTusdNovoGS = CType(idblTarifaSCEE_GDII_tusd, Double)
                    dblTeNovoGS = CType(idblTarifaSCEE_GDII_te, Double)

                    ' The tariff number is read before the white-tariff test because the post
                    ' depends on its last character.
                    strTarifa = Trim(IIf(IsDBNull(entTarifa.NUM), "", entTarifa.NUM))

                    'Se tarifa branca
                    If aintTarifaBranca = 1 Then
                        ' A DBNull or non-numeric LIMITKWH counts as a 0 limit.
                        dblLimiteParc = IIf(IsNumeric(IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH)), IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH), 0)

                        ' White tariff: rows whose number ends in 1, 2 and 3 take the peak,
                        ' intermediate and off-peak kWh in turn. intParcela3 enforces that order,
                        ' so a row out of sequence keeps the previous post's consumption.
                        If dblParcela < dblLimiteParc Then
                            ' For rows ending ...1, ...2 and ...3 with 40, 60 and 200 kWh, each
                            ' row loads its post's kWh into the three consumption variables. The
                            ' peak, intermediate and off-peak kWh are therefore billed on
                            ' successive rows, each from a zero band edge.
                            If Right(strTarifa, 1) = "1" And intParcela3 = 0 Then
                                adblConsumoLido = adblBrancakWhP
                                adblConsumoFat = adblBrancakWhP
                                dblConsumoFat = adblBrancakWhP
                                intParcela3 = 1
                            ElseIf Right(strTarifa, 1) = "2" And intParcela3 = 1 Then
                                adblConsumoLido = adblBrancakWhI
                                adblConsumoFat = adblBrancakWhI
                                dblConsumoFat = adblBrancakWhI
                                intParcela3 = 2
                            ElseIf Right(strTarifa, 1) = "3" And intParcela3 = 2 Then
                                adblConsumoLido = adblBrancakWhFP
                                adblConsumoFat = adblBrancakWhFP
                                dblConsumoFat = adblBrancakWhFP
                                intParcela3 = 3
                            End If
                        End If
                    End If

                    ' Rows run only while kWh remain to bill, so the loop can leave trailing rows
                    ' unread.
                    If dblConsumoFat > 0 Then

                        ' Conventional rows read their limit here. For white-tariff rows this
                        ' repeats the value read above.
                        dblLimiteParc = IIf(IsNumeric(IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH)), IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH), 0)

                        strTarifa = Trim(IIf(IsDBNull(entTarifa.NUM), "", entTarifa.NUM))

                        ' Both members get the same prorated tariff rounded to 5 places. This
                        ' method only writes them.
                        ldblVlrTarIlumPubAtual = Arredondar((TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strTarifa, 3, "", 0) / 1000), 5)

                        ldblVlrTarIlumPubAnter = Arredondar((TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strTarifa, 3, "", 0) / 1000), 5)

                        ' Applied tariff per kWh for the row, from the row's own number and left
                        ' unrounded. Every TE base and the reactive surcharge multiply by it.
                        dblVlrTarEnergAtual = (TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strTarifa, 3, "", 0) / 1000)

                        ' dblVlrTarTusdP is never assigned anything else in this method, so every
                        ' "dblVlrTarEnergAnter - dblVlrTarTusdP" below equals the flag tariff
                        ' alone.
                        dblVlrTarTusdP = 0.0
                        ' stringLocalProjeto must be "API" or "FORM". Any other value leaves
                        ' dblVlrTarEnergAnter at its previous row's value, or 0 on the first row.
                        If stringLocalProjeto.ToUpper = "API" Then
                            ' The flag tariff depends on class as well as on the reading dates,
                            ' and the API path reads the flag number and date from class members.
                            dblVlrTarEnergAnter = TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, integerBanderiaVigente, dateBandeira, "", astrClasse, 0, Nothing)
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            dblVlrTarEnergAnter = TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, frmVerifContaGBNovo.iintBanderiaVigente, frmVerifContaGBNovo.idteBandeira, "", astrClasse, 0, Nothing)
                        End If

                        ' Fixed reductions of 65%, 40%, 10% and 0% for these four tariff numbers,
                        ' rounded to 2 places before the scale change. For example, 500.00 less
                        ' 65% is 175.00, which becomes 0.175 after the /1000 below.
                        If strTarifa = "01B1021101" Then
                            dblVlrTarEnergAnter = Arredondar(dblVlrTarEnergAnter - (dblVlrTarEnergAnter * 0.65), 2)
                        ElseIf strTarifa = "01B1021102" Then
                            dblVlrTarEnergAnter = Arredondar(dblVlrTarEnergAnter - (dblVlrTarEnergAnter * 0.4), 2)
                        ElseIf strTarifa = "01B1021103" Then
                            dblVlrTarEnergAnter = Arredondar(dblVlrTarEnergAnter - (dblVlrTarEnergAnter * 0.1), 2)
                        ElseIf strTarifa = "01B1021104" Then
                            dblVlrTarEnergAnter = Arredondar(dblVlrTarEnergAnter - (dblVlrTarEnergAnter * 0.0), 2)
                        End If

                        ' The division comes after rounding, so the 2-place rounding applies to
                        ' the undivided value.
                        dblVlrTarEnergAnter = dblVlrTarEnergAnter / 1000

                        ' TUSD tariff number = first six characters plus a post suffix:
                        ' "01B1011101" becomes "01B1011201". Conventional rows (intParcela3 = 0)
                        ' use the peak suffix.
                        If intParcela3 = 1 Or intParcela3 = 0 Then
                            dblVlrTarTusdAnter = (TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strTarifa, 6) & "1201", 3, "", 0) / 1000)
                        ElseIf intParcela3 = 2 Then
                            dblVlrTarTusdAnter = (TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strTarifa, 6) & "1202", 3, "", 0) / 1000)
                        ElseIf intParcela3 = 3 Then
                            dblVlrTarTusdAnter = (TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strTarifa, 6) & "1203", 3, "", 0) / 1000)
                        End If

                        ' The 1301 tariff ignores the post. Rows "01B1011101", "01B1011102" and
                        ' "01B1011103" all read "01B1011301", which every compensation pair uses
                        ' as its second rate.
                        dblVlrTarEnergBand = (TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, Left(strTarifa, 6) & "1301", 3, "", 0) / 1000)
                        dblVlrTarEnergBandN8 = 0

                        ' Keeps the flag tariff for the composition texts printed later.
                        dblVlrTE = dblVlrTarEnergAnter

                        ' Class 7 discount from configuration. SC subtracts a percentage: 15 turns
                        ' 0.50000 into 0.42500. Other states multiply by value/10: 8 turns 0.50000
                        ' into 0.40000. A non-numeric first character throws in CType.
                        If CType(Left(astrClasse, 1), Double) = 7 Then
                            If gstrEmpresa_UF = "SC" Then
                                dblVlrTarEnergAtual = Arredondar(dblVlrTarEnergAtual - (dblVlrTarEnergAtual * (desconto_agua_esgoto_sane / 100)), 5)
                            Else
                                dblVlrTarEnergAtual = Arredondar((dblVlrTarEnergAtual * desconto_agua_esgoto_sane) / 10, 5)
                            End If
                        End If

                        ' Band size in kWh. With limits 30 and 100 and 85 kWh billed, the first
                        ' row takes 30 and carries 55. The second row has room for 70, so it takes
                        ' the 55 and ends the loop.
                        dblConsumoNovo = dblLimiteParc - dblParcela

                        ' When the remaining kWh fit in this band, this is the last band billed.
                        ' Otherwise the whole band is billed and the rest carries to the next row.
                        If dblConsumoFat <= dblConsumoNovo Then
                            ' With irrigant kWh billed, the last band computes nothing here, and
                            ' dblConsumoC keeps the previous row's value.
                            If adblIrriganteFat > 0 Then
                            Else
                                ' In the 85-kWh trace the second row sets this to the 55 kWh left.
                                dblConsumoC = dblConsumoFat

                                'separar reverso sem ser irrigante
                                If intParcela3 = 1 Or intParcela3 = 0 Then

                                    ' White-tariff generation on a peak or conventional last band.
                                    ' With 250 injected, 200 off-peak and 30 intermediate,
                                    ' dblConsForaPontaFat is 50, dblConsPIntFat is 20 and
                                    ' dblConsumoFatorado is 200.
                                    If aintMicroGeracao = 1 And aintTarifaBranca = 1 Then

                                        If adblReversokWh > 0 Then
                                            dblConsForaPontaFat = adblReversokWh - adblBrancakWhFP
                                            dblConsumoFatorado = adblBrancakWhFP
                                        End If

                                        ' When the credit after off-peak is not positive,
                                        ' dblConsPIntFat keeps its previous value, 0 on the first
                                        ' pass.
                                        If dblConsForaPontaFat > 0 Then
                                            dblConsPIntFat = dblConsForaPontaFat - adblBrancakWhI
                                        End If

                                    End If

                                End If

                                ' Post 1 bills the credit left after off-peak and intermediate,
                                ' post 2 the credit left after off-peak, and post 3 the off-peak
                                ' kWh. In each pair the TE total multiplies the 1201 tariff and
                                ' the TUSD total multiplies the 1301 tariff.
                                If intParcela3 = 1 Then

                                    If dblConsPIntFat > 0 Then
                                        ' With 20 kWh, 1201 tariff 0.30 and 1301 tariff 0.25, the
                                        ' pair is 6.00 and 5.00.
                                        dblVlrTotalTEFat = Arredondar((dblConsPIntFat * dblVlrTarTusdAnter), 2)
                                        dblVlrTotalTUSDFat = Arredondar((dblConsPIntFat * dblVlrTarEnergBand), 2)

                                        strComposicao = "( " & dblConsPIntFat & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) "
                                        strComposicao2 = "( " & dblConsPIntFat & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) "
                                    End If

                                    ' ldblBICMSF1 and ldblBICMSF12 are never reset inside the
                                    ' loop. They sum over all posts and bands and go to
                                    ' BaseCalculo_SP.
                                    ldblBICMSF1 = ldblBICMSF1 + dblVlrTotalTEFat
                                    ldblBICMSF12 = ldblBICMSF12 + dblVlrTotalTUSDFat

                                ElseIf intParcela3 = 2 Then

                                    If dblConsForaPontaFat > 0 Then
                                        dblVlrTotalTEInt = Arredondar((dblConsForaPontaFat * dblVlrTarTusdAnter), 2)
                                        dblVlrTotalTUSDInt = Arredondar((dblConsForaPontaFat * dblVlrTarEnergBand), 2)

                                        strComposicao1 = "( " & dblConsForaPontaFat & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) "
                                        strComposicao4 = "( " & dblConsForaPontaFat & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) "
                                    End If

                                    ldblBICMSF1 = ldblBICMSF1 + dblVlrTotalTEInt
                                    ldblBICMSF12 = ldblBICMSF12 + dblVlrTotalTUSDInt

                                ElseIf intParcela3 = 3 Then

                                    ' The amount uses adblBrancakWhFP and the text uses
                                    ' dblConsumoFatorado. Both hold the same kWh, since
                                    ' dblConsumoFatorado was copied from adblBrancakWhFP.
                                    If dblConsumoFatorado > 0 Then
                                        dblVlrTotalTEFP = Arredondar((adblBrancakWhFP * dblVlrTarTusdAnter), 2)
                                        dblVlrTotalTUSDFP = Arredondar((adblBrancakWhFP * dblVlrTarEnergBand), 2)

                                        strComposicao3 = "( " & dblConsumoFatorado & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) "
                                        strComposicao5 = "( " & dblConsumoFatorado & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) "
                                    End If

                                    ldblBICMSF1 = ldblBICMSF1 + dblVlrTotalTEFP
                                    ldblBICMSF12 = ldblBICMSF12 + dblVlrTotalTUSDFP
                                End If

                                'GERAÇÃO DISTRIBUIDA
                                If (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) And aintTarifaBranca = 0 Then
                                    ' GD II, for any company sigla other than that literal:
                                    ' compensated kWh come from BuscaValorCompensacaoGDII. The
                                    ' rate passed is TUSD × (1 − TUSD discount) + TE × (1 − TE
                                    ' discount). For example, 0.30 and 0.25 with discounts 0.2 and
                                    ' 0.1 give 0.24 + 0.225 = 0.465.
                                    If aintgrupo_gd = 2 And gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                        dblReversokWhFat = BuscaValorCompensacaoGDII(adblConsumoLido, dblConsumoR50, dblVlrTarEnergAtual, dblTusdNovoGS * (1 - idblDescontoGD_tusd) + dblTeNovoGS * (1 - idblDescontoGD_te), adblReversokWh)
                                        adblReversokWhFat = dblReversokWhFat
                                        ' Net billing applies only above the availability kWh:
                                        ' billed = read − compensated, e.g. 250 read and 180
                                        ' compensated bill 70. The same value goes to the
                                        ' parameter, the local and dblConsumoC.
                                        If adblConsumoLido > dblConsumoR50 Then
                                            dblConsumoFat = adblConsumoLido - dblReversokWhFat
                                            adblConsumoFat = adblConsumoLido - dblReversokWhFat
                                            dblConsumoC = adblConsumoLido - dblReversokWhFat
                                        End If
                                    End If
                                    ' In RJ, reading above injection leaves the off-peak GD totals
                                    ' untouched here.
                                    If adblConsumoLido > adblReversokWh Then
                                        If gstrEmpresa_UF <> "RJ" Then
                                            ' Outside RJ the off-peak totals price all injected
                                            ' kWh, and only the TE total joins ldblBICMSF1 here.
                                            ' The else branch adds both totals to their sums.
                                            dblVlrTotalTEFP = Arredondar((adblReversokWh * dblVlrTarTusdAnter), 2)
                                            dblVlrTotalTUSDFP = Arredondar((adblReversokWh * dblVlrTarEnergBand), 2)

                                            strComposicao3 = "( " & adblReversokWh & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) "
                                            strComposicao5 = "( " & adblReversokWh & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) "

                                            ldblBICMSF1 = ldblBICMSF1 + dblVlrTotalTEFP
                                        End If
                                    Else
                                        ' The off-peak totals use adblReversokWhFat. That is the
                                        ' GD II compensated kWh set just above, or the caller's
                                        ' value when that call did not run. For example, 120 ×
                                        ' 0.30 = 36.00.
                                        dblVlrTotalTEFP = Arredondar((adblReversokWhFat * dblVlrTarTusdAnter), 2)
                                        dblVlrTotalTUSDFP = Arredondar((adblReversokWhFat * dblVlrTarEnergBand), 2)

                                        strComposicao3 = "( " & adblReversokWhFat & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) "
                                        strComposicao5 = "( " & adblReversokWhFat & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) "

                                        ldblBICMSF1 = ldblBICMSF1 + dblVlrTotalTEFP
                                        ldblBICMSF12 = ldblBICMSF12 + dblVlrTotalTUSDFP
                                    End If
                                End If

                                ' dblVlrTotalTE and dblVlrTotalTUSD are set later in the row, in
                                ' the generation branch. At this point they hold what an earlier
                                ' row left, or 0 on the first row.
                                dblValorBaseICMSP = dblValorBaseICMSP + dblVlrTotalTE
                                dblValorBaseTUSD = dblValorBaseTUSD + dblVlrTotalTUSD

                                ' Compensated kWh on the off-peak post is the absolute gap between
                                ' injection and the three posts' total. With 250 injected against
                                ' 40 + 60 + 200, it is 50.
                                If aintMicroGeracao = 1 And aintTarifaBranca = 1 And intParcela3 = 3 Then
                                    dblConsumokWhCompensado = adblReversokWh - (adblBrancakWhP + adblBrancakWhI + adblBrancakWhFP)
                                    If dblConsumokWhCompensado < 0 Then dblConsumokWhCompensado = dblConsumokWhCompensado * -1
                                    ' With 50 compensated kWh and a flag tariff of 0.10 this gives
                                    ' 5.00.
                                    dblValorBaseTUSDP = Arredondar((dblConsumokWhCompensado * (dblVlrTarEnergAnter - dblVlrTarTusdP)), 2)
                                    strDescTUSD = "( " & dblConsumokWhCompensado & " x " & Format(dblVlrTarEnergAnter - dblVlrTarTusdP, "#,#####0.00000") & " ) " & strDescTUSDAnterior
                                ElseIf (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) And aintTarifaBranca = 0 Then
                                    ' Conventional GD truncates the TUSD base. dblVlrTarTusdP is
                                    ' always 0, so this is kWh × flag tariff.
                                    dblValorBaseTUSDP = Truncate((dblConsumoFat * (dblVlrTarEnergAnter - dblVlrTarTusdP)), 2)
                                    strDescTUSD = "( " & dblConsumoC & " x " & Format(dblVlrTarEnergAnter - dblVlrTarTusdP, "#,#####0.00000") & " ) " & strDescTUSDAnterior
                                End If

                                ' Truncated, not rounded: 123 kWh × 0.45678 = 56.18394 becomes
                                ' 56.18.
                                dblValorBaseTUSDPTE = Truncate((dblConsumoFat * dblVlrTarEnergAtual), 2)

                                ' White-tariff rows collect their TE and flag amounts for the -1
                                ' branch of BaseCalculo_SP.
                                If aintTarifaBranca = 1 Then
                                    ldblConsTarIP = ldblConsTarIP + dblValorBaseTUSDPTE
                                    ldblTarBran = ldblTarBran + dblValorBaseTUSDP
                                End If

                                strComposicaoTE = ""
                                strComposicaoTUSD = ""

                            End If

                            ' Zeroing the remainder makes the check at the top of the loop skip
                            ' every later row. For the white tariff the next post reloads
                            ' dblConsumoFat, so its rows still run.
                            dblConsumoFat = 0
                        Else 'maior, continuar para as proximas tarifas
                            ' Full bands use Arredondar while the last band uses Truncate.
                            ' Changing either one moves totals by a cent.
                            dblConsumoC = dblConsumoNovo

                            ' A full band of 30 kWh at 0.50 applied and 0.10 flag gives a TE base
                            ' of 15.00 and a flag amount of 3.00.
                            dblValorBaseTUSDPTE = Arredondar((dblConsumoNovo * dblVlrTarEnergAtual), 2)
                            dblValorBaseTUSDP = Arredondar((dblConsumoNovo * (dblVlrTarEnergAnter - dblVlrTarTusdP)), 2)

                            ' In the 85-kWh trace this leaves 55 for the next row.
                            dblConsumoFat = dblConsumoFat - dblConsumoNovo
                            dblValorBaseICMS = dblValorBaseICMS + dblValorBaseTUSDPTE
                            strDescTUSD = "( " & dblConsumoC & " x " & Format(dblVlrTarEnergAnter - dblVlrTarTusdP, "#,#####0.00000") & " ) " & strDescTUSDAnterior

                        End If

                        ' Running kWh over all bands billed so far, copied to the member field
                        ' every row.
                        dblConsumoAcumTarBranca += dblConsumoC
                        doubleConsAcumTarBranca = dblConsumoAcumTarBranca

                        ' The limits come from class members for "API" and from the form for
                        ' "FORM". They are read on every row, just before the state branches use
                        ' them.
                        If stringLocalProjeto.ToUpper = "API" Then
                            lngLimRes = integerLimiteResidencial
                            lngLimRur = integerLimiteRural
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            lngLimRes = frmVerifContaGBNovo.ilngLimRes
                            lngLimRur = frmVerifContaGBNovo.ilngLimRur
                        End If

                        ' White-tariff microgeneration skips the availability and credit logic
                        ' below. Its lines come from the post branches above.
                        If (aintMicroGeracao = 1 And aintTarifaBranca = 1) Then
                        ElseIf (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) Then

                            ' Reading at or below availability kWh. aintBaseICMS_Liga = 1 switches
                            ' the grid to availability-only lines later.
                            If adblConsumoLido <= dblConsumoR50 Then
                                ' GD II at or below availability bills the full availability kWh.
                                ' A three-phase unit bills 100 kWh × 0.50 = 50.00 into
                                ' ldblValorTEGDOld.
                                If aintgrupo_gd = 2 Then
                                    adblCustoConexao = dblConsumoR50
                                    aintBaseICMS_Liga = 1
                                    ldblValorTEGDOld = Arredondar(adblCustoConexao * dblVlrTarEnergAtual, 2)
                                Else
                                    ' Other groups take the reading itself as the connection kWh
                                    ' before comparing it with the availability kWh.
                                    adblCustoConexao = adblConsumoLido
                                    aintBaseICMS_Liga = 1
                                    ' Either no compensated kWh or no received kWh is enough to
                                    ' bill the full availability kWh. A single-phase reading of 20
                                    ' is billed as 30 kWh.
                                    If adblCustoConexao < dblConsumoR50 And (adblReversokWhFat <= 0 Or adblReversokWhRecebido <= 0) Then
                                        dblVlrTotalTE = Arredondar(dblConsumoR50 * dblVlrTarTusdAnter, 2)
                                        dblVlrTotalTUSD = Arredondar(dblConsumoR50 * dblVlrTarEnergBand, 2)
                                    Else
                                        dblVlrTotalTE = Arredondar(adblCustoConexao * dblVlrTarTusdAnter, 2)
                                        dblVlrTotalTUSD = Arredondar(adblCustoConexao * dblVlrTarEnergBand, 2)
                                    End If
                                End If
                            Else
                                ' Reading above availability: no availability kWh and
                                ' aintBaseICMS_Liga is cleared at the end of this branch.
                                adblCustoConexao = 0

                                ' GD II above availability prices the compensated kWh at the two
                                ' GD II rates, before any discount is applied further down. Bands
                                ' before the last have not reached the compensation call yet, so
                                ' dblReversokWhFat is 0 there and both totals are 0.
                                If aintgrupo_gd = 2 Then
                                    If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                        dblVlrTotalTE = Arredondar(dblReversokWhFat * dblTusdNovoGS, 2)
                                        dblVlrTotalTUSD = Arredondar(dblReversokWhFat * dblTeNovoGS, 2)
                                    Else
                                        ' Availability kWh are taken off the reading only for the
                                        ' comparison below. The three branches cover every case
                                        ' and each adds dblConsumoR50 back, so any new branch must
                                        ' restore it too.
                                        adblConsumoLido = adblConsumoLido - dblConsumoR50

                                        ' Reading 180 with availability 50 leaves 130. Injection
                                        ' 150 prices 130, and injection 100 with residual 40 also
                                        ' prices 130. Injection 100 with no residual prices 100.
                                        If adblReversokWh >= adblConsumoLido Then
                                            dblVlrTotalTE = Arredondar(adblConsumoLido * dblTusdNovoGS, 2)
                                            dblVlrTotalTUSD = Arredondar(adblConsumoLido * dblTeNovoGS, 2)
                                            adblConsumoLido = adblConsumoLido + dblConsumoR50
                                        ElseIf (adblReversokWh + adblReversokWhRes) >= adblConsumoLido Then
                                            dblVlrTotalTE = Arredondar(adblConsumoLido * dblTusdNovoGS, 2)
                                            dblVlrTotalTUSD = Arredondar(adblConsumoLido * dblTeNovoGS, 2)
                                            adblConsumoLido = adblConsumoLido + dblConsumoR50
                                        ElseIf adblReversokWh < adblConsumoLido Then
                                            dblVlrTotalTE = Arredondar(adblReversokWh * dblTusdNovoGS, 2)
                                            dblVlrTotalTUSD = Arredondar(adblReversokWh * dblTeNovoGS, 2)
                                            adblConsumoLido = adblConsumoLido + dblConsumoR50
                                        End If
                                    End If
                                Else
                                    ' Other groups price the whole reading. 200 kWh × 0.30 gives
                                    ' 60.00 TE.
                                    dblVlrTotalTE = Arredondar(adblConsumoLido * dblVlrTarTusdAnter, 2)
                                    dblVlrTotalTUSD = Arredondar(adblConsumoLido * dblVlrTarEnergBand, 2)
                                End If

                                ' In this block dblVlrTotalTEP and dblVlrTotalTUSDP hold kWh, not
                                ' money. dblTotalNovaTar and dblTotalNovaTarP hold the discounted
                                ' credit as a negative amount.
                                If aintMicroGeracaoDistribuida = 1 Then
                                    ' Reading 300, availability 50, injection 150 and previous
                                    ' balance 40 give 250 > 190, so this branch runs.
                                    If adblConsumoLido - dblConsumoR50 > adblReversokWh + ablQtdReversoMesAnt Then
                                        If aintgrupo_gd = 2 Then
                                            If adblReversokWh > adblConsumoLido Then
                                                dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                ' The GD II rates are multiplied in place. Every
                                                ' later use in this row, including the grid texts,
                                                ' sees the reduced rate.
                                                dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                                ' 150 kWh at a GD II rate of 0.40 with a discount
                                                ' factor of 0.5 gives 0.20 per kWh, a 30.00 credit
                                                ' stored as −30.00.
                                                dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                                dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                                dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                            Else
                                                dblVlrTotalTEP = adblReversokWh
                                                dblVlrTotalTUSDP = adblReversokWh
                                                dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                                dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                                dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                                dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                            End If
                                        Else
                                            dblVlrTotalTEP = adblReversokWh + ablQtdReversoMesAnt
                                            dblVlrTotalTUSDP = adblReversokWh + ablQtdReversoMesAnt
                                            'os valores tem que ser iguais ao faturado
                                            dblVlrTotalTEP = adblReversokWhFat
                                            dblVlrTotalTUSDP = adblReversokWhFat
                                            ' Outside GD II the discount factor multiplies the
                                            ' row's own tariffs, and adblReversokWhFat still holds
                                            ' the caller's value. 100 kWh × (0.30 × 0.2) gives
                                            ' −6.00.
                                            dblTotalNovaTar = Arredondar(dblVlrTotalTEP * (dblVlrTarTusdAnter * idblDescontoGD_tusd), 2) * -1
                                            dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * (dblVlrTarEnergBand * idblDescontoGD_te), 2) * -1
                                        End If
                                    Else
                                        If aintgrupo_gd = 2 Then
                                            If adblReversokWh > adblConsumoLido Then
                                                ' When lintIrriganteAquicultor is 1 the whole
                                                ' reading is the compensated figure. Otherwise it is
                                                ' the kWh from BuscaValorCompensacaoGDII, or the
                                                ' reading net of availability under the literal
                                                ' sigla.
                                                If lintIrriganteAquicultor = 1 Then
                                                    dblVlrTotalTEP = adblConsumoLido
                                                    dblVlrTotalTUSDP = adblConsumoLido
                                                Else
                                                    If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                        dblVlrTotalTEP = dblReversokWhFat
                                                        dblVlrTotalTUSDP = dblReversokWhFat
                                                    Else
                                                        dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                        dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                    End If
                                                End If
                                                dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                                dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                                dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                                dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                            Else
                                                If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                    dblVlrTotalTEP = dblReversokWhFat
                                                    dblVlrTotalTUSDP = dblReversokWhFat
                                                Else
                                                    If adblReversokWh > (adblConsumoLido - dblConsumoR50) Then
                                                        dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                        dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                    Else
                                                        dblVlrTotalTEP = adblReversokWh
                                                        dblVlrTotalTUSDP = adblReversokWh
                                                    End If
                                                End If
                                                dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                                dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                                dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                                dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                            End If
                                        Else
                                            If lintIrriganteAquicultor = 1 Then
                                                dblVlrTotalTEP = adblConsumoLido
                                                dblVlrTotalTUSDP = adblConsumoLido
                                            Else
                                                ' Billed kWh above availability credits the caller's
                                                ' compensated kWh. Otherwise the credit is the
                                                ' reading net of availability, so reading 80 with
                                                ' availability 50 credits 30.
                                                If adblConsumoFat > dblConsumoR50 Then
                                                    dblVlrTotalTEP = adblReversokWhFat
                                                    dblVlrTotalTUSDP = adblReversokWhFat
                                                Else
                                                    dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                    dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                End If
                                            End If
                                            dblTotalNovaTar = Arredondar(dblVlrTotalTEP * (dblVlrTarTusdAnter * idblDescontoGD_tusd), 2) * -1
                                            dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * (dblVlrTarEnergBand * idblDescontoGD_te), 2) * -1
                                        End If
                                    End If
                                Else
                                    ' Non-distributed generation compares the reading net of
                                    ' availability kWh with injection plus the previous month's
                                    ' balance.
                                    If (adblConsumoLido - dblConsumoR50) > (adblReversokWh + ablQtdReversoMesAnt) Then
                                        If aintgrupo_gd = 2 Then
                                            If adblReversokWh > adblConsumoLido Then
                                                If lintIrriganteAquicultor = 1 Then
                                                    dblVlrTotalTEP = adblConsumoLido
                                                    dblVlrTotalTUSDP = adblConsumoLido
                                                Else
                                                    dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                    dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                End If
                                                dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                                dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                                dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                                dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                            Else
                                                dblVlrTotalTEP = adblReversokWh
                                                dblVlrTotalTUSDP = adblReversokWh
                                                dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                                dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                                dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                                dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                            End If
                                        Else
                                            ' Outside GD II the credit is the net reading when
                                            ' injection exceeds the reading, and the injection
                                            ' otherwise. Reading 200, availability 50 and
                                            ' injection 120 credit 120.
                                            If adblReversokWh > adblConsumoLido Then
                                                If lintIrriganteAquicultor = 1 Then
                                                    dblVlrTotalTEP = adblConsumoLido
                                                    dblVlrTotalTUSDP = adblConsumoLido
                                                Else
                                                    dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                    dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                End If
                                            Else
                                                dblVlrTotalTEP = adblReversokWh
                                                dblVlrTotalTUSDP = adblReversokWh
                                            End If
                                            dblTotalNovaTar = Arredondar(dblVlrTotalTEP * (dblVlrTarTusdAnter * idblDescontoGD_tusd), 2) * -1
                                            dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * (dblVlrTarEnergBand * idblDescontoGD_te), 2) * -1
                                        End If
                                    Else
                                        ' Reached when the net reading fits within injection plus
                                        ' the previous balance. The credit kWh are then picked the
                                        ' same way as in the branch above, and the discounts are
                                        ' applied.
                                        If aintgrupo_gd = 2 Then
                                            If lintIrriganteAquicultor = 1 Then
                                                dblVlrTotalTEP = adblConsumoLido
                                                dblVlrTotalTUSDP = adblConsumoLido
                                            Else
                                                If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                    dblVlrTotalTEP = dblReversokWhFat
                                                    dblVlrTotalTUSDP = dblReversokWhFat
                                                Else
                                                    dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                    dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                End If
                                            End If
                                            dblTusdNovoGS = dblTusdNovoGS * idblDescontoGD_tusd
                                            dblTotalNovaTar = Arredondar(dblVlrTotalTEP * dblTusdNovoGS, 2) * -1
                                            dblTeNovoGS = dblTeNovoGS * idblDescontoGD_te
                                            dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * dblTeNovoGS, 2) * -1
                                        Else
                                            If adblReversokWh > adblConsumoLido Then
                                                If lintIrriganteAquicultor = 1 Then
                                                    dblVlrTotalTEP = adblConsumoLido
                                                    dblVlrTotalTUSDP = adblConsumoLido
                                                Else
                                                    dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                    dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                End If
                                            Else
                                                If lintIrriganteAquicultor = 1 Then
                                                    dblVlrTotalTEP = adblConsumoLido
                                                    dblVlrTotalTUSDP = adblConsumoLido
                                                Else
                                                    dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                    dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                End If
                                                ' With a non-negative previous balance this picks
                                                ' the smaller of net reading and injection. Read
                                                ' 200, availability 50 and injection 180 give 150;
                                                ' with injection 100 it gives 100.
                                                If dblVlrTotalTEP < adblReversokWh Then
                                                    If dblVlrTotalTEP < (adblReversokWh + ablQtdReversoMesAnt) Then
                                                        dblVlrTotalTEP = adblConsumoLido - dblConsumoR50
                                                        dblVlrTotalTUSDP = adblConsumoLido - dblConsumoR50
                                                    End If
                                                Else
                                                    dblVlrTotalTEP = adblReversokWh
                                                    dblVlrTotalTUSDP = adblReversokWh
                                                End If
                                            End If

                                            dblTotalNovaTar = Arredondar(dblVlrTotalTEP * (dblVlrTarTusdAnter * idblDescontoGD_tusd), 2) * -1
                                            dblTotalNovaTarP = Arredondar(dblVlrTotalTUSDP * (dblVlrTarEnergBand * idblDescontoGD_te), 2) * -1

                                        End If
                                    End If
                                End If

                                aintBaseICMS_Liga = 0
                            End If
                        End If

                        ' GD II: credits are made positive, then the TE base becomes base +
                        ' availability totals − credits. For example, 60.00 + (10.00 + 8.00) −
                        ' (5.00 + 4.00) = 69.00.
                        If aintgrupo_gd = 2 Then
                            If dblTotalNovaTar < 0 Then dblTotalNovaTar = dblTotalNovaTar * -1
                            If dblTotalNovaTarP < 0 Then dblTotalNovaTarP = dblTotalNovaTarP * -1

                            'adicionar o custo de disponibilidade
                            dblValorBaseTUSDPTE += dblVlrTotalTUSD + dblVlrTotalTE

                            dblValorBaseTUSDPTE -= dblTotalNovaTar
                            dblValorBaseTUSDPTE -= dblTotalNovaTarP
                        End If

                        If gstrEmpresa_UF = "SP" Then

                            ' Only a value of -1 takes this branch; 0 and 1 both go to the else.
                            If aintTarifaBranca = -1 Then
                                If intParcela3 = 3 Then
                                    ' The four SP calls differ only in the rural IE argument and
                                    ' in whether micro flag, band limit and residential limit are
                                    ' passed. Class 5 is the only one that sends astrIERural.
                                    If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoC, aintMicroGeracao, dblLimiteParc, lngLimRes, alngMatricula, ldblConsTarIP, ldblTarBran, doubleValorSubvTar, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, aintTarifaBranca)
                                    ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoC, aintMicroGeracao, dblLimiteParc, lngLimRes, alngMatricula, ldblConsTarIP, ldblTarBran, doubleValorSubvTar, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, aintTarifaBranca)
                                    ElseIf Left(astrClasse, 1) = "5" Then
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoC, 0, 0, 0, alngMatricula, ldblConsTarIP, ldblTarBran, doubleValorSubvTar, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, aintTarifaBranca)
                                    Else
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoC, 0, 0, 0, alngMatricula, ldblConsTarIP, ldblTarBran, doubleValorSubvTar, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, aintTarifaBranca)
                                    End If
                                End If
                            Else

                                ' Outside the -1 branch, the three arguments after the
                                ' registration are 0, dblValorBaseTUSDP and 0 instead of the
                                ' white-tariff sums and the subsidy member, and the last argument
                                ' is 0.
                                If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                    ' SP passes the read kWh where other states pass billed kWh.
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoC, 0, dblLimiteParc, lngLimRes, alngMatricula, 0.0, dblValorBaseTUSDP, 0.0, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, 0)
                                ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoC, aintMicroGeracao, dblLimiteParc, lngLimRes, alngMatricula, 0.0, dblValorBaseTUSDP, 0.0, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, 0)
                                ElseIf Left(astrClasse, 1) = "5" Then
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoC, 0, 0, 0, alngMatricula, 0.0, dblValorBaseTUSDP, 0.0, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, 0)
                                Else
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoC, 0, 0, 0, alngMatricula, 0.0, dblValorBaseTUSDP, 0.0, dblValorBaseICMSP, dblValorBaseTUSD, ldblBICMSF12, ldblBICMSF1, ldblValorCustoConDE, 0)
                                End If
                                ' dblParcela advances here only outside the -1 branch.
                                dblParcela = dblLimiteParc
                            End If

                        ElseIf gstrEmpresa_UF = "SC" Then

                            'valor de subvencao sefaz
                            ldblValorSubvGD = 0.0

                            'tarifa para calculo de fato gerador do icms
                            If bPorZonaLivroConta Then
                                ' When bPorZonaLivroConta is set, the reading date comes from the
                                ' form control even when stringLocalProjeto is "API", and
                                ' precision 3 is used instead of 5.
                                ldblTarEnergConvBand = TarifaProporcionalAntiga(dataLeituraAnterior, frmVerifContaGBNovo.dtp_Faturamento_Normal_Individual_Leitura_Atual.Value, strTarifa, 3, "", 0) / 1000
                            Else
                                ' The normal path uses the reading date passed in and 5-place
                                ' precision.
                                ldblTarEnergConvBand = TarifaProporcionalAntiga(dataLeituraAnterior, dataLeituraAtual, strTarifa, 5, "", 0) / 1000
                            End If

                            ' Subsidy per band = kWh × (conventional flag tariff − applied
                            ' tariff): 100 × (0.62 − 0.55) = 7.00. It is rounded to 2 places per
                            ' band before it is summed.
                            ldblValorSubvGD = dblConsumoC * (ldblTarEnergConvBand - dblVlrTarEnergAtual)

                            ldblVlrSubvTot += Arredondar(ldblValorSubvGD, 2)

                            ' Declared as Object, so the += and -= below are late-bound. They stay
                            ' 0 outside GD II, so the later subsidy addition adds nothing there.
                            Dim dblTarMenosDescontoA As Object = 0
                            Dim dblTarMenosDescontoB As Object = 0

                            ' For GD II the SCEE TE and TUSD rates come from
                            ' TarifaProporcional_SCEE, again with the form's reading date when
                            ' bPorZonaLivroConta is set.
                            If aintgrupo_gd = 2 Then
                                If bPorZonaLivroConta Then
                                    dblVlrTEGNova = TarifaProporcional_SCEE(dataLeituraAnterior, frmVerifContaGBNovo.dtp_Faturamento_Normal_Individual_Leitura_Atual.Value, strNumTarifaSCEE_GDII_TE, aintgrupo_gd, "te", 1000, "tarifa_antiga_gd_scee")
                                    dblVlrTUSDGNova = TarifaProporcional_SCEE(dataLeituraAnterior, frmVerifContaGBNovo.dtp_Faturamento_Normal_Individual_Leitura_Atual.Value, strNumTarifaSCEE_GDII_TU, aintgrupo_gd, "tusd", 1000, "tarifa_antiga_gd_scee")
                                Else
                                    dblVlrTEGNova = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, strNumTarifaSCEE_GDII_TE, aintgrupo_gd, "te", 1000, "tarifa_antiga_gd_scee")
                                    dblVlrTUSDGNova = TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, strNumTarifaSCEE_GDII_TU, aintgrupo_gd, "tusd", 1000, "tarifa_antiga_gd_scee")
                                End If

                                ' Discounted share of each SCEE rate per kWh. As Objects, the
                                ' products below are late-bound.
                                Dim BNovaDTeg As Object = dblVlrTEGNova * idblDescontoGD_te
                                Dim BNovaDTusdg As Object = dblVlrTUSDGNova * idblDescontoGD_tusd

                                ' A = availability totals minus the two credits, each rounded
                                ' before summing.
                                dblTarMenosDescontoA += Arredondar(dblVlrTotalTUSD, 2)
                                dblTarMenosDescontoA += Arredondar(dblVlrTotalTE, 2)
                                dblTarMenosDescontoA -= Arredondar(dblTotalNovaTarP, 2)
                                dblTarMenosDescontoA -= Arredondar(dblTotalNovaTar, 2)

                                ' With TUSD 8.00, TE 10.00 and credits 5.00 and 4.00, A is 9.00.
                                dblTarMenosDescontoA = Arredondar(dblTarMenosDescontoA, 2)

                                ' B = compensated kWh × (TE + TUSD) minus the discounted share.
                                ' With 100 kWh, TE 0.30, TUSD 0.40 and discounts 0.5 and 0.25: 30
                                ' + 40 − 15 − 10 = 45.00.
                                dblTarMenosDescontoB += Arredondar(dblVlrTotalTEP * dblVlrTEGNova, 2)
                                dblTarMenosDescontoB += Arredondar(dblVlrTotalTEP * dblVlrTUSDGNova, 2)
                                dblTarMenosDescontoB -= Arredondar(dblVlrTotalTEP * BNovaDTeg, 2)
                                dblTarMenosDescontoB -= Arredondar(dblVlrTotalTEP * BNovaDTusdg, 2)

                                dblTarMenosDescontoB = Arredondar(dblTarMenosDescontoB, 2)
                            End If

                            ' A band that crosses the residential limit is split at the limit.
                            ' With limit 220, previous band limit 200 and 50 kWh in this band, 30
                            ' are above and 20 below. A band that ends before the limit gives a
                            ' negative count, clamped to 0.
                            If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then

                                If (dblLimiteParc >= lngLimRes And dblParcela < lngLimRes) Then
                                    ' CInt rounds halves to even, so a fractional kWh count at .5
                                    ' may round down.
                                    intConsumoAcumTusdPTE = CInt(dblConsumoC - (lngLimRes - dblParcela))
                                    If intConsumoAcumTusdPTE < 0 Then
                                        intConsumoAcumTusdPTE = 0
                                    End If
                                    ' Continuing the example, 50 − 30 = 20 kWh go at or below the
                                    ' limit.
                                    iintDescontoLimite = CInt(dblConsumoC - intConsumoAcumTusdPTE)

                                    BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRes, lngLimRes + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)

                                Else
                                    ' A band limit of exactly 999999999 sends the whole band as
                                    ' the above-limit quantity.
                                    If dblLimiteParc = 999999999 Then
                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, adblConsumoFat, 0, CInt(dblConsumoC), 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    Else
                                        ' Any other band of this class sends its kWh as the first
                                        ' quantity, with no split.
                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoC, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    End If
                                End If

                            ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                'INICIO DO CONTROLE MICROGERACAO
                                If aboolMicroGeracaoConvenioSefaz = False Then

                                    ' Without the SEFAZ agreement, generating units compare the
                                    ' larger of accumulated and read kWh with the limit. With 150
                                    ' accumulated, 260 read and limit 220, 40 kWh go above the
                                    ' limit.
                                    If (IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca)) >= lngLimRes Then

                                        intConsumoAcumTusdPTE = CInt((IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca)) - lngLimRes)
                                        ' Above the limit, every kWh up to the limit counts as
                                        ' below it, so the limit itself is the below-limit
                                        ' quantity.
                                        iintDescontoLimite = lngLimRes

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRes, lngLimRes + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    Else

                                        ' Below the limit, the larger of accumulated and read kWh
                                        ' goes whole: 150 accumulated and 180 read against 220
                                        ' send 180. The call passes 9999 where the other calls
                                        ' pass dblConsumoC.
                                        iintDescontoLimite = CInt(IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca))
                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, iintDescontoLimite, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)

                                    End If
                                Else

                                    'TRAVA DESCONTO TUSD
                                    If dblConsumoAcumTarBranca >= lngLimRes Then
                                        iintDescontoLimite = lngLimRes
                                        intConsumoAcumTusdPTE = CInt(dblConsumoAcumTarBranca - lngLimRes)

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRes, lngLimRes + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)

                                    Else

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, dblConsumoC, 0, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)

                                    End If

                                End If

                            ElseIf Left(astrClasse, 1) = "5" Then

                                'INICIO CALCULO IRRIGANTE
                                If aboolMicroGeracaoConvenioSefaz = False Then

                                    ' Same rule as the class 9 branch with the rural limit. 100
                                    ' accumulated, 1500 read and a limit of 1000 put 500 above.
                                    If (IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca)) >= lngLimRur Then

                                        intConsumoAcumTusdPTE = CInt(IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca) - lngLimRur)
                                        iintDescontoLimite = lngLimRur

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRur, lngLimRur + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    Else

                                        iintDescontoLimite = CInt(IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca))

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, iintDescontoLimite, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    End If
                                Else
                                    ' With the agreement the accumulated kWh are compared with the
                                    ' rural limit.
                                    If dblConsumoAcumTarBranca >= lngLimRur Then

                                        'TRAVA DESCONTO TUSD
                                        iintDescontoLimite = lngLimRur
                                        intConsumoAcumTusdPTE = CInt(dblConsumoAcumTarBranca - lngLimRur)

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRur, lngLimRur + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, dblConsumoC, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    Else

                                        BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, dblConsumoC, 0, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                    End If

                                End If
                                'FIM CALCULO IRRIGANTE

                            ElseIf Left(astrClasse, 2) = "62" Then

                                ' Class 62 has no limit test. Without the agreement the larger of
                                ' accumulated and read kWh goes whole as the below-limit quantity.
                                If aboolMicroGeracaoConvenioSefaz = False Then

                                    iintDescontoLimite = CInt(IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca < adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca))

                                    BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, iintDescontoLimite, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                Else

                                    BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, dblConsumoC, 0, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)

                                End If
                            Else

                                'INICIO CALCULO RESIDENCIA
                                If Not aboolMicroGeracaoConvenioSefaz Then

                                    ' The residential branch picks the smaller of accumulated and
                                    ' read kWh, unlike the class 9, class 5 and 62 branches above,
                                    ' which pick the larger.
                                    iintDescontoLimite = CInt(IIf((aintMicroGeracao = 1 Or aboolMicroGeracaoDistribuida = True), (IIf((dblConsumoAcumTarBranca > adblConsumoLido), adblConsumoLido, dblConsumoAcumTarBranca)), dblConsumoAcumTarBranca))

                                    BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, iintDescontoLimite, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)
                                Else

                                    BaseCalculo_SC(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, dblConsumoC, 0, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, ldblVlrSubvTot, 9999, aboolMicroGeracaoConvenioSefaz, dblTarMenosDescontoA, dblTarMenosDescontoB)

                                End If
                                'FIM CALCULO RESIDENCIA

                            End If

                            ' dblParcela must advance after the base call, since that call still
                            ' needs the previous limit.
                            dblParcela = dblLimiteParc

                            ' The GD II subsidy difference B − A is added on top of the per-band
                            ' subsidy summed above.
                            ldblValorSubvGD = dblTarMenosDescontoB - dblTarMenosDescontoA

                            ' Continuing the examples, B 45.00 and A 9.00 add 36.00. Outside GD II
                            ' both are 0 and this adds 0.00.
                            ldblVlrSubvTot += Arredondar(ldblValorSubvGD, 2)

                        Else
                            'calcular a base de tusd para base de outros tributos
                            If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                ' Same split at the residential limit as in SC, without the GD
                                ' amounts. BaseCalculo gets 0 in the subsidy-total position and
                                ' False last.
                                If (dblLimiteParc >= lngLimRes And dblParcela < lngLimRes) Then
                                    intConsumoAcumTusdPTE = CInt(dblConsumoC - (lngLimRes - dblParcela))
                                    If intConsumoAcumTusdPTE < 0 Then
                                        intConsumoAcumTusdPTE = 0
                                    End If
                                    iintDescontoLimite = CInt(dblConsumoC - intConsumoAcumTusdPTE)

                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRes, lngLimRes + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                                Else
                                    ' intConsumoAcumTusdPTE is whatever an earlier row left, 0 on
                                    ' the first row.
                                    iintDescontoLimite = CInt(dblConsumoC - intConsumoAcumTusdPTE)
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, iintDescontoLimite, 0, dblLimiteParc, lngLimRes, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                                End If
                            ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                ' Once accumulated kWh reach the limit, the excess goes as the
                                ' above-limit quantity and the limit as the below-limit one. 250
                                ' against 220 sends 30 and 220.
                                If dblConsumoAcumTarBranca >= lngLimRes Then
                                    intConsumoAcumTusdPTE = CInt(dblConsumoAcumTarBranca - lngLimRes)
                                    iintDescontoLimite = lngLimRes
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRes, lngLimRes + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                                Else
                                    iintDescontoLimite = CInt(dblConsumoC - intConsumoAcumTusdPTE)
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                                End If
                            ElseIf Left(astrClasse, 1) = "5" Then
                                If dblConsumoAcumTarBranca >= lngLimRur Then
                                    intConsumoAcumTusdPTE = CInt(dblConsumoAcumTarBranca - lngLimRur)
                                    iintDescontoLimite = lngLimRur
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, lngLimRur, lngLimRur + 1.0, iintDescontoLimite, intConsumoAcumTusdPTE, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                                Else
                                    iintDescontoLimite = CInt(dblConsumoC - intConsumoAcumTusdPTE)
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                                End If
                            Else
                                ' For these classes intConsumoAcumTusdPTE is never set, so it
                                ' stays 0 and the whole band goes as the below-limit quantity.
                                iintDescontoLimite = CInt(dblConsumoC - intConsumoAcumTusdPTE)
                                BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, dblVlrTarEnergAnter - dblVlrTarTusdP, dblConsumoAcumTarBranca, 0, iintDescontoLimite, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)
                            End If

                            ' Advances after the base call for the same reason as in SC.
                            dblParcela = dblLimiteParc
                        End If

                        'calculo reativo
                        If astrIsentoReativo = "N" Then
                            strComposicaoReativo = ""

                            ' dblConsumoFat is 0 only after the last band, so the surcharge is
                            ' worked out at most on that row.
                            If dblConsumoFat = 0 Then
                                If adblFatorPotencia < 0.92 Then
                                    ' A power factor of 0 would divide by zero, so it gets no
                                    ' surcharge.
                                    If adblFatorPotencia <> 0 Then
                                        dblVlrReativo = Truncate(dblConsumoC * dblVlrTarEnergAtual, 2)
                                        ' Factor 0.80 gives 0.92 / 0.80 − 1 = 0.15. A 100-kWh band
                                        ' at 0.50 gives 50.00, and the surcharge is 7.50.
                                        dblFatorPotencia = ((0.92 / adblFatorPotencia) - 1)

                                        dblVlrComplReativo = Truncate(dblVlrReativo * dblFatorPotencia, 2)

                                        strComposicaoReativo = "( " & dblVlrReativo & " x " & Format(dblFatorPotencia, "#,#####0.00000") & " ) "
                                        BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblVlrTarEnergAtual, (dblVlrTarEnergAnter - dblVlrTarTusdP), dblConsumoAcumTarBranca, 0, dblVlrComplReativo, 0, 0, 0, alngMatricula, dblValorBaseTUSDPTE, dblValorBaseTUSDP, doubleValorSubvTar, 0, dblConsumoC, False)

                                        ' The surcharge goes straight into the invoice total,
                                        ' separate from the base line added at the end of the row.
                                        doubleTotalNota = Truncate(doubleTotalNota + dblVlrComplReativo, 2)
                                    End If
                                End If
                            End If
                        End If

                        ' Only the generation branch sets this flag, so units without generation
                        ' never get these availability lines.
                        If aintBaseICMS_Liga = 1 Then

                            If aintgrupo_gd = 2 Then
                                ' Read below billed means availability applies. For groups other
                                ' than GD II the availability kWh are the shortfall: 30 − 18 = 12
                                ' kWh × 0.50 = 6.00. GD II takes the full availability kWh.
                                If adblConsumoLido < adblConsumoFat Then
                                    dblVlrCustoCon = dblConsumoR50
                                    dblValorCustoCon = Truncate(dblVlrCustoCon * dblVlrTarEnergAtual, 2)
                                    ldblValorCustoConDE = dblValorCustoCon
                                Else
                                    ' Otherwise the band's TE base and kWh stand in for the
                                    ' availability amount and kWh.
                                    dblValorCustoCon = dblValorBaseTUSDPTE
                                    dblVlrCustoCon = dblConsumoC
                                End If

                                ' The row number is appended as text: item 0 gives "0302110080"
                                ' and item 1 gives "0302110081".
                                AdicionaGridItem("030211008" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                            Else
                                If adblConsumoLido < adblConsumoFat Then
                                    dblVlrCustoCon = (dblConsumoR50 - adblConsumoLido)
                                    dblValorCustoCon = Truncate(dblVlrCustoCon * dblVlrTarEnergAtual, 2)
                                    ldblValorCustoConDE = dblValorCustoCon
                                Else
                                    dblValorCustoCon = dblValorBaseTUSDPTE
                                    dblVlrCustoCon = dblConsumoC
                                End If

                                AdicionaGridItem("030211008" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                            End If

                            ' GD II adds the TUSD line only with a positive flag tariff, and
                            ' always adds the two reading lines.
                            If aintgrupo_gd = 2 Then
                                If dblVlrTarEnergAnter > 0 Then
                                    AdicionaGridItem("030212008" & CType(intItem, Integer), dblValorCustoCon, strDescTUSD, "N", "N")
                                End If
                                AdicionaGridItem("030301009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("030401009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                            Else
                                ' Other groups add connection lines only when the reading is below
                                ' the billed kWh and compensated kWh are positive.
                                If adblConsumoLido < adblConsumoFat And adblReversokWhFat > 0 Then
                                    If adblCustoConexao > 0 Then
                                        AdicionaGridItem("030202008" & CType(intItem, Integer), dblValorCustoCon, "( " & dblVlrCustoCon & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " )", "N", "N")
                                    End If
                                    If dblVlrTarEnergAnter > 0 Then
                                        AdicionaGridItem("030212008" & CType(intItem, Integer), dblValorCustoCon, strDescTUSD, "N", "N")
                                    End If
                                End If
                                AdicionaGridItem("030301009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("030401009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                            End If

                        End If

                        ' A white-tariff row that never matched a post, with intParcela3 still 0,
                        ' falls into the Else and uses the third post's codes.
                        If aintTarifaBranca = 1 Then
                            If intParcela3 = 1 Then
                                AdicionaGridItem("030201019" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                                AdicionaGridItem("030211019" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                            ElseIf intParcela3 = 2 Then
                                AdicionaGridItem("030201029" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                                AdicionaGridItem("030211029" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                            Else
                                AdicionaGridItem("030201039" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                                AdicionaGridItem("030211039" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                            End If
                        Else
                            ' Conventional rows always add the consumption line, and add the TUSD
                            ' line only with a positive flag amount.
                            AdicionaGridItem("030201009" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                            If dblValorBaseTUSDP > 0 Then
                                AdicionaGridItem("030211009" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                            End If
                        End If

                        ' White-tariff generation adds per-post lines with the band kWh and the
                        ' compensated kWh.
                        If aintMicroGeracao = 1 And aintTarifaBranca = 1 Then
                            If intParcela3 = 1 Then
                                AdicionaGridItem("030303007" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                                AdicionaGridItem("030403007" & CType(intItem, Integer), adblReversokWhFat, "", "N", "N")
                            ElseIf intParcela3 = 2 Then
                                AdicionaGridItem("030303008" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                                AdicionaGridItem("030403008" & CType(intItem, Integer), adblReversokWhFat, "", "N", "N")
                            ElseIf intParcela3 = 3 Then
                                AdicionaGridItem("030303009" & CType(intItem, Integer), dblConsumoC, "", "N", "N")
                                AdicionaGridItem("030403009" & CType(intItem, Integer), adblReversokWhFat, "", "N", "N")
                            End If
                        ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then
                            ' GD II lists the credit kWh where the other groups list the reading.
                            ' The "0315010090" code has no intItem suffix, so it is the same on
                            ' every row that reaches it.
                            If aintBaseICMS_Liga = 0 Then
                                If aintgrupo_gd = 2 Then
                                    AdicionaGridItem("030301009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("030401009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("031301009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("031401009" & CType(intItem, Integer), dblVlrTotalTUSDP, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        iintMicroGeracao = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & CType(intItem, Integer), adblConsumoLidoReal, "", "N", "N")
                                Else
                                    AdicionaGridItem("030301009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("030401009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("031301009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("031401009" & CType(intItem, Integer), dblVlrTotalTUSDP, "", "N", "N")
                                    AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    AdicionaGridItem("030201008" & CType(intItem, Integer), adblConsumoLidoReal, "", "N", "N")
                                End If
                            Else
                                If aintgrupo_gd = 2 Then
                                    AdicionaGridItem("030301009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("030401009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("031301009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("031401009" & CType(intItem, Integer), dblVlrTotalTUSDP, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        iintMicroGeracao = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & CType(intItem, Integer), adblConsumoLidoReal, "", "N", "N")
                                Else
                                    AdicionaGridItem("030301009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("030401009" & CType(intItem, Integer), adblConsumoLido, "", "N", "N")
                                    AdicionaGridItem("031301009" & CType(intItem, Integer), dblVlrTotalTEP, "", "N", "N")
                                    AdicionaGridItem("031401009" & CType(intItem, Integer), dblVlrTotalTUSDP, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        iintMicroGeracao = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & CType(intItem, Integer), adblConsumoLidoReal, "", "N", "N")
                                End If
                            End If
                        End If

                        ' True unless both injected figures are negative. Only then does the else
                        ' emit just the two base lines.
                        If adblReversokWhFat >= 0 Or adblReversokWh >= 0 Then

                            ' Per-post generation lines show the reading and the row's 12xx and
                            ' 1301 tariffs, with the totals computed in the generation branch.
                            If aintMicroGeracao = 1 And aintTarifaBranca = 1 Then
                                If intParcela3 = 1 Then
                                    AdicionaGridItem("030303017" & CType(intItem, Integer), dblVlrTotalTE, "( " & adblConsumoLido & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403017" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & adblConsumoLido & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                ElseIf intParcela3 = 2 Then
                                    AdicionaGridItem("030303018" & CType(intItem, Integer), dblVlrTotalTE, "( " & adblConsumoLido & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403018" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & adblConsumoLido & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                ElseIf intParcela3 = 3 Then
                                    AdicionaGridItem("030303019" & CType(intItem, Integer), dblVlrTotalTE, "( " & adblConsumoLido & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403019" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & adblConsumoLido & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                End If

                            ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then
                                ' Generating units above availability. GD II adds the GD
                                ' consumption and credit lines, and other groups add reading and
                                ' credit lines.
                                If aintBaseICMS_Liga = 0 Then
                                    If aintgrupo_gd = 2 Then

                                        ' Unlike the rounded value set earlier in the availability
                                        ' branch, these amounts go to the grid unrounded.
                                        If adblReversokWh < adblConsumoFat Then
                                            ' With no injection the reading is priced, and
                                            ' otherwise the billed kWh are. For example, 70 × 0.50
                                            ' = 35.00 goes to the grid unrounded.
                                            If adblReversokWh = 0 Then
                                                ldblValorTEGDOld = (adblConsumoLido * dblVlrTarEnergAtual)
                                                AdicionaGridItem("0302020079", ldblValorTEGDOld, "( " & adblConsumoLido & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " ) ", "S", "S")
                                            Else
                                                ldblValorTEGDOld = (adblConsumoFat * dblVlrTarEnergAtual)
                                                AdicionaGridItem("0302020079", ldblValorTEGDOld, "( " & adblConsumoFat & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " ) ", "S", "S")
                                            End If
                                        Else
                                            ldblValorTEGDOld = (adblConsumoFat * dblVlrTarEnergAtual)
                                            AdicionaGridItem("0302020079", ldblValorTEGDOld, "( " & adblConsumoFat & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                        ' Net GD rate = (1201 tariff + 1301 tariff) − their
                                        ' discounted parts. For example, 0.30 + 0.25 − (0.06 +
                                        ' 0.025) = 0.465.
                                        Dim ldbldescTeTusG As Object = dblVlrTarTusdAnter + dblVlrTarEnergBand - ((dblVlrTarTusdAnter * idblDescontoGD_tusd) + (dblVlrTarEnergBand * idblDescontoGD_te))
                                        ' Totals minus credits. 50.00 + 60.00 − (15.00 + 10.00)
                                        ' gives 85.00.
                                        Dim ldblvltConsGD As Object = dblVlrTotalTUSD + dblVlrTotalTE - (dblTotalNovaTarP + dblTotalNovaTar)

                                        ' dblTotalNovaTar and dblTotalNovaTarP are positive after
                                        ' the GD II step above. This path negates them for
                                        ' display, while the other path shows them positive with
                                        ' different flags.
                                        If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                            ' The composite line needs either credit kWh to be
                                            ' positive, and each detail line needs its own kWh
                                            ' positive. The descriptions show the GD II rates
                                            ' after the in-place discount multiplications.
                                            If dblVlrTotalTEP > 0 Or dblVlrTotalTUSDP > 0 Then
                                                AdicionaGridItem("0302020078", ldblvltConsGD, "( " & dblVlrTotalTEP & " x " & Format(ldbldescTeTusG, "#,#####0.00000") & " ) ", "S", "S")
                                            End If
                                            If dblVlrTotalTEP > 0 Then
                                                AdicionaGridItem("030302009" & CType(intItem, Integer), dblVlrTotalTE, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "N", "N")
                                            End If
                                            If dblVlrTotalTEP > 0 Then
                                                AdicionaGridItem("030402009" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & dblVlrTotalTEP & " x " & Format(dblTeNovoGS, "#,#####0.00000") & " ) ", "N", "N")
                                            End If
                                            If dblVlrTotalTEP > 0 Then
                                                AdicionaGridItem("031302009" & CType(intItem, Integer), dblTotalNovaTar * -1, "( " & dblVlrTotalTEP & " x " & Format(dblTusdNovoGS, "#,#####0.00000") & " ) ", "N", "N")
                                            End If
                                            If dblVlrTotalTUSDP > 0 Then
                                                AdicionaGridItem("031402009" & CType(intItem, Integer), dblTotalNovaTarP * -1, "( " & dblVlrTotalTUSDP & " x " & Format(dblTeNovoGS, "#,#####0.00000") & " ) ", "N", "N")
                                            End If
                                        Else
                                            If dblVlrTotalTEP > 0 Or dblVlrTotalTUSDP > 0 Then
                                                AdicionaGridItem("0302020078", ldblvltConsGD, "( " & dblVlrTotalTEP & " x " & Format(ldbldescTeTusG, "#,#####0.00000") & " ) ", "N", "N")
                                            End If
                                            If dblVlrTotalTEP > 0 Then
                                                AdicionaGridItem("030302009" & CType(intItem, Integer), dblVlrTotalTE, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                            End If
                                            If dblVlrTotalTEP > 0 Then
                                                AdicionaGridItem("030402009" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & dblVlrTotalTEP & " x " & Format(dblTeNovoGS, "#,#####0.00000") & " ) ", "S", "S")
                                            End If
                                            If dblVlrTotalTEP > 0 Then
                                                AdicionaGridItem("031302009" & CType(intItem, Integer), dblTotalNovaTar, "( " & dblVlrTotalTEP & " x " & Format(dblTusdNovoGS, "#,#####0.00000") & " ) ", "S", "S")
                                            End If
                                            If dblVlrTotalTUSDP > 0 Then
                                                AdicionaGridItem("031402009" & CType(intItem, Integer), dblTotalNovaTarP, "( " & dblVlrTotalTUSDP & " x " & Format(dblTeNovoGS, "#,#####0.00000") & " ) ", "S", "S")
                                            End If
                                        End If

                                    Else
                                        ' Other groups show the reading in the text, and the two
                                        ' totals need a positive reading.
                                        If adblConsumoLido > 0 Then
                                            AdicionaGridItem("030302009" & CType(intItem, Integer), dblVlrTotalTE, "( " & adblConsumoLido & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If adblConsumoLido > 0 Then
                                            AdicionaGridItem("030402009" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & adblConsumoLido & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTEP > 0 Then
                                            AdicionaGridItem("031302009" & CType(intItem, Integer), dblTotalNovaTar, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTUSDP > 0 Then
                                            AdicionaGridItem("031402009" & CType(intItem, Integer), dblTotalNovaTarP, "( " & dblVlrTotalTUSDP & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                    End If
                                Else
                                    ' Availability path for GD II. The credits, made positive by
                                    ' the GD II step, are negated for the grid.
                                    If aintgrupo_gd = 2 Then
                                        If dblVlrTotalTEP > 0 Then
                                            AdicionaGridItem("030302009" & CType(intItem, Integer), dblVlrTotalTE, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTEP > 0 Then
                                            AdicionaGridItem("030402009" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTEP > 0 Then
                                            AdicionaGridItem("031302009" & CType(intItem, Integer), dblTotalNovaTar * -1, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTUSDP > 0 Then
                                            AdicionaGridItem("031402009" & CType(intItem, Integer), dblTotalNovaTarP * -1, "( " & dblVlrTotalTUSDP & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                    Else
                                        ' The totals' text shows the billed kWh while the test
                                        ' checks the reading.
                                        If adblConsumoLido > 0 Then
                                            AdicionaGridItem("030302009" & CType(intItem, Integer), dblVlrTotalTE, "( " & adblConsumoFat & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If adblConsumoLido > 0 Then
                                            AdicionaGridItem("030402009" & CType(intItem, Integer), dblVlrTotalTUSD, "( " & adblConsumoFat & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTEP > 0 Then
                                            AdicionaGridItem("031302009" & CType(intItem, Integer), dblTotalNovaTar, "( " & dblVlrTotalTEP & " x " & Format(dblVlrTarTusdAnter, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                        If dblVlrTotalTUSDP > 0 Then
                                            AdicionaGridItem("031402009" & CType(intItem, Integer), dblTotalNovaTarP, "( " & dblVlrTotalTUSDP & " x " & Format(dblVlrTarEnergBand, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                    End If
                                End If
                            End If

                            If adblCustoConexao > 0 Then
                                ' GD II prints ldblValorTEGDOld as last assigned in the row. Other
                                ' groups print ldblValorCustoConDE only when both the compensated
                                ' kWh and that amount are positive.
                                If aintgrupo_gd = 2 Then
                                    AdicionaGridItem("030701009" & CType(intItem, Integer), ldblValorTEGDOld, "( " & adblCustoConexao & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " ) ", "S", "S")
                                    If adblConsumoLido > adblConsumoFat Then
                                        AdicionaGridItem("0302020079", ldblValorCustoConDE, "( " & dblVlrCustoCon & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " ) ", "S", "S")
                                    End If
                                Else
                                    If adblReversokWhFat > 0 Then
                                        If ldblValorCustoConDE > 0 Then
                                            AdicionaGridItem("030701009" & CType(intItem, Integer), ldblValorCustoConDE, "( " & dblVlrCustoCon & " x " & Format(dblVlrTarEnergAtual, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                    End If
                                End If
                            End If

                            ' White-tariff generation adds the flag line on the off-peak post,
                            ' with the flag tariff kept in dblVlrTE. Conventional generation adds
                            ' it whenever the flag amount is positive.
                            If aintMicroGeracao = 1 And aintTarifaBranca = 1 And (intParcela3 = 3) Then
                                AdicionaGridItem("030212009" & CType(intItem, Integer), dblValorBaseTUSDP, "( " & dblConsumokWhCompensado & " x " & Format(dblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                            ElseIf (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) And aintTarifaBranca = 0 Then
                                If dblValorBaseTUSDP > 0 Then
                                    AdicionaGridItem("030212009" & CType(intItem, Integer), dblValorBaseTUSDP, strDescTUSD, "S", "S")
                                End If
                            End If

                            ' Time-of-use compensation lines are emitted only on the off-peak
                            ' post, or on conventional rows. By then the peak and intermediate
                            ' totals from earlier posts are already set.
                            If intParcela3 = 3 Or intParcela3 = 0 Then
                                ' Each pair checks only its TE total, so the TUSD partner is added
                                ' even when it is 0.
                                If dblVlrTotalTEFat > 0 Then
                                    AdicionaGridItem("030502017" & CType(intItem, Integer), dblVlrTotalTEFat, strComposicao, "N", "N")
                                    AdicionaGridItem("030602007" & CType(intItem, Integer), dblVlrTotalTUSDFat, strComposicao2, "N", "N")
                                End If

                                If dblVlrTotalTEInt > 0 Then
                                    AdicionaGridItem("030502018" & CType(intItem, Integer), dblVlrTotalTEInt, strComposicao1, "N", "N")
                                    AdicionaGridItem("030602008" & CType(intItem, Integer), dblVlrTotalTUSDInt, strComposicao4, "N", "N")
                                End If

                                If dblVlrTotalTEFP > 0 Then
                                    ' The off-peak pair is held back while the availability lines
                                    ' are on.
                                    If aintBaseICMS_Liga = 0 Then
                                        AdicionaGridItem("030502019" & CType(intItem, Integer), dblVlrTotalTEFP, strComposicao3, "N", "N")
                                        AdicionaGridItem("030602009" & CType(intItem, Integer), dblVlrTotalTUSDFP, strComposicao5, "N", "N")
                                    End If
                                End If
                            End If

                            ' Every row on this path adds its TE base line, which already includes
                            ' the GD II availability and credit adjustments.
                            AdicionaGridItem("030202009" & CType(intItem, Integer), dblValorBaseTUSDPTE, strDescBaseICMS, "N", "N")

                            If dblValorComplemento > 0 Then
                                AdicionaGridItem("030412009" & CType(intItem, Integer), dblValorComplemento, "( " & adblReversokWhFat & " x " & Format(dblVlrTE, "#,#####0.00000") & " ) ", "S", "S")
                            End If

                            ' Applies only when the availability kWh exceed the kWh billed in this
                            ' band.
                            If dblVlrCustoCon > dblConsumoC Then
                                ' 100 availability kWh at 0.50 give 50.00. Less totals of 20.00 +
                                ' 10.00, plus 100 × 0.10 = 10.00 and no complement, this leaves
                                ' 30.00.
                                dblSubTotalMicro = Arredondar(Truncate(dblVlrCustoCon * dblVlrTarEnergAtual, 2) - (dblVlrTotalTE + dblVlrTotalTUSD) + (Truncate(dblVlrCustoCon * dblVlrTarEnergAnter, 2) - dblValorComplemento), 2)

                                If dblSubTotalMicro > 0 Then
                                    ' Fixed code with no intItem suffix, so it is the same for
                                    ' every row.
                                    AdicionaGridItem("0302020994", dblSubTotalMicro, "", "N", "N")
                                End If
                            End If

                        Else
                            ' When both injected figures are negative only the base lines are
                            ' added, flagged "S".
                            AdicionaGridItem("030202009" & CType(intItem, Integer), dblValorBaseTUSDPTE, strDescBaseICMS, "S", "S")
                            If dblValorBaseTUSDP > 0 Then
                                AdicionaGridItem("030212009" & CType(intItem, Integer), dblValorBaseTUSDP, strDescTUSD, "S", "S")
                            End If
                        End If

                        ' Fixed code with no intItem suffix, added whenever the surcharge left
                        ' from any row is positive.
                        If astrIsentoReativo = "N" Then
                            If dblVlrComplReativo > 0 Then
                                AdicionaGridItem("0302020012", dblVlrComplReativo, strComposicaoReativo, "S", "S")
                            End If
                        End If

                        ' Reference tariff rows for the band. The flag code is built from the flag
                        ' number, "0" and the tariff from its third character: flag 2 with
                        ' "01B1011101" gives "20B1011101".
                        AdicionaGridItem(strTarifa, dblVlrTarEnergAtual, "", "N", "N")

                        If stringLocalProjeto.ToUpper = "API" Then
                            AdicionaGridItem(Format(integerBanderiaVigente, "0") & "0" & Mid(strTarifa, 3), dblVlrTarEnergAnter, "", "N", "N")
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            AdicionaGridItem(Format(frmVerifContaGBNovo.iintBanderiaVigente, "0") & "0" & Mid(strTarifa, 3), dblVlrTarEnergAnter, "", "N", "N")
                        End If

                        ' The 12xx reference row always takes the 1201 tariff number, even on
                        ' intermediate and off-peak posts, while its value is the post's own 12xx
                        ' tariff.
                        AdicionaGridItem(Left(strTarifa, 6) & "1201", dblVlrTarTusdAnter, "", "N", "N")
                        AdicionaGridItem(Left(strTarifa, 6) & "1301", dblVlrTarEnergBand, "", "N", "N")
                        If stringLocalProjeto.ToUpper = "API" Then
                            ' Flag code of the 1301 row: flag 2 with "01B1011101" gives "2" & "0"
                            ' & "B101" & "1301" = "20B1011301".
                            AdicionaGridItem(Format(integerBanderiaVigente, "0") & "0" & Mid(Left(strTarifa, 6), 3) & "1301", dblVlrTE, "", "N", "N")
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            AdicionaGridItem(Format(frmVerifContaGBNovo.iintBanderiaVigente, "0") & "0" & Mid(Left(strTarifa, 6), 3) & "1301", dblVlrTE, "", "N", "N")
                        End If

                        ' The note total is rounded to 2 places after every band.
                        doubleTotalNota = Arredondar((doubleTotalNota + dblValorBaseTUSDPTE + dblValorBaseTUSDP + dblVlrTarEnerBand - ldblValorTEGD), 2)

                        ' Only conventional rows advance intItem, which keeps their grid codes
                        ' unique. White-tariff posts all use item 0 and are told apart by the code
                        ' digits. dblParcela goes back to 0 after posts 1 and 2 so each post
                        ' starts its own bands at zero.
                        If aintTarifaBranca = 0 Then
                            intItem += 1
                        Else
                            If intParcela3 = 3 Then
                                dblParcela = dblLimiteParc
                                dblConsumoC = 0
                            Else
                                dblParcela = 0
                            End If
                        End If
                        ' The CIP base adds each band's TE base, and is not reset in this method.
                        doubleTotalValorBaseCip += dblValorBaseTUSDPTE

                    End If

                Next

                ' SC non-irrigant bills get the subsidy line, marked "S" only when nonzero. Their
                ' ICMS base line is added only when nonzero. Every other case always adds the base
                ' line, even at 0. doubleTotalBICMS and doubleTotalBICMS1 are not written in this
                ' method.
                If gstrEmpresa_UF = "SC" And lintIrriganteAquicultor = 0 Then
                    ' The subsidy line is rounded to 2 places. Its first flag is "S" only for a
                    ' nonzero total, and the second is always "N".
                    AdicionaGridItem("0302020410", Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"), "N")

                    ldblVlrBaseNormalICMS = Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)

                    If ldblVlrBaseNormalICMS <> 0 Then
                        AdicionaGridItem("0302020035", ldblVlrBaseNormalICMS, "", "N", "N")
                    End If

                Else
                    ' Other states use doubleTotalBICMS alone.
                    ldblVlrBaseNormalICMS = Arredondar(doubleTotalBICMS, 2)
                    AdicionaGridItem("0302020035", ldblVlrBaseNormalICMS, "", "N", "N")
                End If

            End If
        Catch ex As Exception
            ' A bare Throw keeps the original exception and stack trace, and the Catch adds no
            ' handling of its own.
            Throw
        End Try

    End Sub

End Class
