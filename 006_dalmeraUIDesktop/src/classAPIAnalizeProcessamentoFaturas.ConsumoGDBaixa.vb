' Computes the consumption charges of one bill that has GD, using tariff rows as consumption
' brackets. First it sets a GD limit from the supply phase and builds a tariff-number range from
' the class and the aintTarifaBranca flag. It then loads the matching rows through
' repositorioTarifa.Select_7 and walks them in order. On the first row only, it prices reverse
' energy and the GD compensation returned by BuscaValorCompensacaoGDII_BaixaRenda, and it picks
' between a connection-cost mode and a compensation mode. On every row that still has consumption
' left, it prices the bracket, hands the amounts to BaseCalculo_SP or BaseCalculo, and records
' each figure through AdicionaGridItem. Some class fields are zeroed at the start, while
' doubleTotalNota and doubleTotalValorBaseCip are only added to and doubleTotalBICMS and
' doubleTotalBICMS1 are only read, so the caller decides when those are reset.
Imports GemBox.Spreadsheet
Imports System.Data.SqlClient
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports dalmera.BLL
Imports System.DirectoryServices


Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Every parameter except adblReversokWhFat is ByVal, so the assignments below to
    ''' adblConsumoLido, adblConsumoFat, adblReversokWh, adblCustoConexao and aintgrupo_gd change
    ''' only local copies. The caller sees adblReversokWhFat change only on the GD path where
    ''' aintTarifaBranca is 0; there it receives the compensated quantity. All other results leave
    ''' through AdicionaGridItem and through class fields such as doubleTotalNota,
    ''' doubleTotalValorBaseCip and doubleConsAcumTarBranca.
    ''' </summary>
    Sub CalcConsumoQuebradoGD_Baixa(adblConsumoLido As Double, adblConsumoFat As Double, astrClasse As String, astrUf As String, _
                         astrIERural As String, dataLeituraAnterior As Date, dataLeituraAtual As Date, _
                         adblFatorPotencia As Double, astrIsentoICMS As String, adblReversokWh As Double, ByRef adblReversokWhFat As Double, adblReversokWhRes As Double, _
                         adblReversokWhRecebido As Double, _
                         astrIsentoReativo As String, adblIrriganteLid As Double, adblIrriganteFat As Double, alngMatricula As Integer, aintMicroGeracao As Int16, aintMicroGeracaoDistribuida As Int16, _
                         adblCustoConexao As Double, aintTarifaBranca As Int16, adblBrancakWhP As Double, adblBrancakWhI As Double, adblBrancakWhFP As Double, ablQtdReversoMesAnt As Double, astrFase As String, _
                         aintgrupo_gd As Integer, anomes_faturamento As Integer)

        ' strBase2 and strTax2 are first assigned only after a bracket has been priced. On the
        ' first tariff row, the grid items that pass them earlier in the loop body therefore
        ' receive Nothing as their description.
        Dim strBase2 As String
        Dim strTax2 As String
        Dim strBaseIrriganteDesc As String
        Dim strTaxIrriganteDesc As String
        Dim strBase2Reativo As String
        Dim strTaxComplemento As String
        ' Receives the SQL range fragment chosen from the class below, and stays Nothing when no
        ' class branch matches.
        Dim strNum As String
        Dim strTax As String

        ' These description strings are filled only inside conditional branches. They start empty
        ' because they are read whenever their matching value (gratuity or reverse) is positive.
        Dim strBase1 As String = String.Empty
        Dim strBase1Irrigante As String = String.Empty
        Dim strBase1Reversa As String = String.Empty
        Dim strTax1 As String = String.Empty
        Dim strTaxIrrigante As String = String.Empty
        Dim strTaxReversa As String = String.Empty

        ' dblConsumoFat is the consumption still to be spread over the brackets and falls to 0
        ' once a bracket absorbs the rest. The local dblConsumoLido, unlike the parameter
        ' adblConsumoLido, holds the LIMITKWH of the last bracket priced and starts at 0.
        Dim dblConsumoFat As Double
        Dim dblConsumoLido As Double
        ' dblConsumoBase is the kWh charged in the current bracket; dblaux is the width of that
        ' bracket; autGB1 is the LIMITKWH of the current row.
        Dim dblConsumoBase As Double
        Dim dblCustoConexao As Double
        Dim dblConsumoAcumTarBranca As Double
        Dim dblConsumoFat_agua As Double
        Dim dblaux As Double
        Dim autGB1 As Double

        ' dblValorBase1 and dblValorTax1 are the base and flag amounts of the current bracket.
        ' dblValorBaseExcedente sums the base amounts of brackets that were filled completely.
        Dim dblValorBase1 As Double
        Dim dblValorTax1 As Double
        Dim dblValorBase2 As Double
        Dim dblValorBaseExcedente As Double
        Dim dblQtdGDII As Double

        ' cont is never set explicitly, so it starts at 0 like any VB numeric local. Under
        ' aintTarifaBranca it counts how many of the posts ending in 1, 2 and 3 have been mapped,
        ' and it selects item codes. contLoop counts tariff rows so that the GD block runs on the
        ' first row only.
        Dim cont As Integer
        Dim contLoop As Integer
        ' Appended to the item codes as a digit, for example "030202009" & 0 gives "0302020090".
        ' It grows by one per priced row when aintTarifaBranca is 0, so each bracket gets its own
        ' codes.
        Dim auxTar As Int16
        Dim autClasseGD As Integer
        ' dblValorICMSReversaGD and dblValorTaxReversa hold the reverse or compensated amounts.
        ' dblValorICMSReversaGD_Fat and dblValorICMSGB_R2 hold the kWh credited, which are priced
        ' as negative credit lines.
        Dim dblValorICMSReversaGD As Double
        Dim dblValorTaxReversa As Double
        Dim dblValorICMSReversaGD_Fat As Double
        Dim dblValorICMSGB_R2 As Double
        Dim dblValorICMSGB As Double

        Dim dblValorBase1Irrigante As Double
        Dim dblValorTax1Irrigante As Double
        Dim dblValorBase2Irrigante As Double
        Dim dblValorBase1IrriganteRev As Double

        Dim dblValorBase1Reversa As Double
        Dim dblValorTax1Reversa As Double
        Dim dblValorBase2Reversa As Double
        Dim dblValorTax2Reversa As Double

        ' Gratuity amounts per aintTarifaBranca post. dblBaseGrat and dblTaxGrat accumulate them
        ' together with the reverse amounts and are handed to BaseCalculo_SP.
        Dim dblValorBaseGrat1 As Double
        Dim dblValorTaxGrat1 As Double
        Dim dblValorBaseGrat2 As Double
        Dim dblValorTaxGrat2 As Double
        Dim dblBaseGrat As Double
        Dim dblTaxGrat As Double
        Dim dblQtdGDIICred As Double
        Dim dblQtdGDIICreditoQtd As Double
        Dim dblQtdGDIICreditoGrat As Double
        ' Running totals of base and flag amounts under aintTarifaBranca, passed to BaseCalculo_SP
        ' when cont reaches 3.
        Dim dblConsumoFatBrancoGR As Double
        Dim dblTotalValorGRBranco As Double

        Dim dblTarifaCons As Double
        Dim dblTarifaReversa As Double
        Dim dblTarifaReversa2 As Double
        ' Flag tariff per kWh after the per-row discount. It is 0 until the first row with
        ' consumption sets it. When stringLocalProjeto is neither API nor FORM it is not
        ' reassigned, so it keeps the value from the previous row.
        Dim tnf_Bandeira_billing As Double
        ' dblAliqGB is only ever assigned 0 in this method, so every expression
        ' tnf_Bandeira_billing - dblAliqGB equals tnf_Bandeira_billing. dblAliqGB_FP copies the
        ' per-kWh flag tariff for item descriptions.
        Dim dblAliqGB As Double
        Dim dblAliqGB_FP As Double
        Dim dblAliqICMS As Double

        ' Inputs of the reactive surcharge, computed only when the power factor is below 0.92.
        Dim dblConsumoReativoFix As Double
        Dim dblFatorPotenciaFix As Double
        Dim dblValorBase2Reativo_Fix As Double

        ' dblAuxBase and dblAuxTax are passed to BaseCalculo_SP alongside the other amounts.
        Dim dblAuxBase As Double
        Dim dblAuxTax As Double
        ' Residential and rural limits, read per row from the class fields (API) or from
        ' frmVerifContaGBNovo (FORM).
        Dim integerLimResV3 As Integer
        Dim integerLimRurV3 As Integer
        ' indiceGD and consumoBaseGD are Integer, so the Double results assigned to them are
        ' rounded to whole kWh by VB's implicit conversion, for example 30.4 becomes 30.
        Dim indiceGD As Integer
        Dim consumoBaseGD As Integer
        Dim dblTotalBICMS As Double
        ' GD limit in kWh, kept as a Double so it can be halved without losing the fraction. It
        ' stays 0 when the phase letter is not M, B or T.
        Dim lngLimGD As Double

        Dim entTarifa1 As New entidadeTarifa
        Dim repoTarifa As New repositorioTarifa
        ' Declared As Object, so Count and the For Each over it are late bound.
        Dim collTarifa As Object
        ' Start from the class-level SCEE GDII tariffs. dblTarifaConex is replaced by
        ' dblTarifaReversa2 when it is not positive. In the group 2 credit branches both are
        ' multiplied by the GD discounts, so descriptions printed later show the discounted rates.
        Dim dblTarifaSCEE_tusd As Double = idblTarifaSCEE_GDII_tusd
        Dim dblTarifaConex As Double = idblTarifaSCEE_GDII_te

        Try
            ' These class fields are zeroed per call so that amounts from the previous bill do not
            ' carry into this one.
            doubleBaseICMSBan = 0
            auxTar = 0
            Dim auxCustoConexao As Int16 = 0

            dblConsumoAcumTarBranca = 0
            dblConsumoLido = 0
            autGB1 = 0
            dblValorBase2 = 0
            dblValorBaseExcedente = 0
            dblValorBase2Irrigante = 0
            doubleValorSubvTar = 0
            doubleConsAcumTarBranca = 0
            ldblVlrSubvTot = 0
            ' The band variables start at 0 and are handed to
            ' BuscaValorCompensacaoGDII_BaixaRenda. cont1 and conUsoResidOuPrimeiroGD1 to 3 are
            ' the kWh counts per band, and creditoGD1 to 4 are the credits per kWh. Their values
            ' after that call decide which of the four credit bands produce items.
            Dim dblValorBase1Conex As Double
            Dim autGBcreditoGDDbaixaRenda As Double
            Dim dblConsumoFatRes As Double
            Dim creditoGD1 As Double
            Dim creditoGD2 As Double
            Dim creditoGD3 As Double
            Dim creditoGD4 As Double
            Dim cont1 As Int32
            Dim conUsoResidOuPrimeiroGD1 As Int32
            Dim conUsoResidOuPrimeiroGD2 As Int32
            Dim conUsoResidOuPrimeiroGD3 As Int32

            ' The first letter of the phase sets the GD limit: M gives 30, B gives 50, T gives
            ' 100. Any other letter or an empty phase leaves 0, which makes every consumption
            ' exceed the limit.
            Select Case Left(Trim(astrFase), 1)
                Case "M"
                    lngLimGD = 30
                Case "B"
                    lngLimGD = 50
                Case "T"
                    lngLimGD = 100
            End Select

            ' From the cutoff billing period onward the limit is halved, for example T drops from
            ' 100 to 50, B to 25 and M to 15.
            If Not (anomes_faturamento < 202501) Then
                lngLimGD = lngLimGD / 2
            End If

            dblConsumoFatRes = 0
            autGBcreditoGDDbaixaRenda = 0
            creditoGD1 = 0
            creditoGD2 = 0
            creditoGD3 = 0
            creditoGD4 = 0
            cont1 = 0
            conUsoResidOuPrimeiroGD1 = 0
            conUsoResidOuPrimeiroGD2 = 0
            conUsoResidOuPrimeiroGD3 = 0

            ' Read once per call and used only to adjust the consumption tariff of classes
            ' starting with 7.
            Dim aux_IMposto As Double = GetConfig("desconto.agua.esgoto.sane", Nothing, Nothing, "")

            ' For distributed micro-generation the received reverse kWh is added to the unit's own
            ' reverse kWh before any GD calculation. Because the parameter is ByVal, the caller's
            ' value is unchanged.
            If aintMicroGeracaoDistribuida = 1 Then
                adblReversokWh += adblReversokWhRecebido
            End If

            ' Every branch assigns adblConsumoFat, so dblConsumoFat starts as the billed
            ' consumption whatever the reverse quantities are.
            If adblReversokWh > 0 Then
                If (ablQtdReversoMesAnt > 0) Then
                    dblConsumoFat = adblConsumoFat
                Else
                    dblConsumoFat = adblConsumoFat
                End If
            Else
                dblConsumoFat = adblConsumoFat
            End If

            ' A negative billed consumption is taken as its magnitude, for example -120 becomes
            ' 120, so the bracket loop always distributes a non-negative quantity.
            If dblConsumoFat < 0 Then
                dblConsumoFat = dblConsumoFat * (-1)
            End If

            ' Reference tariffs stored in class fields for other code; the B1 value is divided by
            ' 1000 like the other tariffs here, while the B4 value is stored as returned.
            doubleTarCons_B1 = (TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1011101", 3, "", 0)) / 1000
            doubleTarCons_B4 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B4011101", 3, "", 0)

            ' Builds the range of tariff numbers whose rows form the brackets. Each range covers
            ' the suffixes 00 to 99 of one prefix. The order of the tests matters: 9101 is checked
            ' before the wider class-9 test, and the prefix 64 is checked before the numeric
            ' first-digit tests.
            If aintTarifaBranca = 1 Then
                If Left(astrClasse, 4) = "9101" Then
                    strNum = "AND (num BETWEEN '01B1911100' AND '01B1911199') "
                ElseIf Left(astrClasse, 1) = "5" Then
                    strNum = "AND (num BETWEEN '01B2911100' AND '01B2911199') "
                Else
                    strNum = "AND (num BETWEEN '01B3911100' AND '01B3911199') "
                End If
            Else
                If Left(astrClasse, 4) = "9101" Then
                    strNum = "AND (num BETWEEN '01B1011100' AND '01B1011199') "
                ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                    strNum = "AND (num BETWEEN '01B1021100' AND '01B1021199') "
                ElseIf Left(astrClasse, 1) = "5" Then
                    strNum = "AND (num BETWEEN '01B2011100' AND '01B2011199') "
                ElseIf Left(astrClasse, 2) = "64" Then
                    ' Right(astrClasse, 1) is compared with the number 2, so VB converts the last
                    ' character before comparing; a class 6402 takes the first range and any other
                    ' ending takes the second.
                    If Right(astrClasse, 1) = 2 Then
                        strNum = "AND (num BETWEEN '01B4021100' AND '01B4021199') "
                    Else
                        strNum = "AND (num BETWEEN '01B4011100' AND '01B4011199') "
                    End If
                Else
                    ' The first character is compared with numbers, so VB converts it: 0 to 3 map
                    ' to the first range, and 7, 4, 8 and 6 to the others. A 9 reaching here
                    ' matches none of them and leaves strNum Nothing. A non-digit first character
                    ' makes the conversion throw. Both cases raise an exception before any item is
                    ' added, and the method ends in the Catch.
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

            ' The uppercased SQL range travels to Select_7 in the NUM field. The current reading
            ' date goes in REFERENCIA.
            entTarifa1.NUM = strNum.ToUpper
            entTarifa1.REFERENCIA = dataLeituraAtual

            collTarifa = repoTarifa.Select_7(entTarifa1)


            ' With no matching rows nothing is added at all, not even the BICMS total or the
            ' subsidy item that follow the loop.
            If collTarifa.Count <> 0 Then
                dblConsumoFat_agua = 0
                ' Rows are consumed in the order the collection yields them. The bracket widths
                ' computed below are non-negative only when LIMITKWH increases from row to row.
                For Each entTarifa As entidadeTarifa In collTarifa
                    ' A DBNull NUM becomes an empty string, which then also yields an empty tariff
                    ' code for TarifaProporcional and for the item codes.
                    strTax = Trim(IIf(IsDBNull(entTarifa.NUM), "", entTarifa.NUM))
                    If aintTarifaBranca = 1 Then
                        ' IIf evaluates both of its branches, so LIMITKWH is read several times. A
                        ' DBNull or non-numeric limit becomes 0.
                        autGB1 = IIf(IsNumeric(IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH)), IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH), 0)

                        If dblConsumoLido < autGB1 Then
                            If Right(strTax, 1) = "1" And cont = 0 Then
                                adblConsumoLido = adblBrancakWhP
                                adblConsumoFat = adblBrancakWhP
                                dblConsumoFat = adblBrancakWhP
                                cont = 1
                            ElseIf Right(strTax, 1) = "2" And cont = 1 Then
                                adblConsumoLido = adblBrancakWhI
                                adblConsumoFat = adblBrancakWhI
                                dblConsumoFat = adblBrancakWhI
                                cont = 2
                            ElseIf Right(strTax, 1) = "3" And cont = 2 Then
                                adblConsumoLido = adblBrancakWhFP
                                adblConsumoFat = adblBrancakWhFP
                                dblConsumoFat = adblBrancakWhFP
                                cont = 3
                            End If
                        End If
                    End If

                    ' Per-kWh consumption tariff of the current row. It is divided by 1000 like
                    ' every tariff read through TarifaProporcional here.
                    dblTarifaCons = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strTax, 3, "", 0) / 1000

                    ' Rows after the first take the empty branch, so reverse pricing, GD
                    ' compensation and the GD items happen once per call.
                    contLoop += 1
                    If contLoop > 1 Then

                    Else
                        ' Every cont value reads the same tariff number, so dblTarifaReversa does
                        ' not depend on the post.
                        If cont = 1 Or cont = 0 Then
                            dblTarifaReversa = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021204", 3, "", 0) / 1000
                        ElseIf cont = 2 Then
                            dblTarifaReversa = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021204", 3, "", 0) / 1000
                        ElseIf cont = 3 Then
                            dblTarifaReversa = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021204", 3, "", 0) / 1000
                        End If
                        dblTarifaReversa2 = TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021304", 3, "", 0) / 1000

                        ' When the class-level SCEE te tariff is not positive, the reverse tariff
                        ' read on the previous line stands in for it in the compensation and
                        ' credit calculations.
                        If dblTarifaConex <= 0 Then
                            dblTarifaConex = dblTarifaReversa2
                        End If

                        ' GD without aintTarifaBranca: the compensation path.
                        If (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) And aintTarifaBranca = 0 Then
                            ' Credit per kWh = tusd x (1 - tusd discount) + conex x (1 - te
                            ' discount). For example, with tusd 0.30, conex 0.20 and both
                            ' discounts 0.35, the result is 0.50 - (0.105 + 0.07) = 0.325.
                            autGBcreditoGDDbaixaRenda = ((dblTarifaSCEE_tusd + dblTarifaConex) - (dblTarifaSCEE_tusd * idblDescontoGD_tusd + dblTarifaConex * idblDescontoGD_te))

                            ' Returns the compensated kWh. The band counts and credits passed in
                            ' are read afterwards to build the credit items.
                            dblConsumoFatRes = BuscaValorCompensacaoGDII_BaixaRenda(adblConsumoLido, lngLimGD, autGBcreditoGDDbaixaRenda, adblReversokWh, dataLeituraAnterior, dataLeituraAtual, _
                                                                                    creditoGD1, creditoGD2, creditoGD3, creditoGD4, _
                                                                                    cont1, _
                                                                                    conUsoResidOuPrimeiroGD1, _
                                                                                    conUsoResidOuPrimeiroGD2, _
                                                                                    conUsoResidOuPrimeiroGD3)

                            ' The compensated kWh is the value that goes back to the caller
                            ' through the ByRef parameter.
                            adblReversokWhFat = dblConsumoFatRes

                            ' Above the GD limit the billed consumption is reduced by the
                            ' compensated kWh; for example reading 200, limit 50 and compensation
                            ' 120 leave 80. At or below the limit dblConsumoFat keeps the billed
                            ' value.
                            If adblConsumoLido > lngLimGD Then
                                dblConsumoFat = adblConsumoLido - dblConsumoFatRes
                                adblConsumoFat = adblConsumoLido - dblConsumoFatRes
                                dblConsumoBase = adblConsumoLido - dblConsumoFatRes
                            End If

                            ' When the reading exceeds the reverse kWh, the whole reverse quantity
                            ' is priced, but only when gstrEmpresa_UF is not RJ. In RJ the reverse
                            ' amounts stay 0, so the reverse gratuity items further down are
                            ' skipped. Otherwise the compensated kWh is priced.
                            If adblConsumoLido > adblReversokWh Then
                                If gstrEmpresa_UF <> "RJ" Then
                                    dblValorBase1Reversa = Truncate(adblReversokWh * dblTarifaReversa, 2)
                                    dblValorTax1Reversa = Truncate(adblReversokWh * dblTarifaReversa2, 2)

                                    strBase1Reversa = "( " & adblReversokWh & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) "
                                    strTaxReversa = "( " & adblReversokWh & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) "

                                    ' Reverse amounts join the gratuity accumulators that are
                                    ' passed to BaseCalculo_SP.
                                    dblBaseGrat += dblValorBase1Reversa
                                    dblTaxGrat += dblValorTax1Reversa
                                End If
                            Else

                                dblValorBase1Reversa = Truncate(adblReversokWhFat * dblTarifaReversa, 2)
                                dblValorTax1Reversa = Truncate(adblReversokWhFat * dblTarifaReversa2, 2)

                                strBase1Reversa = "( " & adblReversokWhFat & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) "
                                strTaxReversa = "( " & adblReversokWhFat & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) "

                                dblBaseGrat += dblValorBase1Reversa
                                dblTaxGrat += dblValorTax1Reversa
                            End If


                        End If

                        ' With aintTarifaBranca the GD quantity is the gap between reverse kWh and
                        ' the sum of the three posts, taken as a magnitude: 300 against 100 + 80 +
                        ' 150 gives 30.
                        If (aintMicroGeracao = 1 And aintTarifaBranca = 1) And cont = 3 Then
                            dblQtdGDII = adblReversokWh - (adblBrancakWhP + adblBrancakWhI + adblBrancakWhFP)
                            If dblQtdGDII < 0 Then
                                dblQtdGDII = dblQtdGDII * (-1)
                            End If
                            dblValorTax1 = Arredondar(dblQtdGDII * (tnf_Bandeira_billing - dblAliqGB), 2)
                        ElseIf (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) And aintTarifaBranca = 0 Then
                            ' On the first row tnf_Bandeira_billing and dblAliqGB are still 0
                            ' here, because they are set only when a row is priced later in the
                            ' loop body. This product is therefore 0, so the flag items guarded by
                            ' dblValorTax1 > 0 in this block are not added, and dblValorTax1 is
                            ' reassigned when the row is priced.
                            dblValorTax1 = Truncate(dblConsumoFat * (tnf_Bandeira_billing - dblAliqGB), 2)
                        End If


                        If (aintMicroGeracao = 1 And aintTarifaBranca = 1) Then

                        ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then
                            ' At or below the GD limit the bill switches to connection-cost mode
                            ' (auxCustoConexao = 1). For example, phase B after halving gives a
                            ' limit of 25, and a reading of 20 enters this branch. Group 2 charges
                            ' the limit itself at the first row's tariff; other groups price the
                            ' reading at the reverse tariffs.
                            If adblConsumoLido <= lngLimGD Then
                                If aintgrupo_gd = 2 Then
                                    adblCustoConexao = lngLimGD
                                    auxCustoConexao = 1

                                    dblValorBase1Conex = Arredondar(adblCustoConexao * dblTarifaCons, 2)
                                Else
                                    adblCustoConexao = adblConsumoLido
                                    auxCustoConexao = 1

                                    dblValorICMSReversaGD = Truncate(adblCustoConexao * dblTarifaReversa, 2)
                                    dblValorTaxReversa = Truncate(adblCustoConexao * dblTarifaReversa2, 2)
                                End If
                            Else
                                ' Above the limit there is no connection cost, so the items
                                ' guarded by adblCustoConexao > 0 are skipped and the credited
                                ' quantities are priced instead.
                                adblCustoConexao = 0

                                If aintgrupo_gd = 2 Then

                                    ' For every sigla except the literal tested here, group 2
                                    ' prices the compensated kWh at the SCEE tariffs. Under that
                                    ' sigla the reading minus the limit is used, capped by the
                                    ' reverse kWh. For example, reading 200, limit 50 and reverse
                                    ' 180 are priced on 150, and the reading is restored to 200
                                    ' afterwards.
                                    If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                        dblValorICMSReversaGD = Arredondar(dblConsumoFatRes * dblTarifaSCEE_tusd, 2)
                                        dblValorTaxReversa = Arredondar(dblConsumoFatRes * dblTarifaConex, 2)
                                    Else
                                        adblConsumoLido = adblConsumoLido - lngLimGD
                                        If adblReversokWh > adblConsumoLido Then
                                            dblValorICMSReversaGD = Truncate(adblConsumoLido * dblTarifaReversa, 2)
                                            dblValorTaxReversa = Truncate(adblConsumoLido * dblTarifaConex, 2)
                                            adblConsumoLido = adblConsumoLido + lngLimGD
                                        Else
                                            dblValorICMSReversaGD = Truncate(adblReversokWh * dblTarifaReversa, 2)
                                            dblValorTaxReversa = Truncate(adblReversokWh * dblTarifaConex, 2)
                                            adblConsumoLido = adblConsumoLido + lngLimGD
                                        End If
                                    End If
                                Else
                                    ' Groups other than 2 price the compensated kWh returned by
                                    ' BuscaValorCompensacaoGDII_BaixaRenda at the reverse tariffs.
                                    dblValorICMSReversaGD = Truncate(adblReversokWhFat * dblTarifaReversa, 2)
                                    dblValorTaxReversa = Truncate(adblReversokWhFat * dblTarifaReversa2, 2)
                                End If

                                ' Credit lines for the kWh compensated above the limit. They are
                                ' made negative with * -1, so they reduce the bill wherever they
                                ' are summed.
                                If aintMicroGeracaoDistribuida = 1 Then
                                    If aintgrupo_gd = 2 Then
                                        If adblReversokWh > adblConsumoLido Then
                                            If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                dblValorICMSReversaGD_Fat = dblConsumoFatRes
                                                dblValorICMSGB_R2 = dblConsumoFatRes
                                            Else
                                                dblValorICMSReversaGD_Fat = adblConsumoLido - lngLimGD
                                                dblValorICMSGB_R2 = adblConsumoLido - lngLimGD
                                            End If
                                            ' The SCEE tariffs are overwritten with their
                                            ' discounted values. Since this block runs on the
                                            ' first row only, the discount is applied once, and
                                            ' the descriptions built later print these discounted
                                            ' rates.
                                            dblTarifaSCEE_tusd = dblTarifaSCEE_tusd * idblDescontoGD_tusd
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * dblTarifaSCEE_tusd, 2) * -1
                                            dblTarifaConex = dblTarifaConex * idblDescontoGD_te
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * dblTarifaConex, 2) * -1
                                        Else

                                            If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                dblValorICMSReversaGD_Fat = dblConsumoFatRes
                                                dblValorICMSGB_R2 = dblConsumoFatRes
                                            Else
                                                If adblReversokWh > adblConsumoLido - lngLimGD Then
                                                    dblValorICMSReversaGD_Fat = adblConsumoLido - lngLimGD
                                                    dblValorICMSGB_R2 = adblConsumoLido - lngLimGD
                                                Else
                                                    dblValorICMSReversaGD_Fat = adblReversokWh
                                                    dblValorICMSGB_R2 = adblReversokWh
                                                End If
                                            End If

                                            dblTarifaSCEE_tusd = dblTarifaSCEE_tusd * idblDescontoGD_tusd
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * dblTarifaSCEE_tusd, 2) * -1
                                            dblTarifaConex = dblTarifaConex * idblDescontoGD_te
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * dblTarifaConex, 2) * -1
                                        End If
                                    Else
                                        ' Distributed GD, other groups: the credited kWh is the
                                        ' smaller of the reading minus the limit and the current
                                        ' plus previous-month reverse kWh. For example, 200 - 50 =
                                        ' 150 against 100 + 30 = 130 credits 130.
                                        If adblConsumoLido - lngLimGD > adblReversokWh + ablQtdReversoMesAnt Then
                                            dblValorICMSReversaGD_Fat = adblReversokWh + ablQtdReversoMesAnt
                                            dblValorICMSGB_R2 = adblReversokWh + ablQtdReversoMesAnt
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * (dblTarifaReversa * idblDescontoGD_tusd), 2) * -1
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * (dblTarifaReversa2 * idblDescontoGD_te), 2) * -1
                                        Else
                                            dblValorICMSReversaGD_Fat = adblConsumoLido - lngLimGD
                                            dblValorICMSGB_R2 = adblConsumoLido - lngLimGD
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * (dblTarifaReversa * idblDescontoGD_tusd), 2) * -1
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * (dblTarifaReversa2 * idblDescontoGD_te), 2) * -1
                                        End If
                                    End If
                                    'Desconto GDI
                                Else
                                    If aintgrupo_gd = 2 Then
                                        If adblReversokWh > adblConsumoLido Then
                                            If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                dblValorICMSReversaGD_Fat = dblConsumoFatRes
                                                dblValorICMSGB_R2 = dblConsumoFatRes
                                            Else
                                                dblValorICMSReversaGD_Fat = adblConsumoLido - lngLimGD
                                                dblValorICMSGB_R2 = adblConsumoLido - lngLimGD
                                            End If
                                            dblTarifaSCEE_tusd = dblTarifaSCEE_tusd * idblDescontoGD_tusd
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * dblTarifaSCEE_tusd, 2) * -1
                                            dblTarifaConex = dblTarifaConex * idblDescontoGD_te
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * dblTarifaConex, 2) * -1
                                        Else
                                            If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                                dblValorICMSReversaGD_Fat = dblConsumoFatRes
                                                dblValorICMSGB_R2 = dblConsumoFatRes
                                            Else
                                                If adblReversokWh > adblConsumoLido - lngLimGD Then
                                                    dblValorICMSReversaGD_Fat = adblConsumoLido - lngLimGD
                                                    dblValorICMSGB_R2 = adblConsumoLido - lngLimGD
                                                Else
                                                    dblValorICMSReversaGD_Fat = adblReversokWh
                                                    dblValorICMSGB_R2 = adblReversokWh
                                                End If
                                            End If
                                            dblTarifaSCEE_tusd = dblTarifaSCEE_tusd * idblDescontoGD_tusd
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * dblTarifaSCEE_tusd, 2) * -1
                                            dblTarifaConex = dblTarifaConex * idblDescontoGD_te
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * dblTarifaConex, 2) * -1
                                        End If
                                    Else
                                        ' Non-distributed GD, other groups: the previous-month
                                        ' reverse kWh enters only the comparison. With the same
                                        ' numbers, 150 > 130 credits just the 100 current reverse
                                        ' kWh; otherwise the reading minus the limit is credited.
                                        If adblConsumoLido - lngLimGD > adblReversokWh + ablQtdReversoMesAnt Then
                                            dblValorICMSReversaGD_Fat = adblReversokWh
                                            dblValorICMSGB_R2 = adblReversokWh
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * (dblTarifaReversa * idblDescontoGD_tusd), 2) * -1
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * (dblTarifaReversa2 * idblDescontoGD_te), 2) * -1
                                        Else
                                            dblValorICMSReversaGD_Fat = adblConsumoLido - lngLimGD
                                            dblValorICMSGB_R2 = adblConsumoLido - lngLimGD
                                            dblValorBase2Reversa = Truncate(dblValorICMSReversaGD_Fat * (dblTarifaReversa * idblDescontoGD_tusd), 2) * -1
                                            dblValorTax2Reversa = Truncate(dblValorICMSGB_R2 * (dblTarifaReversa2 * idblDescontoGD_te), 2) * -1
                                        End If
                                    End If
                                End If
                                ' Leaving the above-limit branch in compensation mode, which the
                                ' item blocks below test as auxCustoConexao = 0.
                                auxCustoConexao = 0
                            End If
                        End If

                        ' GD with aintTarifaBranca records the base and the returned reverse kWh
                        ' under codes chosen by the post in cont.
                        If (aintMicroGeracao = 1 And aintTarifaBranca = 1) Then
                            If cont = 1 Then
                                ' GD EXCEDENTE
                                ' TE
                                AdicionaGridItem("030303007" & auxTar, dblConsumoBase, "", "N", "N")
                                AdicionaGridItem("030403007" & auxTar, adblReversokWhFat, "", "N", "N")
                            ElseIf cont = 2 Then
                                ' GD EXCEDENTE
                                ' TE
                                AdicionaGridItem("030303008" & auxTar, dblConsumoBase, "", "N", "N")
                                AdicionaGridItem("030403008" & auxTar, adblReversokWhFat, "", "N", "N")
                            ElseIf cont = 3 Then
                                ' GD EXCEDENTE
                                ' TE
                                AdicionaGridItem("030303009" & auxTar, dblConsumoBase, "", "N", "N")
                                AdicionaGridItem("030403009" & auxTar, adblReversokWhFat, "", "N", "N")
                            End If
                        ElseIf (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) Then
                            ' Quantity items of the non-aintTarifaBranca GD path. Compensation
                            ' mode for group 2 records the credited kWh. For other groups it
                            ' records the compensated kWh and then the credited kWh. Connection
                            ' mode records the reading.
                            If auxCustoConexao = 0 Then
                                If aintgrupo_gd = 2 Then
                                    AdicionaGridItem("030301009" & auxTar, dblValorICMSReversaGD_Fat, "", "N", "N")
                                    AdicionaGridItem("030401009" & auxTar, dblValorICMSReversaGD_Fat, "", "N", "N")

                                    AdicionaGridItem("031301009" & auxTar, dblValorICMSReversaGD_Fat, "", "N", "N")
                                    AdicionaGridItem("031401009" & auxTar, dblValorICMSGB_R2, "", "N", "N")


                                    ' Item 0315010090 gets 2 for group 2 and 0 for distributed GD
                                    ' in other groups; otherwise it gets the group passed in. The
                                    ' zeroing happens only where the group was already not 2, so
                                    ' the later group-2 tests are unaffected.
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        autClasseGD = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & auxTar, adblConsumoLido, "", "N", "N")
                                Else
                                    AdicionaGridItem("030301009" & auxTar, adblReversokWhFat, "", "N", "N")
                                    AdicionaGridItem("030401009" & auxTar, adblReversokWhFat, "", "N", "N")

                                    AdicionaGridItem("031301009" & auxTar, dblValorICMSReversaGD_Fat, "", "N", "N")
                                    AdicionaGridItem("031401009" & auxTar, dblValorICMSGB_R2, "", "N", "N")
                                    If aintMicroGeracaoDistribuida = 1 Then
                                        aintgrupo_gd = 0
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    Else
                                        AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                    End If
                                    AdicionaGridItem("030201008" & auxTar, adblConsumoLido, "", "N", "N")
                                End If
                            Else
                                AdicionaGridItem("030301009" & auxTar, adblConsumoLido, "", "N", "N")
                                AdicionaGridItem("030401009" & auxTar, adblConsumoLido, "", "N", "N")

                                AdicionaGridItem("031301009" & auxTar, dblValorICMSReversaGD_Fat, "", "N", "N")
                                AdicionaGridItem("031401009" & auxTar, dblValorICMSGB_R2, "", "N", "N")
                                If aintMicroGeracaoDistribuida = 1 Then
                                    aintgrupo_gd = 0
                                    AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                Else
                                    AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")
                                End If
                                AdicionaGridItem("030201008" & auxTar, adblConsumoLido, "", "N", "N")
                            End If
                        End If

                        ' The else branch runs only when both adblReversokWhFat and adblReversokWh
                        ' are negative.
                        If (adblReversokWhFat >= 0 Or adblReversokWh >= 0) Then

                            If (aintMicroGeracao = 1 And aintTarifaBranca = 1) Then
                                If cont = 1 Then
                                    ' GD EXCEDENTE
                                    ' TE
                                    AdicionaGridItem("030303017" & auxTar, dblValorICMSReversaGD, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403017" & auxTar, dblValorTaxReversa, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")
                                ElseIf cont = 2 Then
                                    ' GD EXCEDENTE
                                    ' TE
                                    AdicionaGridItem("030303018" & auxTar, dblValorICMSReversaGD, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403018" & auxTar, dblValorTaxReversa, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")
                                ElseIf cont = 3 Then
                                    ' GD EXCEDENTE
                                    ' TE
                                    AdicionaGridItem("030303019" & auxTar, dblValorICMSReversaGD, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                    AdicionaGridItem("030403019" & auxTar, dblValorTaxReversa, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")
                                End If

                            ElseIf aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1 Then
                                If auxCustoConexao = 0 Then
                                    If aintgrupo_gd = 2 Then

                                        ' Declared As Object, so the arithmetic on them below is
                                        ' late bound.
                                        Dim dblBaseTaxGDI_Credito As Object = 0
                                        Dim dblTarifaGDI_tusd As Object = 0
                                        Dim dblTarifaGDI_te As Object = 0
                                        ' The tusd and te credit rates are negated because they go
                                        ' to credit lines.
                                        Dim dblTaxTaxGDI_Credito As Object = -idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd
                                        Dim dblTaxTaxGDI_Debito As Object = -idblTarifaSCEE_GDII_te * idblDescontoGD_te
                                        Dim dblTaxGDI_tusd As Object = 0
                                        Dim dblTaxGDI_te As Object = 0

                                        If gstrEmpresa_Sigla <> "XXTESTEXX" Then
                                            ' Value of each band = kWh in the band x credit per
                                            ' kWh; the sum is recorded as a single total item
                                            ' first.
                                            Dim dblValorGDI_35 As Object = Arredondar(cont1 * creditoGD1, 2)
                                            Dim dblValorGDI_60 As Object = Arredondar(conUsoResidOuPrimeiroGD1 * creditoGD2, 2)
                                            Dim dblValorGDI_90 As Object = Arredondar(conUsoResidOuPrimeiroGD2 * creditoGD3, 2)
                                            Dim dblValorGDI_100 As Object = Arredondar(conUsoResidOuPrimeiroGD3 * creditoGD4, 2)
                                            dblBaseTaxGDI_Credito = dblValorGDI_35 + dblValorGDI_60 + dblValorGDI_90 + dblValorGDI_100

                                            AdicionaGridItem("0302020078", dblBaseTaxGDI_Credito, "", "N", "N")

                                            Format(dblTarifaReversa, "#,#####0.00000")
                                            Format(dblTarifaReversa2, "#,#####0.00000")

                                            ' The four bands apply 35%, 60%, 90% and 100% of the
                                            ' SCEE rates, which the descriptions show as
                                            ' reductions of 65%, 40% and 10%. For example, 40 kWh
                                            ' in the first band with tusd 0.30 gives 40 x 0.105 =
                                            ' 4.2 before Arredondar.
                                            If cont1 > 0 Then
                                                dblTarifaGDI_tusd = idblTarifaSCEE_GDII_tusd * 0.35
                                                dblTarifaGDI_te = idblTarifaSCEE_GDII_te * 0.35
                                                dblTaxGDI_tusd = dblTaxTaxGDI_Credito * 0.35
                                                dblTaxGDI_te = dblTaxTaxGDI_Debito * 0.35
                                                AdicionaGridItem("0303020090", Arredondar(cont1 * dblTarifaGDI_tusd, 2), String.Format("( {0} X ( {1} - 65% ))", cont1, idblTarifaSCEE_GDII_tusd), "N", "N")
                                                AdicionaGridItem("0304020090", Arredondar(cont1 * dblTarifaGDI_te, 2), String.Format("( {0} X ( {1} - 65% ))", cont1, idblTarifaSCEE_GDII_te), "N", "N")
                                                AdicionaGridItem("0313020090", Arredondar(cont1 * dblTaxGDI_tusd, 2), String.Format("( {0} X ( {1} - 65% ))", cont1, Format(dblTaxTaxGDI_Credito, "#,#####0.00000")), "N", "N")
                                                AdicionaGridItem("0314020090", Arredondar(cont1 * dblTaxGDI_te, 2), String.Format("( {0} X ( {1} - 65% ))", cont1, Format(dblTaxTaxGDI_Debito, "#,#####0.00000")), "N", "N")

                                                AdicionaGridItem("0302020700", dblValorGDI_35, String.Format("( {0} X {1} )", cont1, Format(creditoGD1, "#,#####0.00000")), "S", "S")
                                                AdicionaGridItem("0302020704", cont1, "", "N", "N")
                                            End If
                                            If conUsoResidOuPrimeiroGD1 > 0 Then
                                                dblTarifaGDI_tusd = idblTarifaSCEE_GDII_tusd * 0.6
                                                dblTarifaGDI_te = idblTarifaSCEE_GDII_te * 0.6
                                                dblTaxGDI_tusd = dblTaxTaxGDI_Credito * 0.6
                                                dblTaxGDI_te = dblTaxTaxGDI_Debito * 0.6
                                                AdicionaGridItem("0303020091", Arredondar(conUsoResidOuPrimeiroGD1 * dblTarifaGDI_tusd, 2), String.Format("( {0} X ( {1} - 40% ))", conUsoResidOuPrimeiroGD1, idblTarifaSCEE_GDII_tusd), "N", "N")
                                                AdicionaGridItem("0304020091", Arredondar(conUsoResidOuPrimeiroGD1 * dblTarifaGDI_te, 2), String.Format("( {0} X ( {1} - 40% ))", conUsoResidOuPrimeiroGD1, idblTarifaSCEE_GDII_te), "N", "N")
                                                AdicionaGridItem("0313020091", Arredondar(conUsoResidOuPrimeiroGD1 * dblTaxGDI_tusd, 2), String.Format("( {0} X ( {1} - 40% ))", conUsoResidOuPrimeiroGD1, Format(dblTaxTaxGDI_Credito, "#,#####0.00000")), "N", "N")
                                                AdicionaGridItem("0314020091", Arredondar(conUsoResidOuPrimeiroGD1 * dblTaxGDI_te, 2), String.Format("( {0} X ( {1} - 40% ))", conUsoResidOuPrimeiroGD1, Format(dblTaxTaxGDI_Debito, "#,#####0.00000")), "N", "N")

                                                AdicionaGridItem("0302020701", dblValorGDI_60, String.Format("( {0} X {1} )", conUsoResidOuPrimeiroGD1, Format(creditoGD2, "#,#####0.00000")), "S", "S")
                                                AdicionaGridItem("0302020705", conUsoResidOuPrimeiroGD1, "", "N", "N")
                                            End If
                                            If conUsoResidOuPrimeiroGD2 > 0 Then
                                                dblTarifaGDI_tusd = idblTarifaSCEE_GDII_tusd * 0.9
                                                dblTarifaGDI_te = idblTarifaSCEE_GDII_te * 0.9
                                                dblTaxGDI_tusd = dblTaxTaxGDI_Credito * 0.9
                                                dblTaxGDI_te = dblTaxTaxGDI_Debito * 0.9
                                                AdicionaGridItem("0303020092", Arredondar(conUsoResidOuPrimeiroGD2 * dblTarifaGDI_tusd, 2), String.Format("( {0} X ( {1} - 10% ))", conUsoResidOuPrimeiroGD2, idblTarifaSCEE_GDII_tusd), "N", "N")
                                                AdicionaGridItem("0304020092", Arredondar(conUsoResidOuPrimeiroGD2 * dblTarifaGDI_te, 2), String.Format("( {0} X ( {1} - 10% ))", conUsoResidOuPrimeiroGD2, idblTarifaSCEE_GDII_te), "N", "N")
                                                AdicionaGridItem("0313020092", Arredondar(conUsoResidOuPrimeiroGD2 * dblTaxGDI_tusd, 2), String.Format("( {0} X ( {1} - 10% ))", conUsoResidOuPrimeiroGD2, Format(dblTaxTaxGDI_Credito, "#,#####0.00000")), "N", "N")
                                                AdicionaGridItem("0314020092", Arredondar(conUsoResidOuPrimeiroGD2 * dblTaxGDI_te, 2), String.Format("( {0} X ( {1} - 10% ))", conUsoResidOuPrimeiroGD2, Format(dblTaxTaxGDI_Debito, "#,#####0.00000")), "N", "N")


                                                AdicionaGridItem("0302020702", dblValorGDI_90, String.Format("( {0} X {1} )", conUsoResidOuPrimeiroGD2, Format(creditoGD3, "#,#####0.00000")), "S", "S")
                                                AdicionaGridItem("0302020706", conUsoResidOuPrimeiroGD2, "", "N", "N")
                                            End If
                                            If conUsoResidOuPrimeiroGD3 > 0 Then
                                                dblTarifaGDI_tusd = idblTarifaSCEE_GDII_tusd * 1
                                                dblTarifaGDI_te = idblTarifaSCEE_GDII_te * 1
                                                dblTaxGDI_tusd = dblTaxTaxGDI_Credito * 1
                                                dblTaxGDI_te = dblTaxTaxGDI_Debito * 1
                                                AdicionaGridItem("0303020093", Arredondar(conUsoResidOuPrimeiroGD3 * dblTarifaGDI_tusd, 2), String.Format("( {0} X ( {1} ))", conUsoResidOuPrimeiroGD3, idblTarifaSCEE_GDII_tusd), "N", "N")
                                                AdicionaGridItem("0304020093", Arredondar(conUsoResidOuPrimeiroGD3 * dblTarifaGDI_te, 2), String.Format("( {0} X ( {1} ))", conUsoResidOuPrimeiroGD3, idblTarifaSCEE_GDII_te), "N", "N")
                                                AdicionaGridItem("0313020093", Arredondar(conUsoResidOuPrimeiroGD3 * dblTaxGDI_tusd, 2), String.Format("( {0} X ( {1} ))", conUsoResidOuPrimeiroGD3, Format(dblTaxTaxGDI_Credito, "#,#####0.00000")), "N", "N")
                                                AdicionaGridItem("0314020093", Arredondar(conUsoResidOuPrimeiroGD3 * dblTaxGDI_te, 2), String.Format("( {0} X ( {1} ))", conUsoResidOuPrimeiroGD3, Format(dblTaxTaxGDI_Debito, "#,#####0.00000")), "N", "N")

                                                AdicionaGridItem("0302020703", dblValorGDI_100, String.Format("( {0} X {1} )", conUsoResidOuPrimeiroGD3, Format(creditoGD4, "#,#####0.00000")), "S", "S")
                                                AdicionaGridItem("0302020707", conUsoResidOuPrimeiroGD3, "", "N", "N")
                                            End If
                                        Else

                                        End If
                                    Else
                                        ' Groups other than 2 in compensation mode: reverse
                                        ' amounts described with the returned reverse kWh,
                                        ' followed by the negative credit lines only when a
                                        ' credited quantity exists.
                                        AdicionaGridItem("030302009" & auxTar, dblValorICMSReversaGD, "( " & adblReversokWhFat & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                        AdicionaGridItem("030402009" & auxTar, dblValorTaxReversa, "( " & adblReversokWhFat & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")

                                        If dblValorICMSReversaGD_Fat > 0 Then
                                            AdicionaGridItem("031302009" & auxTar, dblValorBase2Reversa, "( " & dblValorICMSReversaGD_Fat & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                        If dblValorICMSGB_R2 > 0 Then
                                            AdicionaGridItem("031402009" & auxTar, dblValorTax2Reversa, "( " & dblValorICMSGB_R2 & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                    End If
                                Else

                                    ' In connection mode for group 2, dblValorBase1Conex is
                                    ' recomputed from the billed consumption at the first row's
                                    ' tariff, without Arredondar, and replaces the value set from
                                    ' the limit.
                                    If aintgrupo_gd = 2 Then
                                        dblValorBase1Conex = adblConsumoFat * dblTarifaCons
                                        AdicionaGridItem("0302020079", dblValorBase1Conex, "( " & adblConsumoFat & " x " & Format(dblTarifaCons, "#,#####0.00000") & " ) ", "S", "S")

                                        If dblValorICMSReversaGD_Fat > 0 Then
                                            AdicionaGridItem("030302009" & auxTar, dblValorICMSReversaGD, "( " & dblValorICMSReversaGD_Fat & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                        If dblValorICMSReversaGD_Fat > 0 Then
                                            AdicionaGridItem("030402009" & auxTar, dblValorTaxReversa, "( " & dblValorICMSReversaGD_Fat & " x " & Format(dblTarifaConex, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                        If dblValorICMSReversaGD_Fat > 0 Then
                                            ' This description prints dblTarifaSCEE_tusd as it
                                            ' stands after the discount applied when the credit
                                            ' was computed.
                                            AdicionaGridItem("031302009" & auxTar, dblValorBase2Reversa, "( " & dblValorICMSReversaGD_Fat & " x " & Format(dblTarifaSCEE_tusd, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                        If dblValorICMSGB_R2 > 0 Then
                                            AdicionaGridItem("031402009" & auxTar, dblValorTax2Reversa, "( " & dblValorICMSGB_R2 & " x " & Format(dblTarifaConex, "#,#####0.00000") & " ) ", "S", "S")
                                        End If
                                    Else
                                        AdicionaGridItem("030302009" & auxTar, dblValorICMSReversaGD, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                        AdicionaGridItem("030402009" & auxTar, dblValorTaxReversa, "( " & adblConsumoLido & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")
                                        If dblValorICMSReversaGD_Fat > 0 Then
                                            AdicionaGridItem("031302009" & auxTar, dblValorBase2Reversa, "( " & dblValorICMSReversaGD_Fat & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                        If dblValorICMSGB_R2 > 0 Then
                                            AdicionaGridItem("031402009" & auxTar, dblValorTax2Reversa, "( " & dblValorICMSGB_R2 & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) ", "S", "S")
                                        End If

                                    End If
                                End If
                            End If

                            ' Connection-cost item, added only while a connection cost was set in
                            ' the branch above.
                            If adblCustoConexao > 0 Then
                                AdicionaGridItem("030701009" & auxTar, dblValorICMSGB, "( " & dblCustoConexao & " x " & Format(dblTarifaCons, "#,#####0.00000") & " ) ", "S", "S")
                            End If

                            ' Flag item of the GD quantity. For aintTarifaBranca it applies only
                            ' to the FP post (cont = 3); without it the item is added only when
                            ' the amount is positive.
                            If aintMicroGeracao = 1 And aintTarifaBranca = 1 And cont = 3 Then
                                AdicionaGridItem("030212009" & auxTar, dblValorTax1, "( " & dblQtdGDII & " x " & Format(dblAliqGB_FP, "#,#####0.00000") & " ) ", "S", "S")
                            ElseIf (aintMicroGeracao = 1 Or aintMicroGeracaoDistribuida = 1) And aintTarifaBranca = 0 Then
                                If dblValorTax1 > 0 Then
                                    AdicionaGridItem("030212009" & auxTar, dblValorTax1, "( " & dblCustoConexao & " x " & Format(dblAliqGB_FP, "#,#####0.00000") & " ) ", "S", "S")
                                End If
                            End If

                            ' Gratuity and reverse items are added when the posts are complete
                            ' (cont = 3) or when aintTarifaBranca is not in play (cont = 0).
                            ' Reverse gratuity is skipped in connection mode.
                            If cont = 3 Or cont = 0 Then
                                If dblValorBaseGrat1 > 0 Then
                                    AdicionaGridItem("030502017" & auxTar, dblValorBaseGrat1, strBase1, "N", "N")
                                    AdicionaGridItem("030602007" & auxTar, dblValorTaxGrat1, strTax1, "N", "N")
                                End If
                                If dblValorBaseGrat2 > 0 Then
                                    AdicionaGridItem("030502018" & auxTar, dblValorBaseGrat2, strBase1Irrigante, "N", "N")
                                    AdicionaGridItem("030602008" & auxTar, dblValorTaxGrat2, strTaxIrrigante, "N", "N")
                                End If
                                If dblValorBase1Reversa > 0 Then
                                    If auxCustoConexao = 0 Then
                                        AdicionaGridItem("030502019" & auxTar, dblValorBase1Reversa, strBase1Reversa, "N", "N")
                                        AdicionaGridItem("030602009" & auxTar, dblValorTax1Reversa, strTaxReversa, "N", "N")
                                    End If
                                End If
                            End If
                            ' Base and flag items of the current bracket under this row's auxTar
                            ' suffix, with display flags N. The same codes are added again with
                            ' flags S once the row is priced below.
                            AdicionaGridItem("030202009" & auxTar, dblValorBase1, strBase2, "N", "N")
                            If dblValorTax1 > 0 Then
                                AdicionaGridItem("030212009" & auxTar, dblValorTax1, strTax2, "N", "N")
                            End If
                            If dblValorBase1IrriganteRev > 0 Then
                                AdicionaGridItem("030412009" & auxTar, dblValorBase1IrriganteRev, "( " & adblReversokWhFat & " x " & Format(dblAliqGB_FP, "#,#####0.00000") & " ) ", "S", "S")
                            End If
                            ' When the connection cost exceeds the bracket base, the connection
                            ' amount minus the reverse amounts plus the flag on the connection,
                            ' less the irrigant reverse value, is recorded, but only if it comes
                            ' out positive.
                            If dblCustoConexao > dblConsumoBase Then
                                'ver se e no residencial -> para o caso de famila numerosa
                                Dim dblAuxVlr As Double = Arredondar(Truncate(dblCustoConexao * dblTarifaCons, 2) - (dblValorICMSReversaGD + dblValorTaxReversa) + (Truncate(dblCustoConexao * tnf_Bandeira_billing, 2) - dblValorBase1IrriganteRev), 2)
                                If dblAuxVlr > 0 Then
                                    AdicionaGridItem("0302020994", dblAuxVlr, "", "N", "N")
                                End If
                            End If
                        Else
                            ' Reached only when both reverse quantities are negative.
                            AdicionaGridItem("030202009" & auxTar, dblValorBase1, strBase2, "S", "S")
                            If dblValorTax1 > 0 Then
                                AdicionaGridItem("030212009" & auxTar, dblValorTax1, strTax2, "S", "S")
                            End If

                        End If
                    End If

                    ' Rows are priced only while consumption remains. After a bracket absorbs the
                    ' rest, dblConsumoFat is 0 and later rows add nothing.
                    If dblConsumoFat > 0 Then
                        ' Limit and tariff number are read again so that the pricing below also
                        ' works when aintTarifaBranca is 0.
                        autGB1 = IIf(IsNumeric(IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH)), IIf(IsDBNull(entTarifa.LIMITKWH), "0", entTarifa.LIMITKWH), 0)

                        strTax = Trim(IIf(IsDBNull(entTarifa.NUM), "", entTarifa.NUM))
                        ' Both fields receive the same tariff, since the call arguments are
                        ' identical.
                        ldblVlrTarIlumPubAtual = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strTax, 3, "", 0) / 1000, 5)
                        ldblVlrTarIlumPubAnter = Arredondar(TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, strTax, 3, "", 0) / 1000, 5)
                        dblAliqGB = 0

                        ' The flag source depends on stringLocalProjeto: the class fields for API,
                        ' frmVerifContaGBNovo for FORM. CDbl(astrClasse) throws on a non-numeric
                        ' class.
                        If stringLocalProjeto.ToUpper = "API" Then
                            tnf_Bandeira_billing = TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, integerBanderiaVigente, dateBandeira, "", CDbl(astrClasse), 0, Nothing)
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            tnf_Bandeira_billing = TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, frmVerifContaGBNovo.iintBanderiaVigente, frmVerifContaGBNovo.idteBandeira, "", CDbl(astrClasse), 0, Nothing)
                        End If

                        ' The flag is discounted by the last digit of specific tariff numbers:
                        ' 65%, 40%, 10% or none. For example, 50.00 becomes 50 - 32.5 = 17.5
                        ' before Arredondar, and 0.0175 after the division by 1000 below.
                        If strTax = "01B1021101" Then
                            tnf_Bandeira_billing = Arredondar(tnf_Bandeira_billing - (tnf_Bandeira_billing * 0.65), 2)
                        ElseIf strTax = "01B1021102" Then
                            tnf_Bandeira_billing = Arredondar(tnf_Bandeira_billing - (tnf_Bandeira_billing * 0.4), 2)
                        ElseIf strTax = "01B1021103" Then
                            tnf_Bandeira_billing = Arredondar(tnf_Bandeira_billing - (tnf_Bandeira_billing * 0.1), 2)
                        ElseIf strTax = "01B1021104" Then
                            tnf_Bandeira_billing = Arredondar(tnf_Bandeira_billing - (tnf_Bandeira_billing * 0), 2)
                        End If

                        ' Converted per kWh after the discount, so the Arredondar to 2 places
                        ' above acts on the undivided value.
                        tnf_Bandeira_billing = tnf_Bandeira_billing / 1000

                        dblAliqICMS = 0
                        dblAliqGB_FP = tnf_Bandeira_billing

                        ' Classes starting with 7 adjust the consumption tariff with aux_IMposto.
                        ' In SC it is reduced by that percentage, so 0.8 with 10 gives 0.72.
                        ' Elsewhere it is multiplied by aux_IMposto / 10, so 0.8 with 5 gives 0.4.
                        If Left(astrClasse, 1) = 7 Then
                            If gstrEmpresa_UF = "SC" Then
                                dblTarifaCons = Arredondar(dblTarifaCons - (dblTarifaCons * (aux_IMposto / 100)), 5)
                            Else
                                dblTarifaCons = Arredondar(dblTarifaCons * aux_IMposto / 10, 5)
                            End If
                        End If

                        ' Bracket width = this row's limit minus the previous row's limit. For
                        ' example, with limits 100 then 220 and 150 kWh to bill, the first bracket
                        ' after a previous limit of 30 has width 70, leaving 80. The next bracket,
                        ' 220 - 100 = 120, absorbs the remaining 80.
                        dblaux = autGB1 - dblConsumoLido

                        If dblConsumoFat <= dblaux Then
                            ' With irrigant kWh, the base is the smaller of the read and billed
                            ' consumption plus the irrigant kWh; for example billed 200, read 180
                            ' and irrigant 50 give 230. The irrigant discount lines take 60% of
                            ' the irrigant kWh priced at the same tariffs.
                            If adblIrriganteFat > 0 Then
                                If adblConsumoLido < adblConsumoFat Then
                                    dblConsumoBase = adblConsumoLido + adblIrriganteFat
                                Else
                                    dblConsumoBase = dblConsumoFat + adblIrriganteFat
                                End If
                                dblValorBase1 = Truncate(dblConsumoBase * dblTarifaCons, 2)
                                dblValorTax1 = Truncate(dblConsumoBase * (tnf_Bandeira_billing - dblAliqGB), 2)
                                dblValorBase1Irrigante = Truncate(adblIrriganteFat * dblTarifaCons * 0.6, 2)
                                dblValorTax1Irrigante = Truncate(adblIrriganteFat * (tnf_Bandeira_billing - dblAliqGB) * 0.6, 2)
                                strBaseIrriganteDesc = "( (" & adblIrriganteFat & " x " & Format(dblTarifaCons, "#,#####0.00000") & ") x 60% ) "
                                If tnf_Bandeira_billing > 0 Then
                                    strTaxIrriganteDesc = "( (" & adblIrriganteFat & " x " & Format(tnf_Bandeira_billing - dblAliqGB, "#,#####0.00000") & ") x 60% ) "
                                End If
                            Else
                                dblConsumoBase = dblConsumoFat

                                ' Under aintTarifaBranca the reverse kWh is split across the
                                ' posts. For example, reverse 300, FP 120 and I 80 give
                                ' dblQtdGDIICreditoQtd 180, dblQtdGDIICreditoGrat 120 and
                                ' dblQtdGDIICred 100.
                                If cont = 1 Or cont = 0 Then
                                    If (aintMicroGeracao = 1 And aintTarifaBranca = 1) Then
                                        If adblReversokWh > 0 Then
                                            dblQtdGDIICreditoQtd = adblReversokWh - adblBrancakWhFP
                                            dblQtdGDIICreditoGrat = adblBrancakWhFP
                                        End If
                                        If dblQtdGDIICreditoQtd > 0 Then
                                            dblQtdGDIICred = dblQtdGDIICreditoQtd - adblBrancakWhI
                                        End If
                                    End If
                                End If

                                ' Each post prices its own credit quantity at the reverse tariffs
                                ' and adds it to the gratuity accumulators. Because the amount
                                ' variables are not cleared between rows, an unchanged amount is
                                ' added again on a later row.
                                If cont = 1 Then
                                    If dblQtdGDIICred > 0 Then
                                        dblValorBaseGrat1 = Truncate(dblQtdGDIICred * dblTarifaReversa, 2)
                                        dblValorTaxGrat1 = Truncate(dblQtdGDIICred * dblTarifaReversa2, 2)

                                        strBase1 = "( " & dblQtdGDIICred & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) "
                                        strTax1 = "( " & dblQtdGDIICred & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) "
                                    End If

                                    dblBaseGrat += dblValorBaseGrat1
                                    dblTaxGrat += dblValorTaxGrat1
                                ElseIf cont = 2 Then
                                    If dblQtdGDIICreditoQtd > 0 Then
                                        dblValorBaseGrat2 = Truncate(dblQtdGDIICreditoQtd * dblTarifaReversa, 2)
                                        dblValorTaxGrat2 = Truncate(dblQtdGDIICreditoQtd * dblTarifaReversa2, 2)

                                        strBase1Irrigante = "( " & dblQtdGDIICreditoQtd & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) "
                                        strTaxIrrigante = "( " & dblQtdGDIICreditoQtd & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) "
                                    End If

                                    dblBaseGrat += dblValorBaseGrat2
                                    dblTaxGrat += dblValorTaxGrat2
                                ElseIf cont = 3 Then
                                    If dblQtdGDIICreditoGrat > 0 Then
                                        ' Priced on the FP kWh, which equals dblQtdGDIICreditoGrat
                                        ' shown in the description.
                                        dblValorBase1Reversa = Truncate(adblBrancakWhFP * dblTarifaReversa, 2)
                                        dblValorTax1Reversa = Truncate(adblBrancakWhFP * dblTarifaReversa2, 2)

                                        strBase1Reversa = "( " & dblQtdGDIICreditoGrat & " x " & Format(dblTarifaReversa, "#,#####0.00000") & " ) "
                                        strTaxReversa = "( " & dblQtdGDIICreditoGrat & " x " & Format(dblTarifaReversa2, "#,#####0.00000") & " ) "
                                    End If

                                    dblBaseGrat += dblValorBase1Reversa
                                    dblTaxGrat += dblValorTax1Reversa
                                End If

                                ' The base and flag of a bracket that absorbs the rest are
                                ' recomputed from the remaining consumption, replacing any earlier
                                ' value in this row.
                                dblValorTax1 = Truncate(dblConsumoFat * (tnf_Bandeira_billing - dblAliqGB), 2)
                                dblValorBase1 = Truncate(dblConsumoFat * dblTarifaCons, 2)

                                If aintTarifaBranca = 1 Then
                                    dblConsumoFatBrancoGR += dblValorBase1
                                    dblTotalValorGRBranco += dblValorTax1
                                End If

                                strBaseIrriganteDesc = String.Empty
                                strTaxIrriganteDesc = String.Empty
                            End If

                            ' The bracket absorbed all remaining consumption, which stops pricing
                            ' on later rows.
                            dblConsumoFat = 0
                        Else
                            ' The consumption exceeds this bracket, so the full width is priced
                            ' and the rest moves on to the next row.
                            dblConsumoBase = dblaux
                            dblValorBase1 = Truncate(dblaux * dblTarifaCons, 2)
                            dblValorTax1 = Truncate(dblaux * (tnf_Bandeira_billing - dblAliqGB), 2)
                            dblConsumoFat = dblConsumoFat - dblaux
                            dblValorBaseExcedente += dblValorBase1
                        End If

                        ' The cumulative base is mirrored into doubleConsAcumTarBranca so other
                        ' code can read it after the call.
                        dblConsumoAcumTarBranca += dblConsumoBase
                        doubleConsAcumTarBranca = dblConsumoAcumTarBranca
                        If stringLocalProjeto.ToUpper = "API" Then
                            integerLimResV3 = integerLimiteResidencial
                            integerLimRurV3 = integerLimiteRural
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            integerLimResV3 = frmVerifContaGBNovo.ilngLimRes
                            integerLimRurV3 = frmVerifContaGBNovo.ilngLimRur
                        End If

                        ' In SP, BaseCalculo_SP receives the accumulated consumption and the
                        ' gratuity accumulators. With aintTarifaBranca = -1 it runs only on the
                        ' third post; otherwise it runs on every priced row with the read
                        ' consumption and the bracket's flag amount.
                        If gstrEmpresa_UF = "SP" Then
                            If aintTarifaBranca = -1 Then
                                If cont = 3 Then
                                    If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoBase, aintMicroGeracao, autGB1, integerLimResV3, alngMatricula, dblConsumoFatBrancoGR, dblTotalValorGRBranco, doubleValorSubvTar, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, aintTarifaBranca)
                                    ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoBase, aintMicroGeracao, autGB1, integerLimResV3, alngMatricula, dblConsumoFatBrancoGR, dblTotalValorGRBranco, doubleValorSubvTar, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, aintTarifaBranca)
                                    ElseIf Left(astrClasse, 1) = "5" Then
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoBase, 0, 0, 0, alngMatricula, dblConsumoFatBrancoGR, dblTotalValorGRBranco, doubleValorSubvTar, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, aintTarifaBranca)
                                    Else
                                        BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoFat, dblConsumoBase, 0, 0, 0, alngMatricula, dblConsumoFatBrancoGR, dblTotalValorGRBranco, doubleValorSubvTar, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, aintTarifaBranca)
                                    End If
                                End If
                            Else
                                If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoBase, 0, autGB1, integerLimResV3, alngMatricula, 0, dblValorTax1, 0, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, 0)
                                ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoBase, aintMicroGeracao, autGB1, integerLimResV3, alngMatricula, 0, dblValorTax1, 0, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, 0)
                                ElseIf Left(astrClasse, 1) = "5" Then
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoBase, 0, 0, 0, alngMatricula, 0, dblValorTax1, 0, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, 0)
                                Else
                                    BaseCalculo_SP(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, adblConsumoLido, dblConsumoBase, 0, 0, 0, alngMatricula, 0, dblValorTax1, 0, dblAuxBase, dblAuxTax, dblTaxGrat, dblBaseGrat, dblValorICMSGB, 0)
                                End If
                                ' The previous limit advances to this row's limit, so the next
                                ' row's width starts from it.
                                dblConsumoLido = autGB1
                            End If
                        Else
                            If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                                ' When this bracket crosses the residential limit, the base is
                                ' split at the limit. For example, limit 150, previous limit 100
                                ' and base 80 give indiceGD 80 - (150 - 100) = 30 above the limit
                                ' and consumoBaseGD 50 below it; a negative excess becomes 0.
                                If autGB1 >= integerLimResV3 And dblConsumoLido < integerLimResV3 Then
                                    'no mes em que o cliente passa do limite para lançar CIP e Credito GG no mes anterior para abater na conta

                                    indiceGD = dblConsumoBase - (integerLimResV3 - dblConsumoLido)
                                    If indiceGD < 0 Then
                                        indiceGD = 0
                                    End If
                                    consumoBaseGD = dblConsumoBase - indiceGD

                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, integerLimResV3, integerLimResV3 + 1, consumoBaseGD, indiceGD, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)


                                Else
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, 0, dblConsumoBase, Nothing, autGB1, integerLimResV3, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                                End If
                            ElseIf Left(astrClasse, 1) = "9" And Right(astrClasse, 1) = "1" Then
                                ' Once the accumulated consumption reaches the residential limit,
                                ' the excess over it goes in indiceGD and the limit in
                                ' consumoBaseGD; for example accumulated 180 with limit 150 gives
                                ' 30 and 150.
                                If dblConsumoAcumTarBranca >= integerLimResV3 Then
                                    indiceGD = (dblConsumoAcumTarBranca - integerLimResV3)
                                    consumoBaseGD = integerLimResV3
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, integerLimResV3, integerLimResV3 + 1, consumoBaseGD, indiceGD, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                                Else
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, Nothing, dblConsumoBase, Nothing, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                                End If
                            ElseIf Left(astrClasse, 1) = "5" Then
                                ' The same split for classes starting with 5, using the rural
                                ' limit.
                                If dblConsumoAcumTarBranca >= integerLimRurV3 Then
                                    indiceGD = (dblConsumoAcumTarBranca - integerLimRurV3)
                                    consumoBaseGD = integerLimRurV3
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, integerLimRurV3, integerLimRurV3 + 1, consumoBaseGD, indiceGD, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                                Else
                                    BaseCalculo(astrClasse, astrUf, astrIsentoICMS, astrIERural, dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, Nothing, dblConsumoBase, Nothing, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                                End If
                            Else
                                'INCLUSÃO GD-ROO
                                BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, Nothing, dblConsumoBase, Nothing, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                            End If
                            ' The previous limit advances to this row's limit for the next bracket
                            ' width.
                            dblConsumoLido = autGB1
                        End If

                        ' The reactive surcharge applies only on the bracket that absorbs the rest
                        ' of the consumption, with a power factor below 0.92. A factor of 0 is
                        ' skipped because it would divide by zero.
                        If astrIsentoReativo = "N" Then
                            strBase2Reativo = String.Empty
                            If dblConsumoFat = 0 Then
                                If adblFatorPotencia < 0.92 Then
                                    If adblFatorPotencia <> 0 Then
                                        ' The surcharge is base amount x (0.92 / factor - 1). For
                                        ' example, 100 kWh at 0.8 gives 80, and a factor of 0.8
                                        ' gives 0.15, for 12 before Truncate.
                                        dblConsumoReativoFix = Truncate((dblConsumoBase * dblTarifaCons), 2)
                                        dblFatorPotenciaFix = ((0.92 / adblFatorPotencia) - 1)
                                        dblValorBase2Reativo_Fix = Truncate(dblConsumoReativoFix * dblFatorPotenciaFix, 2)
                                        strBase2Reativo = "( " & dblConsumoReativoFix & " x " & Format(dblFatorPotenciaFix, "#,#####0.00000") & " ) "
                                        BaseCalculo(astrClasse, astrUf, astrIsentoICMS, "", dblTarifaCons, tnf_Bandeira_billing - dblAliqGB, dblConsumoAcumTarBranca, 0, dblValorBase2Reativo_Fix, Nothing, 0, 0, alngMatricula, dblValorBase1, dblValorTax1, doubleValorSubvTar, Nothing, dblConsumoBase, False)
                                        ' The surcharge is added to the note total apart from the
                                        ' base and flag, which are added once the row is priced.
                                        doubleTotalNota = Truncate(doubleTotalNota + dblValorBase2Reativo_Fix, 2)
                                    End If
                                End If
                            End If
                        End If

                        ' The descriptions show the bracket kWh times the tariff used. strTax2
                        ' keeps its previous text when the flag tariff is 0.
                        strBase2 = "( " & dblConsumoBase & " x " & Format(dblTarifaCons, "#,#####0.00000") & " ) "
                        If (tnf_Bandeira_billing > 0) Then
                            strTax2 = "( " & dblConsumoBase & " x " & Format(tnf_Bandeira_billing - dblAliqGB, "#,#####0.00000") & " ) " & strTaxComplemento
                        End If

                        'GD CONEXÃO######################
                        If auxCustoConexao = 1 Then
                            ' In connection mode, when the read consumption is below the billed
                            ' one, the cost covers the gap up to the limit; limit 50 and reading
                            ' 20 give 30 kWh. auxCustoConexao stays 1 for every later row, so
                            ' these items are added on each priced row.
                            If adblConsumoLido < adblConsumoFat Then
                                dblCustoConexao = lngLimGD - adblConsumoLido
                                dblValorBase2 = Truncate(dblCustoConexao * dblTarifaCons, 2)

                                dblValorICMSGB = dblValorBase2
                            Else
                                dblValorBase2 = dblValorBase1
                                dblCustoConexao = dblConsumoBase
                            End If

                            AdicionaGridItem("030201008" & auxTar, adblConsumoLido, "", "N", "N")
                            AdicionaGridItem("030211008" & auxTar, adblConsumoLido, "", "N", "N")

                            If adblCustoConexao > 0 Then
                                AdicionaGridItem("030202008" & auxTar, dblValorBase2, "( " & dblCustoConexao & " x " & Format(dblTarifaCons, "#,#####0.00000") & " )", "N", "N")
                            End If
                            If tnf_Bandeira_billing > 0 Then
                                AdicionaGridItem("030212008" & auxTar, dblValorBase2, "( " & dblCustoConexao & " x " & Format(tnf_Bandeira_billing, "#,#####0.00000") & " )", "N", "N")
                            End If

                            AdicionaGridItem("030301009" & auxTar, adblConsumoLido, "", "N", "N")
                            AdicionaGridItem("030401009" & auxTar, adblConsumoLido, "", "N", "N")
                        End If

                        'GD ORDINÁRIA######################
                        If aintTarifaBranca = 1 Then
                            ' Quantity items of the bracket, coded by post under aintTarifaBranca
                            ' and by the shared code otherwise.
                            If cont = 1 Then
                                ' FP Grat EXCEDENTE
                                ' TUSD
                                AdicionaGridItem("030201019" & auxTar, dblConsumoBase, "", "N", "N")
                                AdicionaGridItem("030211019" & auxTar, dblConsumoBase, "", "N", "N")
                            ElseIf cont = 2 Then
                                ' I Grat EXCEDENTE
                                ' TUSD
                                AdicionaGridItem("030201029" & auxTar, dblConsumoBase, "", "N", "N")
                                AdicionaGridItem("030211029" & auxTar, dblConsumoBase, "", "N", "N")
                            Else
                                ' P Grat EXCEDENTE
                                ' TUSD
                                AdicionaGridItem("030201039" & auxTar, dblConsumoBase, "", "N", "N")
                                AdicionaGridItem("030211039" & auxTar, dblConsumoBase, "", "N", "N")
                            End If
                        Else
                            ' GD EXCEDENTE
                            ' TUSD
                            AdicionaGridItem("030201009" & auxTar, dblConsumoBase, "", "N", "N")
                            AdicionaGridItem("030211009" & auxTar, dblConsumoBase, "", "N", "N")
                        End If

                        ' The base and flag items reuse the codes added earlier in the row, now
                        ' with the final values and descriptions and with the flags S.
                        AdicionaGridItem("030202009" & auxTar, dblValorBase1, strBase2, "S", "S")
                        If dblValorTax1 > 0 Then
                            AdicionaGridItem("030212009" & auxTar, dblValorTax1, strTax2, "S", "S")
                        End If

                        ' Irrigant items are added only when the irrigant discount produced a
                        ' value.
                        If dblValorBase1Irrigante > 0 Then
                            If adblIrriganteFat <> 0 Then
                                AdicionaGridItem("0302990053", adblIrriganteLid, "", "N", "N")
                            End If
                            If adblIrriganteFat <> 0 Then
                                AdicionaGridItem("0302990054", adblIrriganteFat, "", "N", "N")
                            End If
                            If dblValorBase1Irrigante <> 0 Then
                                AdicionaGridItem("9070000009", dblValorBase1Irrigante, strBaseIrriganteDesc, "S", "N")
                            End If
                            If dblValorTax1Irrigante <> 0 Then
                                AdicionaGridItem("9070000008", dblValorTax1Irrigante, strTaxIrriganteDesc, "S", "N")
                            End If
                        End If

                        '###############################
                        ' REATIVO MOTOR - IRRIGANTE 
                        '###############################
                        If astrIsentoReativo = "N" Then
                            If dblValorBase2Reativo_Fix > 0 Then
                                AdicionaGridItem("0302020012", dblValorBase2Reativo_Fix, strBase2Reativo, "S", "S")
                            End If
                        End If

                        ' The row's tariff is recorded under its own number. The flag tariff is
                        ' recorded under the flag digit, then "0", then the tariff number from its
                        ' third character; for example flag 2 with "01B1011101" gives
                        ' "20B1011101".
                        AdicionaGridItem(strTax, dblTarifaCons, "", "N", "N")
                        If stringLocalProjeto.ToUpper = "API" Then
                            AdicionaGridItem(Format(integerBanderiaVigente, "0") & "0" & Mid(strTax, 3), tnf_Bandeira_billing, "", "N", "N")
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            AdicionaGridItem(Format(frmVerifContaGBNovo.iintBanderiaVigente, "0") & "0" & Mid(strTax, 3), tnf_Bandeira_billing, "", "N", "N")
                        End If

                        ' PIS NORMAL
                        AdicionaGridItem(Left(strTax, 6) & "1201", dblTarifaReversa, "", "N", "N")
                        ' COFINS NORMAL
                        AdicionaGridItem(Left(strTax, 6) & "1301", dblTarifaReversa2, "", "N", "N")

                        ' The flag tariff per kWh is also recorded under a code built the same way
                        ' from the first six characters plus "1301"; for example "20B1011301".
                        If stringLocalProjeto.ToUpper = "API" Then
                            AdicionaGridItem(Format(integerBanderiaVigente, "0") & "0" & Mid(Left(strTax, 6), 3) & "1301", dblAliqGB_FP, "", "N", "N")
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            AdicionaGridItem(Format(frmVerifContaGBNovo.iintBanderiaVigente, "0") & "0" & Mid(Left(strTax, 6), 3) & "1301", dblAliqGB_FP, "", "N", "N")
                        End If

                        ' The note total grows by base plus flag plus the irrigant base discount,
                        ' minus the irrigant flag discount.
                        doubleTotalNota = Arredondar(doubleTotalNota + dblValorBase1 + dblValorTax1 + dblValorBase1Irrigante - dblValorTax1Irrigante, 2)
                        ' Without aintTarifaBranca each priced row moves to the next item suffix.
                        ' With it, the previous limit is reset to 0 between posts and set to the
                        ' row's limit after the third, and the base is cleared.
                        If aintTarifaBranca = 0 Then
                            auxTar += 1
                        Else
                            If cont = 3 Then
                                dblConsumoLido = autGB1
                                dblConsumoBase = 0
                            Else
                                dblConsumoLido = 0
                            End If
                        End If
                        ' Accumulates the base amounts into a class total that is never reset
                        ' here.
                        doubleTotalValorBaseCip += dblValorBase1
                    End If
                Next
                ' After the loop the BICMS total is recorded once; in SC it also includes
                ' doubleTotalBICMS1.
                If gstrEmpresa_UF = "SC" Then
                    dblTotalBICMS = Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                    AdicionaGridItem("0302020035", dblTotalBICMS, "", "N", "N")
                Else
                    dblTotalBICMS = Arredondar(doubleTotalBICMS, 2)
                    AdicionaGridItem("0302020035", dblTotalBICMS, "", "N", "N")
                End If
                ' The subsidy item is added only for the listed classes and only when
                ' gstrEmpresa_UF is SC.
                If astrClasse = "9102" Or astrClasse = "9104" _
                    Or astrClasse = "9105" Or astrClasse = "9106" _
                    Or astrClasse = "5100" Or astrClasse = "7200" Then
                    If gstrEmpresa_UF = "SC" Then
                        AdicionaGridItem("0302020999", doubleValorSubvTar, "", "S", "S")
                    End If
                End If

            End If
        Catch aux As Exception

        End Try

    End Sub


End Class
