' Computes tax bases, the public lighting contribution and compensated kWh counts for one bill.
' BaseCalculo_SC divides tariff × kWh for up to two ICMS rate tiers by rate- or PIS/COFINS-derived
' divisors and adds the results to running instance totals, so the caller controls resets and call
' order. stringLocalProjeto picks whether rates, flags and the billing date come from instance
' members ("API") or from frmVerifContaGBNovo ("FORM"). The two lighting methods read the newest
' matching `cip` row for the class and consumption band, then add the value as a grid item and to
' doubleTotalNota. The compensation functions move consumption one kWh at a time onto compensation
' tariffs and count each kWh in ByRef per-band counters.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE


Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Adds to doubleTotalBICMS, doubleTotalBICMS1, doubleTotalBICMSPISCOFINS, doubleBaseICMSBan
    ''' and ldblTotalBPisCof_1/2 rather than assigning them, so calling it twice for the same line
    ''' counts that line twice. alngLimite_0/1 are the kWh quantities of each tier, and
    ''' adblConAliq_0/1 are the values passed to Aliquota_ICMS to pick each tier's rate. The ByRef
    ''' adblLimiteFinal and alngLimiteClasse are only read here.
    ''' </summary>
    Public Sub BaseCalculo_SC(astrClasse As String, _
                                      astrUf As String, _
                                      astrIsentoICMS As String, _
                                      astrIERural As String, _
                                      adblVlrTar As Double, _
                                      adblVlrTarBan As Double, _
                                      adblConAliq_0 As Double, _
                                      adblConAliq_1 As Double, _
                                      alngLimite_0 As Double, _
                                      alngLimite_1 As Integer, _
                                      ByRef adblLimiteFinal As Double, _
                                      ByRef alngLimiteClasse As Integer, _
                                      alngMatricula As Integer, _
                                      ldblVlrFat As Double, _
                                      ldblVlrFatBan As Double, _
                                      ldblVlrSubvTar As Double, _
                                      ldblVlrSubv_ As Double, _
                                      ldblConsumoAuxiliarSubV As Double, _
                                      aboolMicroGeracaoSefaz As Boolean, _
                                      Optional pedagio As Double = 0, _
                                      Optional pedagio_antigo As Double = 0)

        Dim ldblICMS_0 As Double
        Dim ldblICMS_1 As Double
        Dim ldblDiv_0 As Double
        Dim ldblDiv_1 As Double
        Dim ldblBasePIS_1 As Double
        Dim ldblBasePIS_0 As Double
        Dim ldblLimBPisCof_1 As Double
        Dim ldblLimBPisCof_2 As Double
        Dim ldblValorTar_0 As Double
        Dim ldblValorTar_1 As Double
        Dim ldteDataInicio As Date
        Dim lstrFlgCalcPisCof As String
        Dim lstrFlgCalcPisCofNAss As String
        Dim ldblVlrSubMenosPIS_COF_Arre As Double
        Dim ldblVlrSubMenosPIS_1 As Double
        Dim ldblVlrSubMenosPIS_2 As Double
        Dim ldblVlrSubMenosPIS_COF_Arre_2 As Double

        Dim ldblTotalPedagio As Double = 0
        Dim ldblTotalPedagio_Antigo As Double = 0

        Try
            ldteDataInicio = "01/" & Me.stringMesAnoFaturamento

            ' Any value other than "API" or "FORM" reads neither source, so both flags stay
            ' Nothing and the tier-0 rate stays 0.
            If Me.stringLocalProjeto.ToUpper = "API" Then
                lstrFlgCalcPisCof = Me.stringFlgCalcPisCof
                lstrFlgCalcPisCofNAss = Me.stringFlgCalcPisCofNAss
            ElseIf Me.stringLocalProjeto.ToUpper = "FORM" Then
                lstrFlgCalcPisCof = Me.frmVerifContaGBNovo.istrFlgCalcPisCof
                lstrFlgCalcPisCofNAss = Me.frmVerifContaGBNovo.istrFlgCalcPisCofNAss
            End If

            If Me.stringLocalProjeto.ToUpper = "API" Then
                ' Aliquota_ICMS returns a percentage, as the later divisions by 100 show.
                ldblICMS_0 = Aliquota_ICMS(astrUf, adblConAliq_0, astrClasse, Me.dateFaturamento, astrIsentoICMS, "")
            ElseIf Me.stringLocalProjeto.ToUpper = "FORM" Then
                ldblICMS_0 = Aliquota_ICMS(astrUf, adblConAliq_0, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, "")
            End If

            ' A second tier exists only when adblConAliq_1 is positive; otherwise its rate is 0
            ' and every later tier-1 amount stays 0 unless a pedagio sets the rate again.
            If adblConAliq_1 > 0 Then
                If Me.stringLocalProjeto.ToUpper = "API" Then
                    ldblICMS_1 = Aliquota_ICMS(astrUf, adblConAliq_1, astrClasse, Me.dateFaturamento, astrIsentoICMS, "")
                ElseIf Me.stringLocalProjeto.ToUpper = "FORM" Then
                    ldblICMS_1 = Aliquota_ICMS(astrUf, adblConAliq_1, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, "")
                End If
            Else
                ldblICMS_1 = 0
            End If


            ' With flag "N", each divisor is 1 minus the ICMS rate, so 17% gives 0.83. A zero rate
            ' leaves that divisor at 0.
            If lstrFlgCalcPisCof = "N" Then
                If ldblICMS_0 > 0 Then
                    ldblDiv_0 = Truncate(1 - (ldblICMS_0 / 100), 11)
                End If

                If ldblICMS_1 > 0 Then
                    ldblDiv_1 = Truncate(1 - (ldblICMS_1 / 100), 11)
                End If

                ' Only for flag "S" with alngMatricula 0 is ldblBasePIS_1 set. That switches the
                ' PIS/COF bases below from the plain product to a gross-up by PIS+COF.
                If lstrFlgCalcPisCofNAss = "S" Then
                    If alngMatricula = 0 Then
                        If ldblICMS_0 > 0 Then
                            ldblDiv_0 = Truncate(1 - (ldblICMS_0 / 100), 11)
                        End If

                        If ldblICMS_1 > 0 Then
                            ldblDiv_1 = Truncate(1 - (ldblICMS_1 / 100), 11)
                        End If

                        ldblBasePIS_1 = Truncate(1 - ((Me.doubleAliqPIS / 100) + Me.doubleAliqCOF / 100), 11)
                    End If
                End If
            Else
                ' With PIS/COF calculation on, both tiers share one divisor from PIS+COF, so PIS
                ' 1.65 and COF 7.6 give 1 − 0.0925 = 0.9075.
                ldblDiv_0 = Truncate(1 - ((Me.doubleAliqPIS / 100) + Me.doubleAliqCOF / 100), 11)
                ldblDiv_1 = Truncate(1 - ((Me.doubleAliqPIS / 100) + Me.doubleAliqCOF / 100), 11)
            End If

            'VALOR BASE DE ICMS
            ldblValorTar_0 = Arredondar(adblVlrTar * alngLimite_0, 5)
            ' Tier 0 is always valued as tariff × kWh; tier 1 only when the tier exists.
            If adblConAliq_1 > 0 Then
                ldblValorTar_1 = Arredondar(adblVlrTar * alngLimite_1 / ldblDiv_1, 5)
                ldblValorTar_1 = Arredondar(adblVlrTar * alngLimite_1, 5)
            Else
                ldblValorTar_1 = 0
            End If

            'VALOR DA BASE DO ICMS
            Dim ldblSomaICMS_0 As Double = Arredondar(ldblValorTar_0 / ldblDiv_0, 2)
            ' Dividing by the divisor puts the tax inside the base: 100 kWh at 0.5 is 50, and 50 /
            ' 0.83 is about 60.24 before Arredondar.
            Dim ldblSomaICMS_1 As Double
            If adblConAliq_1 > 0 Then
                ldblSomaICMS_1 = Arredondar(ldblValorTar_1 / ldblDiv_1, 2)
            Else
                ldblSomaICMS_1 = 0
            End If


            'VALOR PIS/COF
            If ldblBasePIS_1 > 0 Then
                ' Grossed-up PIS/COF base: 100 kWh at 0.5 divided by 0.9075 is about 55.10.
                ' Without ldblBasePIS_1 the plain product is used.
                ldblLimBPisCof_1 = alngLimite_0 * adblVlrTar / (ldblBasePIS_1)
                ldblLimBPisCof_2 = alngLimite_1 * adblVlrTar / (ldblBasePIS_1)
            Else
                ' A zero quantity skips the product and leaves the base at 0.
                If alngLimite_0 <> 0 Then
                    ldblLimBPisCof_1 = Arredondar(adblVlrTar * alngLimite_0, 5)
                End If

                If alngLimite_1 <> 0 Then
                    ldblLimBPisCof_2 = Arredondar(adblVlrTar * alngLimite_1, 5)
                End If
            End If


            ' Both limits must be positive for the class rule to apply. For a class starting with
            ' "9" and not ending in "1", the PIS/COF totals are not accumulated, and the tier-0
            ' ICMS base is added only while adblLimiteFinal is below alngLimiteClasse.
            If adblLimiteFinal > 0 And alngLimiteClasse > 0 Then

                If (Left(astrClasse, 1) = "9") And (Right(astrClasse, 1) <> "1") Then
                    If adblLimiteFinal >= alngLimiteClasse Then
                    Else
                        Me.doubleTotalBICMS += ldblSomaICMS_0
                    End If
                Else
                    ' ldblTotalBPisCof_1/2 are not declared in this method, so they carry sums
                    ' across calls. They get the bases without the flag amount that may be added
                    ' further down.
                    ldblTotalBPisCof_1 += ldblLimBPisCof_1
                    ldblTotalBPisCof_2 += ldblLimBPisCof_2
                End If
            Else
                ldblTotalBPisCof_1 += ldblLimBPisCof_1
                ldblTotalBPisCof_2 += ldblLimBPisCof_2
            End If

            'BANDEIRA
            If gdteDataBandeiraInicio <= gDtBcoDados Then
                ' From here on, everything runs only when gdteDataBandeiraInicio is not after
                ' gDtBcoDados. A positive flag tariff replaces ldblValorTar_0/1 with the per-kWh
                ' flag tariff over each divisor.
                If adblVlrTarBan > 0 Then
                    ldblValorTar_0 = Arredondar(adblVlrTarBan / ldblDiv_0, 5)
                    If adblConAliq_1 > 0 Then
                        ldblValorTar_1 = Arredondar(adblVlrTarBan / ldblDiv_1, 5)
                    Else
                        ldblValorTar_1 = 0
                    End If

                    ' The flag ICMS base divides by 1 minus the rate directly, not by ldblDiv_0/1,
                    ' so it does not depend on the PIS/COF flags.
                    ldblSomaICMS_0 = Arredondar(Truncate(alngLimite_0 * ldblValorTar_0, 2) / (1 - (ldblICMS_0 / 100)), 2)
                    If adblConAliq_1 > 0 Then
                        ldblSomaICMS_1 = Arredondar(Truncate(alngLimite_1 * ldblValorTar_1, 2) / (1 - (ldblICMS_1 / 100)), 2)
                    Else
                        ldblSomaICMS_1 = 0
                    End If
                    ' Both tiers' flag bases go into one running total; tier 1 adds 0 when it does
                    ' not exist.
                    Me.doubleBaseICMSBan = Me.doubleBaseICMSBan + ldblSomaICMS_0 + ldblSomaICMS_1

                    ' The flag amount is added to the local PIS/COF bases after the
                    ' ldblTotalBPisCof_1/2 additions above. It therefore reaches only the
                    ' accumulations at the end of this method.
                    If ldblBasePIS_1 > 0 Then
                        ldblLimBPisCof_1 += Arredondar(adblVlrTarBan * alngLimite_0 / ldblBasePIS_1, 5)
                        ldblLimBPisCof_2 += Arredondar(adblVlrTarBan * alngLimite_1 / ldblBasePIS_1, 5)
                    Else
                        If alngLimite_0 <> 0 Then
                            ldblLimBPisCof_1 += Arredondar(adblVlrTarBan * alngLimite_0, 5)
                        End If

                        If alngLimite_1 <> 0 Then
                            ldblLimBPisCof_2 += Arredondar(adblVlrTarBan * alngLimite_1, 5)
                        End If
                    End If

                End If

                ' When there is no second tier but a pedagio is present, a tier-1 rate is fetched
                ' with the threshold 9999999 and ldblDiv_1 is rebuilt from it. The pedagio amounts
                ' then have a divisor in the tier-1 ICMS total.
                If adblConAliq_1 <= 0 And pedagio <> 0 Then
                    If Me.stringLocalProjeto.ToUpper = "API" Then
                        ldblICMS_1 = Aliquota_ICMS(astrUf, 9999999, astrClasse, Me.dateFaturamento, astrIsentoICMS, "")
                    ElseIf Me.stringLocalProjeto.ToUpper = "FORM" Then
                        ldblICMS_1 = Aliquota_ICMS(astrUf, 9999999, astrClasse, Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, "")
                    End If
                    ldblDiv_1 = Truncate(1 - (ldblICMS_1 / 100), 11)
                End If

                If pedagio <> 0 Then
                    ' Both amounts are grossed up by PIS+COF. With pedagio 10, pedagio_antigo 12
                    ' and 9.25%, they come to about 11.02 and 2.20. With the default
                    ' pedagio_antigo of 0 the two terms cancel.
                    ldblTotalPedagio = pedagio / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100))
                    ldblTotalPedagio_Antigo = (pedagio_antigo - pedagio) / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100))
                End If

                'Base de cálculo Consumo
                If ldblVlrSubv_ > 0 And ((Left(astrClasse, 1) = "9" And (Right(astrClasse, 1) = "1" Or Right(astrClasse, 1) = "5")) Or Left(astrClasse, 1) <> "9") Then

                    ' The subsidy applies when it is positive and the class either does not start
                    ' with "9", or starts with "9" and ends in "1" or "5". A ConsumoAuxiliarSubV
                    ' of exactly 9999 puts the whole grossed-up subsidy into tier 0 only.
                    If ldblConsumoAuxiliarSubV = 9999 Then
                        ldblVlrSubMenosPIS_1 = (ldblVlrSubv_ / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100)))
                        ldblVlrSubMenosPIS_COF_Arre = (ldblVlrSubv_ / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100)))
                    Else
                        ' Otherwise the subsidy is prorated per kWh and spread over both tiers.
                        ' For example, 30 over 150 kWh is 0.2/kWh; for 100 kWh in tier 0 that is
                        ' 20, and grossed up by 0.9075 about 22.04. The _1/_2 and _COF_Arre values
                        ' end up equal.
                        ldblVlrSubMenosPIS_1 = (ldblVlrSubv_ / ldblConsumoAuxiliarSubV)
                        ldblVlrSubMenosPIS_1 = ldblVlrSubMenosPIS_1 * alngLimite_0
                        ldblVlrSubMenosPIS_COF_Arre = ldblVlrSubMenosPIS_1 / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100))
                        ldblVlrSubMenosPIS_1 = (ldblVlrSubMenosPIS_1) / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100))

                        ldblVlrSubMenosPIS_2 = (ldblVlrSubv_ / ldblConsumoAuxiliarSubV)
                        ldblVlrSubMenosPIS_2 = ldblVlrSubMenosPIS_2 * alngLimite_1
                        ldblVlrSubMenosPIS_COF_Arre_2 = ldblVlrSubMenosPIS_2 / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100))
                        ldblVlrSubMenosPIS_2 = (ldblVlrSubMenosPIS_2) / (1 - ((Me.doubleAliqPIS + Me.doubleAliqCOF) / 100))

                    End If
                End If

                ' For a class starting with "9" and not ending in "1", in either case of the limit
                ' comparison, PIS/COF base plus subsidy goes over each divisor into the ICMS
                ' totals. The undivided sums go into doubleTotalBICMSPISCOFINS, and tier 1 is
                ' skipped when its divisor is 0.
                If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                    If adblLimiteFinal >= alngLimiteClasse Then
                        Me.doubleTotalBICMS += (ldblLimBPisCof_1 + ldblVlrSubMenosPIS_1) / ldblDiv_0
                        If ldblDiv_1 <> 0 Then
                            Me.doubleTotalBICMS1 += (ldblLimBPisCof_2 + ldblVlrSubMenosPIS_2) / ldblDiv_1
                        End If

                        Me.doubleTotalBICMSPISCOFINS += (ldblLimBPisCof_1 + ldblVlrSubMenosPIS_COF_Arre)
                        Me.doubleTotalBICMSPISCOFINS += (ldblLimBPisCof_2 + ldblVlrSubMenosPIS_COF_Arre_2)
                    Else
                        Me.doubleTotalBICMS += (ldblLimBPisCof_1 + ldblVlrSubMenosPIS_1) / ldblDiv_0
                        If ldblDiv_1 <> 0 Then
                            Me.doubleTotalBICMS1 += (ldblLimBPisCof_2 + ldblVlrSubMenosPIS_2) / ldblDiv_1
                        End If

                        Me.doubleTotalBICMSPISCOFINS += (ldblLimBPisCof_1 + ldblVlrSubMenosPIS_COF_Arre)
                        Me.doubleTotalBICMSPISCOFINS += (ldblLimBPisCof_2 + ldblVlrSubMenosPIS_COF_Arre_2)
                    End If
                Else
                    ' For other classes, a tier feeds the ICMS totals only when its rate is
                    ' positive. Only tier 1 carries the grossed-up pedagio amounts.
                    If ldblICMS_0 > 0 Then
                        Me.doubleTotalBICMS += (ldblLimBPisCof_1 + ldblVlrSubMenosPIS_1) / ldblDiv_0
                    End If

                    If ldblICMS_1 > 0 Then
                        Me.doubleTotalBICMS1 += (ldblLimBPisCof_2 + ldblVlrSubMenosPIS_2 + ldblTotalPedagio + ldblTotalPedagio_Antigo) / ldblDiv_1
                    End If

                    ' Equal rates merge the running tier-1 total into doubleTotalBICMS and clear
                    ' it. This includes whatever earlier calls left there, and it also happens
                    ' when both rates are 0.
                    If ldblICMS_0 = ldblICMS_1 Then
                        Me.doubleTotalBICMS += Me.doubleTotalBICMS1
                        Me.doubleTotalBICMS1 = 0
                    End If

                    ' Unlike the ICMS totals, the PIS/COFINS total takes both tiers whatever the
                    ' rates, plus the pedagio amounts.
                    Me.doubleTotalBICMSPISCOFINS += (ldblLimBPisCof_1 + ldblVlrSubMenosPIS_COF_Arre)
                    Me.doubleTotalBICMSPISCOFINS += (ldblLimBPisCof_2 + ldblVlrSubMenosPIS_COF_Arre_2)
                    Me.doubleTotalBICMSPISCOFINS += (ldblTotalPedagio + ldblTotalPedagio_Antigo)
                End If
            End If

        Catch ex As Exception
            ' The exception is rethrown with its stack trace. Totals already updated before the
            ' failure keep their new values.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Computes one public lighting value from the `cip` table and, if it is nonzero, adds it as
    ''' item "0301000003" and to doubleTotalNota.
    ''' </summary>
    Public Sub CalcIlumPub_PRITAVEX(astrCidade As String, _
                    astrClas As String, _
                    adblConsumo As Double, _
                    adteLeitura As Date)

        Dim lstrTipoCIP As String
        Dim lstrClasse As String
        Dim lintClasse As Integer
        Dim llngFaixaIni As Long
        Dim llngFaixaFim As Long
        Dim ldblPercSubs As Double
        Dim ldblValor As Double

        Dim lstrSQL As String
        Dim lentAtualizaBancoDados = New entidadeAtualizaBancoDados
        Dim lrepAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim ldtbCIP As DataTable

        ' The class code is the first digit of astrClas, or the first two digits when that digit
        ' is 6: "31…" gives 3 and "62…" gives 62. A non-numeric first character makes CDbl throw.
        lstrClasse = Left(astrClas, 2)

        If Not CDbl(Left(lstrClasse, 1)) = 6 Then
            lintClasse = CShort(Left(lstrClasse, 1))
        Else
            lintClasse = CShort(lstrClasse)
        End If

        lstrSQL = ""
        lstrSQL = lstrSQL & "SELECT * "
        lstrSQL = lstrSQL & "  FROM `cip` "
        lstrSQL = lstrSQL & " WHERE `cidade` = 8768 "
        lstrSQL = lstrSQL & "   AND `classe` = " & lintClasse & " "
        ' The consumption is turned into text for the SQL, and a decimal comma becomes a dot so
        ' the number stays one SQL literal under comma-decimal cultures.
        lstrSQL = lstrSQL & "   AND " & Replace(adblConsumo, ",", ".") & " BETWEEN `faixa_ini` AND `faixa_fim` "
        lstrSQL = lstrSQL & "   AND `data` <= '" & Format(adteLeitura, "yyyy-MM-dd") & "' "
        ' At most one row comes back: the newest one dated on or before the reading date whose
        ' band holds the consumption.
        lstrSQL = lstrSQL & " ORDER BY `data` DESC LIMIT 0, 1 "

        lentAtualizaBancoDados.QUERY_NAME = lstrSQL

        ldtbCIP = lrepAtualizaBancoDados.Consultar(lentAtualizaBancoDados)

        ' A nonzero count converts to True. With the LIMIT, the loop body runs at most once, and
        ' no row leaves ldblValor at 0.
        If ldtbCIP.Rows.Count Then
            For Each Row As DataRow In ldtbCIP.Rows
                lstrTipoCIP = UCase(Trim(IIf(IsDBNull(Row("tipo")), "F", Row("tipo"))))
                ldblPercSubs = CDbl(IIf(IsDBNull(Row("valor")), 0, Row("valor")))
                llngFaixaIni = CLng(IIf(IsDBNull(Row("faixa_ini")), 0, Row("faixa_ini")))
                llngFaixaFim = CLng(IIf(IsDBNull(Row("faixa_fim")), 0, Row("faixa_fim")))
                ' For type "P", valor is a percentage of consumption, capped at faixa_fim. With
                ' valor 2 and faixa_fim 100, 150 kWh gives 100 × 0.02 = 2.00 and 80 kWh gives
                ' 1.60. A null tipo counts as "F", and any other type leaves the value 0.
                If lstrTipoCIP = "P" Then
                    If adblConsumo > llngFaixaFim Then
                        ldblValor = Arredondar(llngFaixaFim * (ldblPercSubs / 100), 2)
                    Else
                        ldblValor = Arredondar(adblConsumo * (ldblPercSubs / 100), 2)
                    End If
                ElseIf lstrTipoCIP = "F" Then
                    ' For type "F", valor is the charge itself, whatever the consumption.
                    ldblValor = Arredondar(ldblPercSubs, 2)
                End If
            Next
        End If

        ' A zero result adds no item and leaves doubleTotalNota unchanged.
        If ldblValor <> 0 Then
            AdicionaGridItem("0301000003", ldblValor, "", "S", "N")
            Me.doubleTotalNota += ldblValor
        End If

    End Sub

    ''' <summary>
    ''' Same CIP rule as CalcIlumPub_PRITAVEX, but the row is filtered by astrCidade. Backslashes and
    ''' single quotes are doubled before the name goes into the SQL text.
    ''' </summary>
    Public Sub IluminacaoPublicaNORSAVEL(astrCidade As String, _
                            astrClas As String, _
                            adblConsumo As Double, _
                            adteLeituraAnterior As Date, _
                            adteLeituraAtual As Date, _
                            alngUnidId As Long)

        Dim lstrTipoCIP As String
        Dim lstrClasse As String
        Dim lintClasse As Integer
        Dim llngFaixaIni As Long
        Dim llngFaixaFim As Long
        Dim ldblPercSubs As Double
        Dim ldblValor As Double

        Dim lstrSQL As String
        Dim lentAtualizaBancoDados = New entidadeAtualizaBancoDados
        Dim lrepAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim ldtbCIP As DataTable

        ' Class code is derived the same way as in CalcIlumPub_PRITAVEX.
        lstrClasse = Left(astrClas, 2)

        If Not CDbl(Left(lstrClasse, 1)) = 6 Then
            lintClasse = CShort(Left(lstrClasse, 1))
        Else
            lintClasse = CShort(lstrClasse)
        End If

        lstrSQL = ""
        lstrSQL = lstrSQL & "SELECT * "
        lstrSQL = lstrSQL & "  FROM `cip` "
        lstrSQL = lstrSQL & " WHERE `cidade` = '" & Replace(Replace(astrCidade, "\", "\\"), "'", "''") & "' "
        lstrSQL = lstrSQL & "   AND `classe` = " & lintClasse & " "
        lstrSQL = lstrSQL & "   AND " & Replace(adblConsumo, ",", ".") & " BETWEEN `faixa_ini` AND `faixa_fim` "
        lstrSQL = lstrSQL & "   AND `data` <= '" & Format(adteLeituraAtual, "yyyy-MM-dd") & "' "
        lstrSQL = lstrSQL & " ORDER BY `data` DESC LIMIT 0, 1 "

        lentAtualizaBancoDados.QUERY_NAME = lstrSQL

        ldtbCIP = lrepAtualizaBancoDados.Consultar(lentAtualizaBancoDados)

        If ldtbCIP.Rows.Count Then
            For Each Row As DataRow In ldtbCIP.Rows
                lstrTipoCIP = UCase(Trim(IIf(IsDBNull(Row("tipo")), "F", Row("tipo"))))
                ldblPercSubs = CDbl(IIf(IsDBNull(Row("valor")), 0, Row("valor")))
                llngFaixaIni = CLng(IIf(IsDBNull(Row("faixa_ini")), 0, Row("faixa_ini")))
                llngFaixaFim = CLng(IIf(IsDBNull(Row("faixa_fim")), 0, Row("faixa_fim")))
                If lstrTipoCIP = "P" Then
                    If adblConsumo > llngFaixaFim Then
                        ldblValor = Arredondar(llngFaixaFim * (ldblPercSubs / 100), 2)
                    Else
                        ' When the setting "calcular.cip.pela.tarifa.ip" is true, the percentage
                        ' applies to the TarifaProporcional result for this unit and period
                        ' instead of the kWh. The cap check above still uses the original
                        ' consumption, and the caller's value is unchanged because the parameter
                        ' is ByVal.
                        If CBool(moduleGlobal.GetConfig("calcular.cip.pela.tarifa.ip", False, Nothing, "")) Then
                            adblConsumo = TarifaProporcional(CStr(alngUnidId), adteLeituraAnterior, adteLeituraAtual, "01B4011101", "tarifa", 1, "", "")
                            ldblValor = Arredondar(adblConsumo * (ldblPercSubs / 100), 2)
                        Else
                            ldblValor = Arredondar(adblConsumo * (ldblPercSubs / 100), 2)
                        End If
                    End If
                ElseIf lstrTipoCIP = "F" Then
                    ldblValor = Arredondar(ldblPercSubs, 2)
                End If
            Next
        End If

        If ldblValor <> 0 Then
            AdicionaGridItem("0301000003", ldblValor, "", "S", "N")
            Me.doubleTotalNota += ldblValor
        End If

    End Sub

#Region "Alocação"

    ''' <summary>
    ''' The parameters are untyped Objects, so the arithmetic is late-bound.
    ''' </summary>
    Private Function Calcula_Consumo_Lido(leitura_anterior, leitura_atual, residuo_consumo, perdas, constante) As Short

        ' The rollover value is all nines with as many digits as the previous reading, so 9950
        ' gives 9999.
        Dim leit_atual As Int32 = Int32.Parse(New String("9"c, leitura_anterior.ToString.Length()))
        Dim volta_leitura As Object = leitura_atual
        Dim result As Object = 0

        ' A lower current reading is treated as a meter wrap. With previous 9950 and current 30,
        ' volta_leitura is 9999 + 30 + 1 = 10030, a difference of 80.
        If leitura_anterior > leitura_atual Then
            volta_leitura = leit_atual + leitura_atual + 1
        End If

        ' The kWh difference is multiplied by constante, the residue is added, and the sum is
        ' raised by perdas percent: 80 × 1 + 0 at 2% losses gives 81.6.
        result = ((volta_leitura - leitura_anterior) * constante + residuo_consumo) * (1 + perdas / 100)

        ' CShort rounds to the nearest whole number, so 81.6 becomes 82. Results above 32767 raise
        ' an overflow exception.
        Calcula_Consumo_Lido = CShort(result)
    End Function

    ''' <summary>
    ''' Returns whole kWh to compensate: 0 when consumption does not exceed kwh_fase, otherwise the
    ''' tariff-ratio value capped by saldo_reverso_total and by consumo_lido.
    ''' </summary>
    Public Function BuscaValorCompensacaoGDII(consumo_lido As Double, kwh_fase As Double, tarifa_consumo_normal As Double, tarifa_compensacao As Double, saldo_reverso_total As Double) As Double
        Dim compensacao As Decimal

        ' This is computed before the consumption check. Equal tariffs make the Double quotient
        ' infinite or NaN, and assigning that to the Decimal raises an exception.
        compensacao = (tarifa_consumo_normal * (kwh_fase - consumo_lido)) / (tarifa_compensacao - tarifa_consumo_normal)
        ' Example: lido 200, fase 100, normal 0.6, compensation 0.4 gives 0.6 × (−100) / (−0.2) =
        ' 300. A saldo of 250 then limits it to 250.
        If consumo_lido <= kwh_fase Then
            BuscaValorCompensacaoGDII = 0
        Else
            If compensacao >= saldo_reverso_total Then
                BuscaValorCompensacaoGDII = saldo_reverso_total
            Else
                BuscaValorCompensacaoGDII = compensacao
            End If
        End If

        ' The result never exceeds the measured consumption, so the example above ends at 200.
        If BuscaValorCompensacaoGDII >= consumo_lido Then
            BuscaValorCompensacaoGDII = consumo_lido
        Else
            If consumo_lido <= kwh_fase Then
                BuscaValorCompensacaoGDII = 0
            Else
                If compensacao >= saldo_reverso_total Then
                    BuscaValorCompensacaoGDII = saldo_reverso_total
                Else
                    BuscaValorCompensacaoGDII = compensacao
                End If
            End If
        End If

        ' Fractions are dropped, so 123.9 becomes 123.
        BuscaValorCompensacaoGDII = Math.Floor(BuscaValorCompensacaoGDII)
    End Function


    ''' <summary>
    ''' Counts the kWh to compensate so that the bill at band tariffs does not fall below the cost
    ''' of the fase kWh. The ByRef fx counters are only incremented, so the caller must start them
    ''' at 0.
    ''' </summary>
    Public Function BuscaValorCompensacaoGDII_BaixaRenda(consumo As Double, _
                                                         fase As Double, _
                                                         tarifa_compensacao As Double, _
                                                         kwh_injetado As Double, _
                                                         dataLeituraAnterior As Date, _
                                                         dataLeituraAtual As Date, _
                                                         ByRef tarifa_compensacao_fx1 As Double, _
                                                         ByRef tarifa_compensacao_fx2 As Double, _
                                                         ByRef tarifa_compensacao_fx3 As Double, _
                                                         ByRef tarifa_compensacao_fx4 As Double, _
                                                         ByRef kwh_compensado_fx1 As Integer, _
                                                         ByRef kwh_compensado_fx2 As Integer, _
                                                         ByRef kwh_compensado_fx3 As Integer, _
                                                         ByRef kwh_compensado_fx4 As Integer) As Double
        Dim iTarifaFX1 As Double
        Dim iTarifaFX2 As Double
        Dim iTarifaFX3 As Double
        Dim iTarifaFX4 As Double

        ' Band tariffs come from TarifaProporcional over the reading period and are divided by
        ' 1000.
        iTarifaFX1 = moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021101", 3, "", 0) / 1000
        iTarifaFX2 = moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021102", 3, "", 0) / 1000
        iTarifaFX3 = moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021103", 3, "", 0) / 1000
        iTarifaFX4 = moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021104", 3, "", 0) / 1000
        Dim aux1 = 65
        Dim aux2 = 40
        Dim aux3 = 10
        Dim aux4 = 0
        ' The compensation tariff is discounted per band by 65%, 40%, 10% and 0%: 0.5 gives 0.175,
        ' 0.3, 0.45 and 0.5. A zero tariff gives 0 in every band.
        tarifa_compensacao_fx1 = If(tarifa_compensacao = 0, 0, tarifa_compensacao * (1 - (aux1 / 100)))
        tarifa_compensacao_fx2 = If(tarifa_compensacao = 0, 0, tarifa_compensacao * (1 - (aux2 / 100)))
        tarifa_compensacao_fx3 = If(tarifa_compensacao = 0, 0, tarifa_compensacao * (1 - (aux3 / 100)))
        tarifa_compensacao_fx4 = If(tarifa_compensacao = 0, 0, tarifa_compensacao * (1 - (aux4 / 100)))

        ' Calculo do custo kWh adaptado para nao usar registros
        Dim iValorTarifaConsumoFases As Double = 0
        ' The minimum charge fills bands of 30, 70 and 120 kWh in order, with the rest in band 4.
        ' For example, fase 100 costs 30 × FX1 + 70 × FX2.
        Dim iBenefitFases As Double = fase

        If iBenefitFases > 30 Then
            iValorTarifaConsumoFases += 30 * iTarifaFX1
            iBenefitFases -= 30
        Else
            iValorTarifaConsumoFases += iBenefitFases * iTarifaFX1
            iBenefitFases = 0
        End If

        If iBenefitFases > 70 Then
            iValorTarifaConsumoFases += 70 * iTarifaFX2
            iBenefitFases -= 70
        ElseIf iBenefitFases > 0 Then
            iValorTarifaConsumoFases += iBenefitFases * iTarifaFX2
            iBenefitFases = 0
        End If

        If iBenefitFases > 120 Then
            iValorTarifaConsumoFases += 120 * iTarifaFX3
            iBenefitFases -= 120
        ElseIf iBenefitFases > 0 Then
            iValorTarifaConsumoFases += iBenefitFases * iTarifaFX3
            iBenefitFases = 0
        End If

        If iBenefitFases > 0 Then
            iValorTarifaConsumoFases += iBenefitFases * iTarifaFX4
        End If

        ' Calculo Valor Compensacao
        '****************************************************************************************
        Dim iValorCompensacaoKwhFases As Double = 0
        Dim iKwhLido As Double = consumo

        ' Consumption is priced from the top down with cumulative edges 220, 100 and 30, the same
        ' bands as above. For example, 250 kWh is 30 × FX4 + 120 × FX3 + 70 × FX2 + 30 × FX1.
        If iKwhLido > 220 Then
            iValorCompensacaoKwhFases += (iKwhLido - 220) * iTarifaFX4
            iKwhLido = 220
        End If
        If iKwhLido > 100 Then
            iValorCompensacaoKwhFases += (iKwhLido - 100) * iTarifaFX3
            iKwhLido = 100
        End If
        If iKwhLido > 30 Then
            iValorCompensacaoKwhFases += (iKwhLido - 30) * iTarifaFX2
            iKwhLido = 30
        End If
        iValorCompensacaoKwhFases += iKwhLido * iTarifaFX1
        '****************************************************************************************

        If iValorCompensacaoKwhFases <= iValorTarifaConsumoFases Then
            Return 0
        End If

        ' If consumption already costs no more than the minimum, 0 was returned above. Otherwise
        ' the loop starts again from the full consumption.
        Dim qtD As Double = 0
        iKwhLido = consumo

        ' Each pass moves one kWh from the highest occupied band onto that band's compensation
        ' tariff and counts it. It stops once the cost is down to the minimum or the count reaches
        ' the smaller of injected and consumed kWh. If compensation tariffs are not lower, only
        ' the count limit ends it.
        While iValorCompensacaoKwhFases > iValorTarifaConsumoFases AndAlso _
            qtD < Math.Min(kwh_injetado, consumo)
            If iKwhLido > 220 Then
                iValorCompensacaoKwhFases -= iTarifaFX4
                kwh_compensado_fx4 += 1
                iKwhLido -= 1
                iValorCompensacaoKwhFases += tarifa_compensacao_fx4
            ElseIf iKwhLido > 100 Then
                iValorCompensacaoKwhFases -= iTarifaFX3
                kwh_compensado_fx3 += 1
                iKwhLido -= 1
                iValorCompensacaoKwhFases += tarifa_compensacao_fx3
            ElseIf iKwhLido > 30 Then
                iValorCompensacaoKwhFases -= iTarifaFX2
                kwh_compensado_fx2 += 1
                iKwhLido -= 1
                iValorCompensacaoKwhFases += tarifa_compensacao_fx2
            Else
                iValorCompensacaoKwhFases -= iTarifaFX1
                kwh_compensado_fx1 += 1
                iKwhLido -= 1
                iValorCompensacaoKwhFases += tarifa_compensacao_fx1
            End If

            qtD += 1
        End While

        ' If the last kWh pushed the rounded cost below the rounded minimum, it is taken off the
        ' count.
        Return qtD - If(moduleGlobal.Arredondar(iValorCompensacaoKwhFases, 2) < moduleGlobal.Arredondar(iValorTarifaConsumoFases, 2), 1, 0)
    End Function

    ''' <summary>
    ''' Same stepping as BuscaValorCompensacaoGDII_BaixaRenda, but with two bands split at 120 kWh.
    ''' The compensation tariffs are passed in rather than derived, and the counters are likewise
    ''' only incremented.
    ''' </summary>
    Public Function BuscaValorCompensacaoGDII_BaixaRenda_TarifaSocial(consumo As Double, _
                                                            fase As Double, _
                                                            kwh_injetado As Double, _
                                                            dataLeituraAnterior As Date, _
                                                            dataLeituraAtual As Date, _
                                                            tarifa_compensacao_fx1 As Double,
                                                            tarifa_compensacao_fx2 As Double,
                                                            ByRef kwh_compensado_fx1 As Integer, _
                                                            ByRef kwh_compensado_fx2 As Integer) As Double
        ' Regra de baixa renda
        ' A compensação para RES B1 é feita pela Tar Consumo Básico e Tar Consumo Excedente, 
        ' ou seja, a Tar Consumo Final (o que gera 2 Tar Consumo Final Compensação B1i  e Tar Consumo Final Compensação B1i ).
        Dim iTarifaFX1 As Decimal
        Dim iTarifaFX2 As Decimal
        ' Both band tariffs come from TarifaProporcional divided by 1000, held as Decimal.
        iTarifaFX1 = moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021105", 3, "", 0) / 1000
        iTarifaFX2 = moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, "01B1021106", 3, "", 0) / 1000

        ' Calculo do custo kWh adaptado para nao usar registros
        Dim iValorTarifaConsumoFases As Decimal = fase * iTarifaFX1
        ' Here the minimum is fase × FX1 alone, with no band split.
        Dim iValorCompensacaoKwhFases As Decimal = 0
        Dim iKwhLido As Double = consumo

        ' Consumption above 120 kWh is priced at FX2 and the rest at FX1: 150 kWh is 30 × FX2 +
        ' 120 × FX1.
        If iKwhLido > 120 Then
            iValorCompensacaoKwhFases += (iKwhLido - 120) * iTarifaFX2
            iKwhLido = 120
        End If

        iValorCompensacaoKwhFases += iKwhLido * iTarifaFX1

        If iValorCompensacaoKwhFases <= iValorTarifaConsumoFases Then
            Return 0
        End If

        Dim qtD As Double = 0
        iKwhLido = consumo

        ' Units come off band 2 first while consumption stays above 120, then off band 1. The loop
        ' is bounded by the same minimum and kWh limits as the four-band version.
        While iValorCompensacaoKwhFases > iValorTarifaConsumoFases AndAlso qtD < Math.Min(kwh_injetado, consumo)
            If iKwhLido > 120 Then
                iValorCompensacaoKwhFases -= iTarifaFX2
                kwh_compensado_fx2 += 1
                iKwhLido -= 1
                iValorCompensacaoKwhFases += tarifa_compensacao_fx2
            Else
                iValorCompensacaoKwhFases -= iTarifaFX1
                kwh_compensado_fx1 += 1
                iKwhLido -= 1
                iValorCompensacaoKwhFases += tarifa_compensacao_fx1
            End If

            qtD += 1
        End While

        ' The same final correction applies: an overshoot below the minimum removes one kWh from
        ' the count.
        Return qtD - If(moduleGlobal.Arredondar(iValorCompensacaoKwhFases, 2) < moduleGlobal.Arredondar(iValorTarifaConsumoFases, 2), 1, 0)
    End Function

#End Region

End Class
