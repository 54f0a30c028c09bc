' Prices one consumption reading by stepping through tariff bands. A tariff query, filtered by a
' band-code prefix chosen from the consumer class and by the current reading date, returns the
' bands. Each band absorbs as much of the remaining billed consumption as its width allows. For
' each band that receives consumption, a branch chosen by class and state grosses up the band
' tariff for ICMS and PIS/COFINS, sometimes splitting the band's kWh at the form's residential or
' rural threshold, and adds the results to form-level totals. Rows go into GradeItensTarifab as
' code, value and description, and each write fills the last row before adding another.
Imports System.Math
Imports System.Data.OleDb
Imports dalmera.ModuloGlobal
Imports dalmera.ModuloLeituraGlobal
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Partial Friend Class frmFaturaAvulsa
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' Splits billed consumption adblConsumoFat across the tariff bands for the class. Each band's
  ''' quantity, amount and unit price go into GradeItensTarifab, and the form-level totals (ICMS
  ''' bases, PIS base, invoice total, CIP base) are increased. Any exception is passed on to the
  ''' caller, so a band calculation that failed is not taken as done.
  ''' </summary>
  Private Sub CalcConsumoQuebrado(ByRef adblconsumoLid As Double, ByRef adblConsumoFat As Double, _
                                ByRef aDtFaturamento As Date, ByRef adblaliqICMS As Double, ByRef astrClasse As String, _
                                ByRef astrUf As String, ByRef adblAliqIcms1 As Object, _
                                ByRef astrIERural As String, ByRef id As String, ByVal dataLeituraAnterior As DateTime,
                                ByVal dataLeituraAtual As DateTime, ByRef astrFase As String, ByRef astrIsentoReativo As Object)
    Try
      Dim strWhereT As String
      Dim dblTarifaBasicaPIS As Double
      Dim dblTarifaBasicaCOF As Double
      Dim dblVlrCOF As Double
      Dim dblVlrPIS As Double
      Dim sglFator_P As Double
      Dim sglFator_C As Double
      Dim dblTarifa As Double
      Dim dblConsumoP As Double
      Dim dblTarifaP As Double
      Dim dblTarifaP1 As Double
      Dim dblTarifaTotal As Double
      Dim dblConsumoR As Double
      Dim dblTarifaFioTC As Double
      Dim strBD As Short
      Dim intI As Short
      Dim dblTotalVlrBEnergia As Double
      Dim dblConsumoTUSD As Double
      ' Holds the kWh assigned to the current band. It is a Double, so fractional consumption is
      ' kept until the CInt splits further down.
      Dim intLimit As Double = 0
      Dim fixo1, fixo2 As Integer
      Dim auxLimit1 As Double
      Dim auxUsoRede As Double ' TESTE
      Dim auxKWh1 As Double ' TESTE. Para a fase A.
      Dim auxKWh2 As Double ' TESTE. Para a fase B/C.
      Dim auxLimKWh1 As Double ' TESTE. Para a fase A.
      Dim auxLimKWh2 As Double ' TESTE. Para a fase B/C.
      Dim auxPerc As Double ' TESTE.
      Dim aliqICMS1 As Double
      Dim aliqICMS2 As Double
      Dim blnTipoUFrural As Boolean
      Dim dblVlrProporcional As Double
      Dim dblFatorProporcional As Double
      Dim dblTarMobile As Double
      Dim dblConsumoRes As Double
      Dim dblConsumoRurT As Double
      Dim QuebrouNoPonto As Boolean
      Dim aliqICMS As Double
      Dim tarifaSemICMS As Double
      Dim dblConsumoF As Double
      Dim auxPisUSoRede As Double
      Dim auxCofUsoRede As Double
      Dim auxPisUSoRede1 As Double
      Dim auxCofUsoRede1 As Double
      Dim strfaixa As String
      Dim auxValorReativo As Double
      Dim auxTotalReativo As Double
      Dim auxConsumoReativo As String
      Dim auxPisReativo As Double
      Dim auxCofReativo As Double
      Dim strParceiro As String
      Dim strRural As String
      Dim strTarifaCheia As Double
      Dim entTarifa As New ENTIDADE.entidadeTarifa
      Dim bllTarifa As New BLL.Repositorio.repositorioTarifa
      Dim consulta As Object
      Dim valorPisReativo As Double
      Dim valorCofReativo As Double
      Dim valorTotalSemPisCofins As Double
      Dim IsentoReativoRev As String
      Dim dblTarifaKwhTUSD As Double


      auxTotalReativo = 0
      auxValorReativo = 0

      valorTotalSemPisCofins = 0
      valorCofReativo = 0
      valorPisReativo = 0

      ' aliqICMS1 starts at 0 because several later steps read it, including some branches that
      ' never look it up.
      aliqICMS1 = 0 : aliqICMS2 = 0
      QuebrouNoPonto = False

      'Definindo a alíquota do PIS e COFINS
      dblTarifaBasicaPIS = (1 - idblAliqPIS / 100)
      dblTarifaBasicaCOF = (1 - idblAliqCOF / 100)

      strBD = 0
      intI = 0
      sglFator_P = 0
      sglFator_C = 0
      dblTarifaP = 0
      dblVlrProporcional = 0
      dblTarifaP1 = 0
      dblTarifaKwhTUSD = 0

      ' dblConsumoP is the consumption still to be distributed. Each band subtracts what it takes,
      ' and bands do no work once it reaches 0.
      dblConsumoP = adblConsumoFat

      auxPisUSoRede = 0
      auxCofUsoRede = 0
      auxPisUSoRede1 = 0
      auxCofUsoRede1 = 0
      ' These form-level PIS/COFINS accumulators are reset here. The ICMS, PIS-base, invoice and
      ' CIP totals are not reset, so they keep whatever value they had on entry.
      auxPisBxRenda = 0
      auxCofBxRenda = 0
      auxTotalPisBxRenda = 0
      auxPisBxRenda1 = 0
      auxCofBxRenda1 = 0
      auxTotalCofBxRenda = 0

      ' Reference per-kWh tariff for a fixed tariff code, divided by 1000 like every
      ' TarifaProporcional result here. It feeds only the TUSD row written after the loop.
      dblTarifaFioTC = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1011101", 3, "", 0) / 1000

      Dim auxCampo As String

      ' The class tests run in this order. 9101 and 9107 must come first because 9107 also passes
      ' the next test (starts with 9, does not end in 1), and 64 must come before the generic
      ' branch, where a leading 6 would match.
      If Strings.Left(astrClasse, 4) = "9101" Or Strings.Left(astrClasse, 4) = "9107" Then
        auxCampo = "LEFT(num,8) = '01B10111' "
      ElseIf Strings.Left(astrClasse, 1) = "9" And Strings.Right(astrClasse, 1) <> "1" Then
        auxCampo = "LEFT(num,8) = '01B10211' "
      ElseIf Strings.Left(astrClasse, 1) = "5" Then
        auxCampo = "LEFT(num,8) = '01B20111' "
      ElseIf Strings.Left(astrClasse, 2) = "64" Then
        auxCampo = "LEFT(num,8) = '01B40111' "
      Else
        ' Here the one-character prefix is compared with numbers, so it is converted to a number
        ' before the comparison.
        If Strings.Left(astrClasse, 1) < 4 Then
          auxCampo = "LEFT(num,8) = '01B31011' "
        ElseIf Strings.Left(astrClasse, 1) = 7 Then
          auxCampo = "LEFT(num,8) = '01B32011' "
        ElseIf Strings.Left(astrClasse, 1) = 4 Then
          auxCampo = "LEFT(num,8) = '01B33011' "
        ElseIf Strings.Left(astrClasse, 1) = 8 Then
          auxCampo = "LEFT(num,8) = '01B34011' "
        ElseIf Strings.Left(astrClasse, 1) = 6 Then
          auxCampo = "LEFT(num,8) = '01B35011' "
        End If
      End If

      entTarifa.DESCRI = auxCampo
      entTarifa.DATANOVA = dataLeituraAtual

      ' Each returned row is treated as one band, in the order returned. consulta is typed Object,
      ' so Count and the loop over it are resolved at run time.
      consulta = bllTarifa.Select_6(entTarifa)

      ' With no rows, nothing is written to the grid and no totals change.
      If consulta.Count > 0 Then

        ' auxTarifaRes is a form field holding the same reference tariff as dblTarifaFioTC. The GO
        ' branch for class 9 not ending in 1 or 7 grosses it up to get the ICMS share of
        ' dblTarifaTotal.
        auxTarifaRes = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1011101", 3, "", 0) / 1000

        For Each oRow As ENTIDADE.entidadeTarifa In consulta


          ' Once the consumption is used up, the remaining bands are skipped, although DoEvents
          ' still runs for each of them.
          If dblConsumoP > 0 Then

            ' LIMITKWH is the band's upper bound in cumulative kWh. A DBNull value becomes 0.
            dblVlrProporcional = IIf(IsDBNull(oRow.LIMITKWH), "0", oRow.LIMITKWH)

            ' Per-kWh tariff of this band, computed by TarifaProporcional from the two reading
            ' dates and the band code, then divided by 1000.
            dblTarifaP = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, oRow.NUM, 3, "", 0) / 1000

            ' Classes beginning with 7 get 15% off the band tariff, rounded to 5 places, so
            ' 0.50000 becomes 0.42500.
            If Strings.Left(astrClasse, 1) = 7 Then
              dblTarifaP = Arredondar(dblTarifaP - (dblTarifaP * 0.15), 5)
            End If

            ' Band width is this band's limit minus the previous band's limit (sglFator_C, which
            ' is 0 for the first band), so the order of the rows decides the split.
            dblConsumoF = dblVlrProporcional - sglFator_C

            ' The band takes all the remaining consumption if it fits, otherwise only its width.
            ' Example with limits 30, 100 and 220 and 250 kWh billed: the bands take 30, then 70,
            ' then 120, leaving 30 for the next band, which uses it up.
            If dblConsumoP <= dblConsumoF Then
              intLimit = dblConsumoP
              dblTarifa = Arredondar((dblConsumoP * dblTarifaP), 2)
              dblConsumoP = 0
            Else
              intLimit = dblConsumoF
              dblTarifa = Arredondar((dblConsumoF * dblTarifaP), 2)
              dblConsumoP = dblConsumoP - dblConsumoF
            End If

            ' sglFator_P is the cumulative kWh through this band (250 after the last band in the
            ' example). Several branches use it to test the threshold and to look up the ICMS
            ' rate.
            sglFator_P = sglFator_P + intLimit

            ' The branches below cover class 9 not ending in 1 or 7, class 9 ending in 1, class 5,
            ' class 62, and all other classes. They differ in how they split the band and how they
            ' gross up its tariff.
            If Strings.Left(astrClasse, 1) = 9 And Strings.Right(astrClasse, 1) <> 1 And Strings.Right(astrClasse, 1) <> 7 Then
              If astrUf = "GO" Then
                ' The band straddles the threshold iintLimRes when its limit reaches it and the
                ' previous limit is below it. limite is this band's kWh below the threshold; fixo2
                ' gets that part and fixo1 the rest. Example: previous limit 100, threshold 220,
                ' 150 kWh in the band gives limite 120, fixo1 30 and fixo2 120. With only 90 kWh
                ' in the band, fixo1 is 0 and fixo2 is 90.
                If dblVlrProporcional >= iintLimRes And sglFator_C < iintLimRes Then
                  Dim limite As Integer = CInt(iintLimRes - sglFator_C)

                  If limite > intLimit Then
                    fixo1 = 0
                    fixo2 = CInt(intLimit)
                  Else
                    fixo1 = CInt(intLimit - limite) 'faixa com alíquota reduzida
                    fixo2 = CInt(intLimit - fixo1)
                  End If

                  ' In GO both rates come from the same call on read consumption, so aliqICMS1
                  ' equals aliqICMS2. All rate lookups use the date in DTPFaturamento, not the
                  ' aDtFaturamento argument.
                  aliqICMS1 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", astrFase)
                  aliqICMS2 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", astrFase)

                  ' The ICMS share is derived from the reference tariff auxTarifaRes, not the band
                  ' tariff. With PIS 1.65, COFINS 7.6 and ICMS 25, the factor is 0.6575 and a
                  ' reference tariff of 0.5 becomes 0.76046. Its ICMS part, 0.19011, times 1.0925
                  ' gives about 0.20770 in dblTarifaTotal.
                  If aliqICMS1 <> 0 Then
                    dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100) + (aliqICMS1 / 100)), 11)
                    aliqICMS = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100) + (aliqICMS2 / 100)), 11)

                    tarifaSemICMS = Arredondar(auxTarifaRes / dblFatorProporcional, 5)
                    dblTarMobile = Arredondar(auxTarifaRes / aliqICMS, 5)

                    dblTarifaTotal = Truncate(tarifaSemICMS * (aliqICMS1 / 100), 5)
                    dblTarifaTotal = Arredondar(dblTarifaTotal * (1 + (idblAliqPIS / 100) + (idblAliqCOF / 100)), 5)

                    ' The part below the threshold goes to idblTotalBICMS and the part above it to
                    ' idblTotalBICMS1.
                    dblConsumoRes = Arredondar(fixo2 * tarifaSemICMS, 2)
                    dblConsumoRurT = Arredondar(fixo1 * dblTarMobile, 2)

                    idblTotalBICMS = idblTotalBICMS + dblConsumoRes
                    idblTotalBICMS1 = idblTotalBICMS1 + dblConsumoRurT
                  End If

                  ' Next, the band tariff is grossed up by PIS and COFINS only and added to
                  ' dblTarifaTotal. This makes dblTarifaTotal the unit price shown when ICMS is
                  ' grouped. The PIS/COFINS amounts of both parts accumulate in auxTotalPisBxRenda
                  ' and auxTotalCofBxRenda.
                  dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)), 11)
                  aliqICMS = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)), 11)

                  tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional, 5)
                  dblTarMobile = Arredondar(dblTarifaP / aliqICMS, 5)

                  dblTarifaTotal = dblTarifaTotal + tarifaSemICMS

                  auxPisBxRenda = Arredondar(fixo2 * tarifaSemICMS * (idblAliqPIS / 100), 2)
                  auxCofBxRenda = Arredondar(fixo2 * tarifaSemICMS * (idblAliqCOF / 100), 2)

                  auxPisBxRenda1 = Arredondar(fixo1 * dblTarMobile * (idblAliqPIS / 100), 2)
                  auxCofBxRenda1 = Arredondar(fixo1 * dblTarMobile * (idblAliqCOF / 100), 2)

                  auxTotalPisBxRenda = auxTotalPisBxRenda + auxPisBxRenda + auxPisBxRenda1
                  auxTotalCofBxRenda = auxTotalCofBxRenda + auxCofBxRenda + auxCofBxRenda1

                Else
                  ' The band lies wholly on one side of the threshold, so the same computation
                  ' runs with a single rate on the whole band quantity intLimit.
                  aliqICMS1 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", astrFase)

                  If aliqICMS1 <> 0 Then
                    dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100) + (aliqICMS1 / 100)), 11)
                    tarifaSemICMS = Arredondar(auxTarifaRes / dblFatorProporcional, 5)
                    dblTarifaTotal = Truncate(tarifaSemICMS * (aliqICMS1 / 100), 5)
                    dblTarifaTotal = Arredondar(dblTarifaTotal * (1 + (idblAliqPIS / 100) + (idblAliqCOF / 100)), 5)

                    dblConsumoRes = Arredondar(intLimit * tarifaSemICMS, 2)
                    idblTotalBICMS = idblTotalBICMS + dblConsumoRes
                  End If

                  dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)), 11)
                  tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional, 5)

                  dblTarifaTotal = dblTarifaTotal + tarifaSemICMS

                  auxPisBxRenda = Arredondar(intLimit * tarifaSemICMS * (idblAliqPIS / 100), 2)
                  auxCofBxRenda = Arredondar(intLimit * tarifaSemICMS * (idblAliqCOF / 100), 2)

                  auxTotalPisBxRenda = auxTotalPisBxRenda + auxPisBxRenda
                  auxTotalCofBxRenda = auxTotalCofBxRenda + auxCofBxRenda
                End If

              Else 'Não GO
                If dblVlrProporcional >= iintLimRes And sglFator_C < iintLimRes Then
                  Dim limite As Integer = CInt(iintLimRes - sglFator_C)
                  ' Outside GO, fixo1 is the part above the threshold, clamped at 0 when the band
                  ' ends below it, and fixo2 is the rest. For 90 kWh with limite 120, fixo1 is 0
                  ' and fixo2 is 90.
                  fixo1 = CInt(intLimit - limite)

                  If fixo1 < 0 Then fixo1 = 0 'Se consumo + fator de acumulo < 200

                  fixo2 = CInt(intLimit - fixo1)

                  ' RS looks up both rates on read consumption with no phase. Other states ask for
                  ' the rate at exactly the threshold and at one kWh above it, which gives the
                  ' rate on each side.
                  If astrUf = "RS" Then
                    aliqICMS1 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", "")
                    aliqICMS2 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", "")
                  Else

                    aliqICMS1 = Aliquota_ICMS(astrUf, iintLimRes, astrClasse, DTPFaturamento.Value, "N", astrFase)
                    aliqICMS2 = Aliquota_ICMS(astrUf, iintLimRes + 1, astrClasse, DTPFaturamento.Value, "N", astrFase)
                  End If

                  ' Division binds before subtraction, so the factor is 1 - (PIS+COFINS)/(1 -
                  ' ICMS). With PIS 1.65, COFINS 7.6 and ICMS 25 the factor is 0.87667, a tariff
                  ' of 0.5 becomes 0.57034, and 100 kWh give 57.034, which divided by 0.75 is
                  ' 76.04533.
                  dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)), 11)
                  aliqICMS = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS2 / 100)), 11)

                  tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional, 5)
                  dblTarMobile = Arredondar(dblTarifaP / aliqICMS, 5)

                  ' These amounts are rounded to 5 places, and the ICMS division that follows is
                  ' not rounded at all.
                  dblConsumoRes = Arredondar(fixo2 * tarifaSemICMS, 5)
                  dblConsumoRurT = Arredondar(fixo1 * dblTarMobile, 5)

                  dblConsumoRes = dblConsumoRes / (1 - (aliqICMS1 / 100))
                  dblConsumoRurT = dblConsumoRurT / (1 - (aliqICMS2 / 100))

                  idblTotalBICMS = idblTotalBICMS + dblConsumoRes
                  idblTotalBICMS1 = idblTotalBICMS1 + dblConsumoRurT
                Else 'Classes 91XX residencial rural
                  ' The band lies wholly below or above the threshold. Outside RS the rate is
                  ' looked up for the cumulative kWh. The amount goes to idblTotalBICMS1 when the
                  ' band's limit is at or past the threshold, and to idblTotalBICMS otherwise.
                  If astrUf = "RS" Then
                    aliqICMS1 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", "")
                  Else
                    aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", astrFase)
                  End If

                  dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)), 11)
                  tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional, 5)
                  dblConsumoRes = Arredondar(intLimit * tarifaSemICMS, 5)
                  dblConsumoRes = dblConsumoRes / (1 - (aliqICMS1 / 100))


                  If dblVlrProporcional >= iintLimRes Then
                    idblTotalBICMS1 = idblTotalBICMS1 + dblConsumoRes
                  Else
                    idblTotalBICMS = idblTotalBICMS + dblConsumoRes
                  End If
                End If
              End If

            ElseIf Strings.Left(astrClasse, 1) = 9 And Strings.Right(astrClasse, 1) = 1 Then
              ' For these classes the threshold is checked against the running total
              ' sglFator_P.
              If sglFator_P >= iintLimRes Then
                ' In RS, above 50 cumulative kWh, the whole cumulative quantity sglFator_P (not
                ' just this band) is priced at the rate returned for 9999999 kWh.
                If astrUf = "RS" Then

                  If sglFator_P > 50 Then
                    fixo1 = 0
                    fixo2 = CInt(sglFator_P)
                    aliqICMS1 = Aliquota_ICMS(astrUf, 9999999, astrClasse, DTPFaturamento.Value, "N", "")
                    aliqICMS2 = aliqICMS1
                  End If

                ElseIf astrUf = "GO" Then
                  ' GO prices the whole band at one rate. The rate comes from read consumption
                  ' when that is 50 kWh or less, and from billed consumption otherwise.
                  fixo1 = 0
                  fixo2 = CInt(intLimit)
                  If adblconsumoLid <= 50 Then
                    aliqICMS1 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", astrFase)

                  Else
                    aliqICMS1 = Aliquota_ICMS(astrUf, adblConsumoFat, astrClasse, DTPFaturamento.Value, "N", astrFase)
                  End If
                  aliqICMS2 = 0
                Else
                  ' In other states fixo1 is the part of this band above the threshold. Example:
                  ' threshold 200, 150 kWh before the band and 100 in it give sglFator_P 250,
                  ' Max(150, 200) = 200, fixo1 50 and fixo2 50. If the band starts above 200, Max
                  ' returns its start and fixo1 is the whole band.
                  fixo1 = CInt(sglFator_P - Max(sglFator_P - intLimit, iintLimRes))
                  fixo2 = CInt(intLimit - fixo1)
                  aliqICMS1 = Aliquota_ICMS(astrUf, iintLimRes, astrClasse, DTPFaturamento.Value, "N", astrFase)
                  aliqICMS2 = Aliquota_ICMS(astrUf, iintLimRes + 1, astrClasse, DTPFaturamento.Value, "N", astrFase)
                End If

                dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)), 11)
                aliqICMS = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS2 / 100)), 11)

                ' Here the PIS/COFINS factor and the ICMS divisor are both applied to the unit
                ' tariff before rounding, so the amounts below need no further ICMS division.
                tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100)), 5)
                dblTarMobile = Arredondar(dblTarifaP / aliqICMS / (1 - (aliqICMS2 / 100)), 5)

                dblConsumoRes = Arredondar(fixo2 * tarifaSemICMS, 2)
                dblConsumoRurT = Arredondar(fixo1 * dblTarMobile, 2)

                idblTotalBICMS = idblTotalBICMS + dblConsumoRes
                idblTotalBICMS1 = idblTotalBICMS1 + dblConsumoRurT

              Else
                ' Below the threshold, the rate is looked up for the cumulative kWh and the whole
                ' band goes to idblTotalBICMS.
                aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", astrFase)
                dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)), 11)
                tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100)), 5)
                dblConsumoRes = Arredondar(intLimit * tarifaSemICMS, 2)
                idblTotalBICMS = idblTotalBICMS + dblConsumoRes
              End If

            ElseIf Strings.Left(astrClasse, 1) = 5 Then
              ' Class 5 follows the logic for class 9 ending in 1, but uses the rural threshold
              ' iintLimRur and passes astrIERural where other branches pass the phase.
              If sglFator_P >= iintLimRur Then
                fixo1 = CInt(sglFator_P - Max(sglFator_P - intLimit, iintLimRur))
                fixo2 = CInt(intLimit - fixo1)
                If astrUf = "GO" Then
                  If adblconsumoLid <= 50 Then
                    aliqICMS1 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", astrIERural)
                    aliqICMS2 = Aliquota_ICMS(astrUf, adblconsumoLid, astrClasse, DTPFaturamento.Value, "N", astrIERural)
                  Else
                    aliqICMS1 = Aliquota_ICMS(astrUf, adblConsumoFat, astrClasse, DTPFaturamento.Value, "N", astrIERural)
                    aliqICMS2 = Aliquota_ICMS(astrUf, adblConsumoFat, astrClasse, DTPFaturamento.Value, "N", astrIERural)
                  End If
                  ' This GO path is the only place that writes the rate back to the caller,
                  ' through the ByRef adblAliqIcms1.
                  adblAliqIcms1 = CDbl(aliqICMS1)
                Else
                  aliqICMS1 = Aliquota_ICMS(astrUf, iintLimRur, astrClasse, DTPFaturamento.Value, "N", astrIERural)
                  aliqICMS2 = Aliquota_ICMS(astrUf, iintLimRur + 1, astrClasse, DTPFaturamento.Value, "N", astrIERural)

                End If

                dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)), 11)
                aliqICMS = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS2 / 100)), 11)

                tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100)), 5)
                dblTarMobile = Arredondar(dblTarifaP / aliqICMS / (1 - (aliqICMS2 / 100)), 5)

                dblConsumoRes = Arredondar(fixo2 * tarifaSemICMS, 2)
                dblConsumoRurT = Arredondar(fixo1 * dblTarMobile, 2)
                idblTotalBICMS = idblTotalBICMS + dblConsumoRes
                idblTotalBICMS1 = idblTotalBICMS1 + dblConsumoRurT

              Else
                aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", astrIERural)
                dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)), 11)
                tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100)), 5)
                dblConsumoRes = Arredondar(intLimit * tarifaSemICMS, 2)
                idblTotalBICMS = idblTotalBICMS + dblConsumoRes
              End If

            ElseIf Strings.Left(astrClasse, 2) = 62 Then
              If strIsentoICMS = "N" Then 'AS CLASSES 62XX PARA GOIÂNIA (IPTU) SEMPRE serão tributadas,
                'mesmo tendo o CHK de isento marcado
                aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", "")
                ' When taxed, the factor subtracts PIS, COFINS and the caller's adblaliqICMS
                ' together. The aliqICMS1 looked up above is not used in this factor, but it stays
                ' set for the PIS-base and reactive steps further down.
                dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100) + (adblaliqICMS / 100)), 11)
                tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional, 5)
                dblConsumoRes = Arredondar(intLimit * tarifaSemICMS, 2)
                idblTotalBICMS = idblTotalBICMS + dblConsumoRes
              Else
                ' When exempt, ICMS is left out of the factor, but the tariff is still divided by
                ' (1 - aliqICMS1). This branch does not look aliqICMS1 up, so it holds the value
                ' from the previous band, or 0 on the first band.
                dblFatorProporcional = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100)), 11)
                tarifaSemICMS = Arredondar(dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100)), 5)
                dblConsumoRes = Arredondar(intLimit * tarifaSemICMS, 2)
                idblTotalBICMS = idblTotalBICMS + dblConsumoRes
              End If

            Else
              ' All other classes use the same formula as the non-GO class 9 branches, but with no
              ' intermediate rounding; only the running ICMS total is rounded to 2 places.
              aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", astrFase)
              dblFatorProporcional = 1 - (((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)))
              tarifaSemICMS = dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100))
              dblConsumoRes = intLimit * tarifaSemICMS
              idblTotalBICMS = Arredondar(idblTotalBICMS + dblConsumoRes, 2)
            End If

            ' The current limit becomes the previous limit used for the next band's width.
            sglFator_C = dblVlrProporcional

            ' strFP is a form field, set to the string "1" on every band before the power-factor
            ' check.
            strFP = CStr(1)

            ' The reactive surcharge is considered only on the band that used up the consumption.
            ' Its base is that band's kWh times its tariff, and its ratio is 0.92 / FP - 1. With
            ' an FP of 0.8 the ratio is 0.15, so a base of 100.00 adds 15.00.
            If dblConsumoP = 0 Then
              If strFP < CStr(0.92) Then
                If strFP <> 0 Then
                  vlrBaseConsumoReativo = intLimit * dblTarifaP
                  auxConsumoReativo = CStr(0.92 / CDbl(strFP))
                  auxConsumoReativo = CDbl(auxConsumoReativo) - 1
                  auxValorReativo = Arredondar(vlrBaseConsumoReativo * CDbl(auxConsumoReativo), 2)
                  ' Unless the consumer is exempt, the surcharge's ICMS base is added for GO, RS
                  ' and SC, and the surcharge is added to the invoice total for every state. The
                  ' GO call passes astrIERural as the fifth argument where the others pass "N".
                  If astrIsentoReativo = "N" Then
                    If astrUf = "GO" Then
                      aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, astrIERural, astrFase)
                      dblFatorProporcional = 1 - (((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)))
                      tarifaSemICMS = dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100))
                      dblConsumoRes = (intLimit * tarifaSemICMS) * CDbl(auxConsumoReativo)
                      idblTotalBICMS = Arredondar(idblTotalBICMS + dblConsumoRes, 2)
                    ElseIf astrUf = "RS" Then
                      aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", "")
                      dblFatorProporcional = 1 - (((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)))
                      tarifaSemICMS = dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100))
                      dblConsumoRes = (intLimit * tarifaSemICMS) * CDbl(auxConsumoReativo)
                      idblTotalBICMS = Arredondar(idblTotalBICMS + dblConsumoRes, 2)
                    ElseIf astrUf = "SC" Then
                      aliqICMS1 = Aliquota_ICMS(astrUf, sglFator_P, astrClasse, DTPFaturamento.Value, "N", "")
                      dblFatorProporcional = 1 - (((idblAliqPIS / 100) + (idblAliqCOF / 100)) / (1 - (aliqICMS1 / 100)))
                      tarifaSemICMS = dblTarifaP / dblFatorProporcional / (1 - (aliqICMS1 / 100))
                      dblConsumoRes = (intLimit * tarifaSemICMS) * CDbl(auxConsumoReativo)
                      idblTotalBICMS = Arredondar(idblTotalBICMS + dblConsumoRes, 2)
                    End If
                    idblTotalNota = Arredondar(idblTotalNota + auxValorReativo, 2)
                  End If
                End If
              End If
            End If

            'Classe de Parceiro (Promoção Chespirito)
            If istrSigla = "BELVARIA" Then
              'Classes Residenciais que oferecem o desconto do PIS/COFINS
              If Strings.Left(astrClasse, 1) = "9" And Strings.Right(astrClasse, 1) <> "1" And Strings.Right(astrClasse, 1) <> "7" Then
                ' For the BELVARIA partner, class 9 not ending in 1 or 7 shows tarifaSemICMS when
                ' this band's ICMS rate is 0 and dblTarifaTotal otherwise. All other classes show
                ' tarifaSemICMS.
                If aliqICMS1 = 0 Then
                  strParceiro = "( " & intLimit & " x " & FormatNumber(tarifaSemICMS, 5) & " ) = " & _
                                VB6.Format(Arredondar(intLimit * tarifaSemICMS, 2), "standard")
                  strTarifaCheia = VB6.Format(Arredondar(intLimit * tarifaSemICMS, 2), "standard")
                Else
                  strParceiro = "( " & intLimit & " x " & FormatNumber(dblTarifaTotal, 5) & " ) = " & _
                                VB6.Format(Arredondar(intLimit * dblTarifaTotal, 2), "standard")
                  strTarifaCheia = VB6.Format(Arredondar(intLimit * dblTarifaTotal, 2), "standard")
                End If
              Else
                strParceiro = "( " & intLimit & " x " & FormatNumber(tarifaSemICMS, 5) & " ) = " & _
                              VB6.Format(Arredondar(intLimit * tarifaSemICMS, 2), "standard")
                strTarifaCheia = VB6.Format(Arredondar(intLimit * tarifaSemICMS, 2), "standard")
              End If
            Else
              ' Without the partner, the description shows the plain band tariff and the band
              ' amount dblTarifa.
              strParceiro = "( " & intLimit & " x " & FormatNumber(dblTarifaP, 5) & " ) = " & _
                            VB6.Format(dblTarifa, "standard")
              strTarifaCheia = VB6.Format(dblTarifa, "standard")
            End If

            ' The header rows 030201008 and 030202008 (plus strBD) come first. When read
            ' consumption is below billed, they carry read consumption and intI becomes 1, so they
            ' appear once. Otherwise intI stays 0, and the pair is written again for every band
            ' with that band's quantity and amount.
            If intI = 0 Then
              If adblconsumoLid < adblConsumoFat Then
                If istrSigla = "PRITAVEX" Then
                  dblConsumoR = adblconsumoLid
                  ' For PRITAVEX the amount is billed consumption at the first band's tariff; for
                  ' others it is read consumption at that tariff.
                  dblTarifaP1 = Arredondar(adblConsumoFat * dblTarifaP, 2)
                  intI = 1
                Else
                  dblConsumoR = adblconsumoLid
                  dblTarifaP1 = Arredondar(dblConsumoR * dblTarifaP, 2)
                  intI = 1
                End If
              Else
                dblTarifaP1 = dblTarifa
                dblConsumoR = intLimit
              End If

              ' Each write fills the last row and then adds one, so an empty row sits at the end
              ' while the loop runs.
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "030201008" & CStr(strBD))
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblConsumoR)
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
              GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "030202008" & CStr(strBD))
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblTarifaP1)
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "( " & adblconsumoLid & " x " & FormatNumber(dblTarifaP, 5) & " )")
              GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
            End If
            ' Per-band rows: the quantity goes under 030201009 and the amount under 030202009,
            ' each with the strBD suffix that keeps bands apart.
            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "030201009" & CStr(strBD))
            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, intLimit)
            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
            GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "030202009" & CStr(strBD))

            ' With ICMS grouping (config agrupar.icms = "S"), the amount is tax-inclusive:
            ' intLimit times dblTarifaTotal for class 9 not ending in 1 or 7, otherwise the sum of
            ' the band's two ICMS parts. Without grouping it is the plain band amount dblTarifa.
            If GetConfig("agrupar.icms", Nothing, Nothing, "") = "S" Then

              If (Strings.Left(astrClasse, 1) = "9") And (Strings.Right(astrClasse, 1) <> "1") And (Strings.Right(astrClasse, 1) <> "7") Then
                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, Arredondar(intLimit * dblTarifaTotal, 2))
              Else
                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, Arredondar(dblConsumoRes + dblConsumoRurT, 2))
              End If
            Else
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblTarifa)
            End If

            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, strParceiro)
            GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1

            ' The reactive rows are the surcharge, then the surcharge grossed up by ICMS, PIS and
            ' COFINS. With 15.00 and 25 + 1.65 + 7.6 percent, the second row is 15.00 / 0.6575 =
            ' 22.81.
            If astrIsentoReativo = "N" Then
              If auxValorReativo > 0 Then

                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302020012")
                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, auxValorReativo)
                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
                GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1

                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302020112")
                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, Arredondar(auxValorReativo / (1 - ((aliqICMS1 + idblAliqPIS + idblAliqCOF) / 100)), 2))
                GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
                GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1


              End If
            End If

            ' Band row holding the band code and its unit tariff, tax-inclusive when grouping and
            ' plain otherwise.
            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, oRow.NUM)

            If GetConfig("agrupar.icms", Nothing, Nothing, "") = "S" Then
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblTarifaTotal)
            Else
              GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblTarifaP)
            End If

            GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1

            ' PIS base per band: the band's kWh times tarifaSemICMS when there is no ICMS, times
            ' the plain band tariff in RS, and times dblTarifaTotal elsewhere. These additions are
            ' not rounded.
            If aliqICMS1 = 0 Then
              idblTotalBPis = idblTotalBPis + (intLimit * tarifaSemICMS)
            Else
              If astrUf = "RS" Then
                idblTotalBPis = idblTotalBPis + (intLimit * dblTarifaP)
              Else
                idblTotalBPis = idblTotalBPis + (intLimit * dblTarifaTotal)
              End If
            End If

            ' Sums the per-band full amounts. strTarifaCheia is a Double, so the
            ' "standard"-formatted text assigned above was converted back into a number.
            dblTotalVlrBEnergia = dblTotalVlrBEnergia + strTarifaCheia

            ' The invoice total and the CIP base both receive the plain band amount, rounded to 2
            ' places after each addition.
            idblTotalNota = Arredondar(idblTotalNota + dblTarifa, 2)

            idblTotalVlrBaseCip = Arredondar(idblTotalVlrBaseCip + dblTarifa, 2)
            ' strBD counts the bands that received consumption and supplies the suffix for the
            ' next band's row codes.
            strBD = strBD + 1
          End If
          ' DoEvents lets the form handle pending messages between bands, so user actions can run
          ' while this is in progress.
          Application.DoEvents()
        Next

        ' Energy total row: the sum of the per-band full amounts.
        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302020190")
        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblTotalVlrBEnergia)
        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1


        ' Classes 9104, 9105 and 9106 get a TUSD row: the reference tariff grossed up by PIS,
        ' COFINS and the last band's ICMS rate, times billed consumption, minus the energy total.
        ' Example: 0.6 / 0.6575 × 100 kWh = 91.25, and with an energy total of 80.00 the row is
        ' 11.25.
        If astrClasse = "9104" Or astrClasse = "9105" Or astrClasse = "9106" Then

          dblConsumoTUSD = Truncate(1 - ((idblAliqPIS / 100) + (idblAliqCOF / 100) + (aliqICMS1 / 100)), 11)
          dblConsumoTUSD = (dblTarifaFioTC / dblConsumoTUSD) * adblConsumoFat
          dblConsumoTUSD = Arredondar(dblConsumoTUSD - dblTotalVlrBEnergia, 2)

          GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302090005")
          GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblConsumoTUSD)
          GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
          GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
        End If

        ' Removes the trailing empty row left by the last write; the Rows > 1 guard keeps at least
        ' one row.
        If GradeItensTarifab.Rows > 1 Then
          GradeItensTarifab.RemoveItem(GradeItensTarifab.Rows - 1)
        End If

      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

End Class
