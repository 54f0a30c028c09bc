' These routines serve invoice processing: a billing-month helper, an insert-or-update of a
' convenio record for one account, two routines that build ICMS and PIS/COFINS calculation bases,
' and a row appender for calculated items. Every routine branches on stringLocalProjeto. "API"
' reads class fields such as dateFaturamento and stringFlgCalcPisCof, and "FORM" reads the same
' inputs from frmVerifContaGBNovo. BaseCalculo_SP and BaseCalculo return nothing. They add to
' totals held on the class (doubleTotalBICMS, doubleTotalBICMS1, doubleTotalBICMSPISCOFINS and
' others), so repeated calls accumulate into the same running values.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Facade.FacadeVbSql

Imports ZXing

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns the billing month as yyyyMM, e.g. "03/2024" gives 202403. For PRITAVEX/NORSAVEL class "64"
    ''' after the configured yyyyMM, it returns the previous month. Returns 0 on any parse failure.
    ''' </summary>
    Public Function Monta_MesAno_Civil(ByVal astrClasse As String) As Long
        Dim dtmFatu As Date
        Dim lngreturn As Long

        Try
            lngreturn = CLng(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))

            ' The previous-month shift applies only to these two company codes together with a
            ' class code beginning "64". Every other combination keeps the plain yyyyMM.
            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                If Left(astrClasse, 2) = "64" Then
                    ' A non-numeric configured threshold is replaced by 999999. No realistic
                    ' yyyyMM exceeds that, so the shift is then never applied.
                    If CLng(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2)) > CLng(IIf(IsNumeric(gstrREN_863_2019_12_GRUPO_B_IP), gstrREN_863_2019_12_GRUPO_B_IP, 999999)) Then
                        ' CDate parses "01/MM/yyyy" under the current culture's date order. A
                        ' parse failure drops to the Catch, which returns 0.
                        dtmFatu = CDate("01/" & stringMesAnoFaturamento)
                        ' Format yields a string that is implicitly converted to Long, e.g.
                        ' "01/01/2024" minus one month gives "202312", which becomes 202312.
                        lngreturn = Format(DateAdd("M", -1, dtmFatu), "yyyyMM")
                    End If
                End If
            End If

        Catch ex As Exception
            ' Callers get 0 rather than an exception, so they must treat 0 as "month unknown".
            lngreturn = 0
        End Try

        Return lngreturn

    End Function

    ''' <summary>
    ''' Writes one convenio row with code "9080000096" for the account (zona, livro, conta) covering
    ''' the whole billing month. It first counts the matching rows in that period, then inserts when
    ''' none exist and otherwise updates. Nothing is written unless both ids are positive.
    ''' </summary>
    Public Sub InsereCorreio(ByVal astrZona As String, ByVal astrLivro As String,
                         ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer,
                         ByVal strMesAnoCanc As String)

        Dim strMesAno As String
        Dim dtmData, dtmData_ini, dtmData_fim As Date
        Dim strTarifa As Double
        Dim rstQuery As DataTable

        Dim entidadeConvenio As New entidadeConvenios
        Dim repositorioConvenio As New repositorioConvenios

        Try
            ' The round trip through the short date string drops the time part, so DT_CADASTRO
            ' holds today's date at midnight.
            dtmData = CDate(Date.Now.ToShortDateString)

            ' The stored VALOR is whatever BuscaValorCodigo returns for the same code used as
            ' CONVENIO.
            strTarifa = ModuloGlobal.BuscaValorCodigo("9080000096")

            ' The period start comes from dateFaturamento in API mode. In FORM mode it comes from
            ' the form's billing date, or from strMesAnoCanc ("MM/yyyy") when that is given. In
            ' any other mode dtmData_ini keeps the default Date value.
            If stringLocalProjeto.ToUpper = "API" Then
                dtmData_ini = CDate("01/" & Format(dateFaturamento, "MM/yyyy"))
            Else
                If stringLocalProjeto.ToUpper = "FORM" Then
                    If strMesAnoCanc = "" Then
                        dtmData_ini = CDate("01/" & Format(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, "MM/yyyy"))
                    Else
                        dtmData_ini = CDate("01/" & strMesAnoCanc)
                    End If
                End If
            End If

            ' The end date is built as "<last day>/MM/yyyy" from the day UltimoDiaMes returns for
            ' the start month, so DT_INI and DT_FIM span the same calendar month.
            dtmData_fim = CDate(UltimoDiaMes(Month(dtmData_ini), Year(dtmData_ini)) & "/" & Format(dtmData_ini, "MM/yyyy"))

            ' REF always takes the global billing month string, even when strMesAnoCanc moved the
            ' period, so REF and the period can name different months.
            strMesAno = stringMesAnoFaturamento

            ' With Integer ids, 0 or a negative value on either side skips both the lookup and the
            ' write.
            If alngConsId > 0 And alngUnidId > 0 Then
                entidadeConvenio.ZONA = astrZona
                entidadeConvenio.LIVRO = astrLivro
                entidadeConvenio.CONTA = astrConta
                entidadeConvenio.CONVENIO = "9080000096"
                entidadeConvenio.DT_INI = dtmData_ini
                entidadeConvenio.DT_FIM = dtmData_fim

                ' The filter uses only zona, livro, conta, convenio and the period. CONS_ID and
                ' UNID_ID are set later and play no part in deciding between insert and update.
                rstQuery = repositorioConvenio.SelectCount_2(entidadeConvenio)

                ' The first cell of the first row is read as the count. An empty result or a
                ' non-numeric cell throws, and the exception is rethrown below.
                If Convert.ToInt32(rstQuery.Rows(0).ItemArray(0).ToString) = 0 Then
                    entidadeConvenio.ZONA = astrZona
                    entidadeConvenio.LIVRO = astrLivro
                    entidadeConvenio.CONTA = astrConta
                    entidadeConvenio.CONS_ID = alngConsId
                    entidadeConvenio.UNID_ID = alngUnidId
                    entidadeConvenio.CONVENIO = "9080000096"
                    entidadeConvenio.SIT = "NOVO"
                    entidadeConvenio.DT_CADASTRO = dtmData
                    ' The Double is turned into text under the current culture, and any "." is
                    ' replaced by "," before the result is assigned.
                    entidadeConvenio.VALOR = Replace(strTarifa, ".", ",")
                    entidadeConvenio.DT_INI = dtmData_ini
                    entidadeConvenio.DT_FIM = dtmData_fim
                    entidadeConvenio.REF = Replace(strMesAno, "'", "\'")

                    ' Both branches refill the same entity with identical values except REF, so
                    ' the row written carries the same period, value and situation "NOVO"
                    ' whichever path runs.
                    repositorioConvenio.Insert(entidadeConvenio)
                Else
                    entidadeConvenio.ZONA = astrZona
                    entidadeConvenio.LIVRO = astrLivro
                    entidadeConvenio.CONTA = astrConta
                    entidadeConvenio.CONS_ID = alngConsId
                    entidadeConvenio.UNID_ID = alngUnidId
                    entidadeConvenio.CONVENIO = "9080000096"
                    entidadeConvenio.SIT = "NOVO"
                    entidadeConvenio.DT_CADASTRO = dtmData
                    entidadeConvenio.VALOR = Replace(strTarifa, ".", ",")
                    entidadeConvenio.DT_INI = dtmData_ini
                    entidadeConvenio.DT_FIM = dtmData_fim
                    entidadeConvenio.REF = Replace(strMesAno, "'", "/'")

                    repositorioConvenio.Update_2(entidadeConvenio)
                End If

            End If

        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds one invoice's values to the shared ICMS bases by dividing amounts by a gross-up divisor
    ''' of 1 minus the tax rates. The microgeneration and TarifaBranca flags are compared with -1
    ''' (VB True) and 0. They choose which amounts enter the base and which divisor applies.
    ''' doubleTotalBICMS ends up equal to doubleTotalBICMS1 on every path.
    ''' </summary>
    Public Sub BaseCalculo_SP(ByVal astrClasse As String, ByVal astrUf As String, ByVal astrIsentoICMS As String, ByVal astrIERural As String, ByVal adblVlrTar As Double,
                              ByVal adblVlrTarBan As Double, ByVal adblConAliq_0 As Double, ByVal adblConAliq_1 As Double, ByVal alngLimite_0 As String,
                              ByVal alngMicroGeracao As Short, ByRef adblLimiteFinal As Double, ByRef alngLimiteClasse As Integer, ByVal alngMatricula As Integer,
                              ByVal adblVlrFat As Double, ByVal adblVlrFatBan As Double, ByVal adblVlrSubvTar As Double, ByVal adblVlrTotFatTusd As Double,
                              ByVal adblVlrTotFatTe As Double, ByVal adblVlrTotFatTeInjetado As Double, ByVal adblVlrTotFatTusdInjetado As Double,
                              ByVal adblCustoConexao As Double, ByVal alngTarifaBranca As Short)

        Dim dblAliqICMS, dblAliqICMS_2, ldblCS_TE, ldblCS_TE2, ldblPerDescIcmsTE As Double
        Dim dtcDtFat As Date
        Dim strCalcPisCof, strCalcPisCofNaoAss As String

        Try
            dtcDtFat = CDate("01/" & stringMesAnoFaturamento)

            ' The percentage of injected TE kept in the base is read from the setting
            ' "desc.icms.te.sp". It must be numeric, otherwise CDbl throws and the error
            ' propagates.
            ldblPerDescIcmsTE = CDbl(moduleGlobal.GetConfig("desc.icms.te.sp", Nothing, Nothing, ""))

            ' An ICMS rate is looked up only for positive consumption. A zero slab gets rate 0,
            ' which makes its ICMS term vanish from the divisor.
            If adblConAliq_0 > 0 Then
                If stringLocalProjeto.ToUpper = "API" Then
                    dblAliqICMS = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_0, astrClasse, dateFaturamento, astrIsentoICMS, astrIERural)
                Else
                    If stringLocalProjeto.ToUpper = "FORM" Then
                        dblAliqICMS = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_0, astrClasse, frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, astrIERural)
                    End If
                End If
            Else
                dblAliqICMS = 0
            End If

            If adblConAliq_1 > 0 Then
                If stringLocalProjeto.ToUpper = "API" Then
                    dblAliqICMS_2 = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_1, astrClasse, dateFaturamento, astrIsentoICMS, astrIERural)
                Else
                    If stringLocalProjeto.ToUpper = "FORM" Then
                        dblAliqICMS_2 = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_1, astrClasse, frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, astrIERural)
                    End If
                End If
            Else
                dblAliqICMS_2 = 0
            End If

            ' If the mode is neither API nor FORM, both flags stay Nothing. Nothing does not equal
            ' "N", so the full PIS+COFINS+ICMS divisor branch runs.
            If stringLocalProjeto.ToUpper = "API" Then
                strCalcPisCof = stringFlgCalcPisCof
                strCalcPisCofNaoAss = stringFlgCalcPisCofNAss
            Else
                If stringLocalProjeto.ToUpper = "FORM" Then
                    strCalcPisCof = frmVerifContaGBNovo.istrFlgCalcPisCof
                    strCalcPisCofNaoAss = frmVerifContaGBNovo.istrFlgCalcPisCofNAss
                End If
            End If

            ' With "N", the numerator is 0, so both divisors come out as exactly 1 and the amounts
            ' are not grossed up, unless the override below applies.
            If strCalcPisCof = "N" Then
                ldblCS_TE = Truncate((1 - (0 / (1 - ((dblAliqICMS) / 100)))), 11)
                ldblCS_TE2 = Truncate((1 - (0 / (1 - ((dblAliqICMS_2) / 100)))), 11)

                ' When the flag is "S" and alngMatricula is 0, PIS+COFINS is grossed over ICMS.
                ' For example, PIS+COFINS 9.25% and ICMS 18% give 1 - 0.0925/0.82 = 0.88719512195
                ' after truncating to 11 decimals.
                If strCalcPisCofNaoAss = "S" Then
                    If alngMatricula = 0 Then
                        ldblCS_TE = Truncate((1 - (((doubleAliqPIS / 100) + (doubleAliqCOF / 100)) / (1 - ((dblAliqICMS) / 100)))), 11)
                        ldblCS_TE2 = Truncate((1 - (((doubleAliqPIS / 100) + (doubleAliqCOF / 100)) / (1 - ((dblAliqICMS_2) / 100)))), 11)
                    End If
                End If
            Else
                ' All three rates are subtracted together, e.g. 1.65 + 7.6 + 18 percent gives 1 -
                ' 0.2725 = 0.7275.
                ldblCS_TE = Truncate((1 - ((doubleAliqPIS / 100) + (doubleAliqCOF / 100) + (dblAliqICMS / 100))), 11)
                ldblCS_TE2 = Truncate((1 - ((doubleAliqPIS / 100) + (doubleAliqCOF / 100) + (dblAliqICMS_2 / 100))), 11)
            End If

            ' Microgeneration with conventional tariff: injected TE is first cut to
            ' ldblPerDescIcmsTE percent, e.g. 200 × 40 / 100 = 80, and rounded to cents before it
            ' is subtracted.
            If alngMicroGeracao = -1 And alngTarifaBranca = 0 Then

                adblVlrTotFatTeInjetado = (adblVlrTotFatTeInjetado * ldblPerDescIcmsTE) / 100
                adblVlrTotFatTeInjetado = Arredondar(adblVlrTotFatTeInjetado, 2)

                ' Connection cost enters the ICMS base only when second-slab consumption is below
                ' the first. The PIS/COFINS base always includes it and also subtracts injected
                ' TUSD.
                If adblConAliq_1 < adblConAliq_0 Then
                    doubleTotalBICMS1 = Arredondar(doubleTotalBICMS1 + (adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado + adblVlrFatBan + adblCustoConexao) / ldblCS_TE2, 5)
                    ' doubleTotalBICMS is overwritten, not incremented, so it mirrors the running
                    ' doubleTotalBICMS1.
                    doubleTotalBICMS = doubleTotalBICMS1
                    doubleTotalBICMSPISCOFINS = Arredondar((adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado - adblVlrTotFatTusdInjetado + adblCustoConexao + adblVlrFatBan) / ldblCS_TE, 5)
                Else
                    doubleTotalBICMS1 = Arredondar(doubleTotalBICMS1 + (adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado + adblVlrFatBan) / ldblCS_TE2, 5)
                    doubleTotalBICMS = doubleTotalBICMS1
                    doubleTotalBICMSPISCOFINS = Arredondar((adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado - adblVlrTotFatTusdInjetado + adblCustoConexao + adblVlrFatBan) / ldblCS_TE, 5)
                End If

            Else
                ' Microgeneration with TarifaBranca follows the same formulas, but every division
                ' uses ldblCS_TE instead of ldblCS_TE2.
                If alngMicroGeracao = -1 And alngTarifaBranca = -1 Then

                    adblVlrTotFatTeInjetado = (adblVlrTotFatTeInjetado * ldblPerDescIcmsTE) / 100
                    adblVlrTotFatTeInjetado = Arredondar(adblVlrTotFatTeInjetado, 2)

                    If adblConAliq_1 < adblConAliq_0 Then
                        doubleTotalBICMS1 = Arredondar(doubleTotalBICMS1 + (adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado + adblVlrFatBan + adblCustoConexao) / ldblCS_TE, 5)
                        doubleTotalBICMS = doubleTotalBICMS1
                        doubleTotalBICMSPISCOFINS = Arredondar((adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado - adblVlrTotFatTusdInjetado + adblCustoConexao + adblVlrFatBan) / ldblCS_TE, 5)
                    Else
                        doubleTotalBICMS1 = Arredondar(doubleTotalBICMS1 + (adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado + adblVlrFatBan) / ldblCS_TE, 5)
                        doubleTotalBICMS = doubleTotalBICMS1
                        doubleTotalBICMSPISCOFINS = Arredondar((adblVlrTotFatTusd + adblVlrTotFatTe - adblVlrTotFatTeInjetado - adblVlrTotFatTusdInjetado + adblCustoConexao + adblVlrFatBan) / ldblCS_TE, 5)
                    End If

                Else

                    ' Without microgeneration, the base is invoice value plus flag value plus the
                    ' shared field doubleValorSubvTar. Only the divisor depends on TarifaBranca.
                    If alngTarifaBranca = -1 Then
                        doubleTotalBICMS1 = Arredondar(doubleTotalBICMS1 + (adblVlrFat + adblVlrFatBan + doubleValorSubvTar) / ldblCS_TE, 5)
                        doubleTotalBICMS = doubleTotalBICMS1
                    Else
                        doubleTotalBICMS1 = Arredondar(doubleTotalBICMS1 + (adblVlrFat + adblVlrFatBan + doubleValorSubvTar) / ldblCS_TE2, 5)
                        doubleTotalBICMS = doubleTotalBICMS1
                    End If

                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the ICMS and PIS/COFINS bases for two consumption slabs (alngLimite_0 and
    ''' alngLimite_1 quantities). It then adds the flag tariff and, for company UF "SC", a subsidy
    ''' share. Results are added into class-level totals, including ldblTotalBPisCof_1/_2 and
    ''' doubleBaseICMSBan, which are not locals and carry across calls.
    ''' </summary>
    Public Sub BaseCalculo(ByVal astrClasse As String, ByVal astrUf As String, ByVal astrIsentoICMS As String, ByVal astrIERural As String,
                           ByVal adblVlrTar As Double, ByVal adblVlrTarBan As Double,
                           ByVal adblConAliq_0 As Double, ByVal adblConAliq_1 As Double, ByVal alngLimite_0 As Double, ByVal alngLimite_1 As Integer,
                           ByRef adblLimiteFinal As Double, ByRef alngLimiteClasse As Integer, ByVal alngMatricula As Integer,
                           ByVal ldblVlrFat As Double, ByVal ldblVlrFatBan As Double, ByVal ldblVlrSubvTar As Double, ByVal ldblVlrSubv_ As Double,
                           ByVal ldblConsumoAuxiliarSubV As Double, ByVal aboolMicroGeracaoSefaz As Boolean)

        Dim dblAliqICMS, dblAliqICMS_2, ldblAliqICMSLimite_0, ldblAliqICMSLimite_1, ldblCS_TE,
                    ldblModBCICMSTE, ldblModBCICMSTE2, ldblModBCICMSTEConex, ldblModBCICMSTE2Conex, ldblModBCPisCof, ldblModBCPisCof2,
                    ldblVlrFPisCof, ldblVlrFPisCof2, ldblVlrFPisCof3 As Double
        Dim dtcDtFat As Date
        Dim strCalcPisCof, strCalcPisCofNaoAss As String

        Try
            dtcDtFat = CDate("01/" & stringMesAnoFaturamento)

            If stringLocalProjeto.ToUpper = "API" Then
                strCalcPisCof = stringFlgCalcPisCof
                strCalcPisCofNaoAss = stringFlgCalcPisCofNAss
            Else
                If stringLocalProjeto.ToUpper = "FORM" Then
                    strCalcPisCof = frmVerifContaGBNovo.istrFlgCalcPisCof
                    strCalcPisCofNaoAss = frmVerifContaGBNovo.istrFlgCalcPisCofNAss
                End If
            End If

            ' Unlike BaseCalculo_SP, the first-slab rate is looked up even when adblConAliq_0 is
            ' zero.
            If stringLocalProjeto.ToUpper = "API" Then
                dblAliqICMS = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_0, astrClasse, dateFaturamento, astrIsentoICMS, astrIERural)
            Else
                If stringLocalProjeto.ToUpper = "FORM" Then
                    dblAliqICMS = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_0, astrClasse, frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, astrIERural)
                End If
            End If

            If adblConAliq_1 > 0 Then
                If stringLocalProjeto.ToUpper = "API" Then
                    dblAliqICMS_2 = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_1, astrClasse, dateFaturamento, astrIsentoICMS, astrIERural)
                Else
                    If stringLocalProjeto.ToUpper = "FORM" Then
                        dblAliqICMS_2 = ModuloGlobal.Aliquota_ICMS(astrUf, adblConAliq_1, astrClasse, frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, astrIsentoICMS, astrIERural)
                    End If
                End If
            Else
                dblAliqICMS_2 = 0
            End If

            ' In the "N" path each divisor is 1 minus that slab's ICMS rate. Classes starting "6"
            ' also accept a 0 rate, giving a divisor of 1.
            If strCalcPisCof = "N" Then

                If Left(astrClasse, 1) = "6" Then

                    If dblAliqICMS >= 0 Then ldblAliqICMSLimite_0 = Truncate((1 - (dblAliqICMS / 100)), 11)
                    If dblAliqICMS_2 >= 0 Then ldblAliqICMSLimite_1 = Truncate((1 - (dblAliqICMS_2 / 100)), 11)
                Else

                    ' For other classes a zero rate leaves the divisor at 0. Later divisions by it
                    ' yield Infinity or NaN, which only the check after the first-slab gross-up
                    ' resets.
                    If dblAliqICMS > 0 Then ldblAliqICMSLimite_0 = Truncate((1 - (dblAliqICMS / 100)), 11)
                    If dblAliqICMS_2 > 0 Then ldblAliqICMSLimite_1 = Truncate((1 - (dblAliqICMS_2 / 100)), 11)
                End If

                If strCalcPisCofNaoAss = "S" Then

                    ' ldblCS_TE is set only here. On every other path it stays 0, which makes the
                    ' PIS/COFINS base use tariff × quantity instead of grossing up the invoice
                    ' value.
                    ldblCS_TE = Truncate((1 - ((doubleAliqPIS / 100) + (doubleAliqCOF / 100))), 11)

                    If alngMatricula = 0 Then

                        If dblAliqICMS > 0 Then ldblAliqICMSLimite_0 = Truncate((1 - (dblAliqICMS / 100)), 11)
                        If dblAliqICMS_2 > 0 Then ldblAliqICMSLimite_1 = Truncate((1 - (dblAliqICMS_2 / 100)), 11)

                    End If
                End If
            Else

                ' When PIS/COFINS is calculated, both slab divisors exclude ICMS, e.g. 1 - 0.0925
                ' = 0.9075.
                ldblAliqICMSLimite_0 = Truncate((1 - ((doubleAliqPIS / 100) + (doubleAliqCOF / 100))), 11)
                ldblAliqICMSLimite_1 = Truncate((1 - ((doubleAliqPIS / 100) + (doubleAliqCOF / 100))), 11)

            End If

            ' First slab: tariff times quantity, then grossed up and rounded to cents, e.g. 0.5 ×
            ' 100 = 50, and 50 / 0.82 = 60.98.
            ldblModBCICMSTE = Arredondar(adblVlrTar * alngLimite_0, 5)
            If adblConAliq_1 > 0 Then
                ' The second slab takes the opposite order: tariff over divisor first, then times
                ' quantity truncated to cents, then divided again by 1 minus the ICMS rate.
                ldblModBCICMSTE2 = Arredondar(adblVlrTar / ldblAliqICMSLimite_1, 5)
            Else
                ldblModBCICMSTE2 = 0
            End If
            ldblModBCICMSTEConex = Arredondar(ldblModBCICMSTE / ldblAliqICMSLimite_0, 2)

            ' Double division by zero produces Infinity or NaN rather than an exception, so an
            ' invalid first-slab base is forced to 0 here.
            If Double.IsNaN(ldblModBCICMSTEConex) Or Double.IsInfinity(ldblModBCICMSTEConex) Or ldblAliqICMSLimite_0 = 0 Then
                ldblModBCICMSTEConex = 0
            End If

            If adblConAliq_1 > 0 Then
                ldblModBCICMSTE2Conex = Arredondar(Truncate(alngLimite_1 * ldblModBCICMSTE2, 2) / (1 - (dblAliqICMS_2 / 100)), 2)
            Else
                ldblModBCICMSTE2Conex = 0
            End If

            ' A zero quantity adds nothing to the PIS/COFINS base, and a zero slab keeps its base
            ' at 0.
            If ldblCS_TE > 0 Then
                ldblModBCPisCof = Arredondar(ldblVlrFat / ldblCS_TE, 5)
            Else
                If alngLimite_0 <> 0 Then
                    ldblModBCPisCof = Arredondar(adblVlrTar * alngLimite_0, 5)
                End If
                If alngLimite_1 <> 0 Then
                    ldblModBCPisCof2 = Arredondar(adblVlrTar * alngLimite_1, 5)
                End If

            End If

            ' When both limits are positive, classes starting "9" and not ending "1" send the
            ' whole first-slab base to BICMS1 if adblLimiteFinal has reached alngLimiteClasse, and
            ' to BICMS otherwise. Other classes split the slabs between the two totals.
            If adblLimiteFinal > 0 And alngLimiteClasse > 0 Then
                If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                    If adblLimiteFinal >= alngLimiteClasse Then
                        doubleTotalBICMS1 = doubleTotalBICMS1 + ldblModBCICMSTEConex
                    Else
                        doubleTotalBICMS = doubleTotalBICMS + ldblModBCICMSTEConex
                    End If
                Else
                    doubleTotalBICMS = doubleTotalBICMS + ldblModBCICMSTEConex
                    doubleTotalBICMS1 = doubleTotalBICMS1 + ldblModBCICMSTE2Conex
                    ' Only this branch feeds the running PIS/COFINS totals, which the flag step
                    ' below adds into doubleTotalBICMSPISCOFINS.
                    ldblTotalBPisCof_1 = ldblTotalBPisCof_1 + ldblModBCPisCof
                    ldblTotalBPisCof_2 = ldblTotalBPisCof_2 + ldblModBCPisCof2
                End If
            Else
                ' Without limit information, the second-slab base is added to both BICMS and
                ' BICMS1.
                doubleTotalBICMS = doubleTotalBICMS + ldblModBCICMSTEConex + ldblModBCICMSTE2Conex
                doubleTotalBICMS1 = doubleTotalBICMS1 + ldblModBCICMSTE2Conex
            End If

            'Bandeira

            If gdteDataBandeiraInicio <= gDtBcoDados Then

                ' The flag part runs only once gdteDataBandeiraInicio is on or before gDtBcoDados.
                ' Its tariff is divided by the slab divisor, and after scaling by quantity it is
                ' divided again by 1 minus the ICMS rate.
                ldblModBCICMSTE = Arredondar(adblVlrTarBan / ldblAliqICMSLimite_0, 5)
                If adblConAliq_1 > 0 Then
                    ldblModBCICMSTE2 = Arredondar(adblVlrTarBan / ldblAliqICMSLimite_1, 5)
                Else
                    ldblModBCICMSTE2 = 0
                End If
                ldblModBCICMSTEConex = Arredondar(Truncate(alngLimite_0 * ldblModBCICMSTE, 2) / (1 - (dblAliqICMS / 100)), 2)
                If adblConAliq_1 > 0 Then
                    ldblModBCICMSTE2Conex = Arredondar(Truncate((alngLimite_1 * ldblModBCICMSTE2), 2) / (1 - (dblAliqICMS_2 / 100)), 2)
                Else
                    ldblModBCICMSTE2Conex = 0
                End If
                ' doubleBaseICMSBan keeps the flag base of both slabs apart from the energy
                ' totals, although the same amounts are also added to the totals below.
                doubleBaseICMSBan = doubleBaseICMSBan + ldblModBCICMSTEConex + ldblModBCICMSTE2Conex

                ' The flag PIS/COFINS bases are added onto the energy values already in these
                ' locals, so the sum below covers energy plus flag.
                If ldblCS_TE > 0 Then
                    ldblModBCPisCof = ldblModBCPisCof + Arredondar(adblVlrTarBan * alngLimite_0 / ldblCS_TE, 5)
                    ldblModBCPisCof2 = ldblModBCPisCof2 + Arredondar(adblVlrTarBan * alngLimite_1 / ldblCS_TE, 5)
                Else
                    If alngLimite_0 <> 0 Then
                        ldblModBCPisCof = ldblModBCPisCof + Arredondar(adblVlrTarBan * alngLimite_0, 5)
                    End If
                    If alngLimite_1 <> 0 Then
                        ldblModBCPisCof2 = ldblModBCPisCof2 + Arredondar(adblVlrTarBan * alngLimite_1, 5)
                    End If
                End If

                'Subvenção

                If gstrEmpresa_UF = "SC" Then
                    ' The value 9999 in ldblConsumoAuxiliarSubV makes the whole subsidy gross up
                    ' once into slab 0. Otherwise the subsidy is split in proportion to each
                    ' slab's quantity. For example, subsidy 30, auxiliary 300 and limit 200 give
                    ' 20 for slab 0 before the gross-up.
                    If ldblConsumoAuxiliarSubV = 9999 Then
                        ldblVlrFPisCof = Arredondar(ldblVlrSubv_ / (1 - ((doubleAliqPIS + doubleAliqCOF + dblAliqICMS) / 100)), 5)
                    Else
                        ' The percentages are summed before dividing by 100, so the divisor is 1
                        ' minus (PIS+COFINS+ICMS)/100. An auxiliary consumption of 0 would make
                        ' this division produce Infinity.
                        ldblVlrFPisCof = ldblVlrSubv_ / ldblConsumoAuxiliarSubV
                        ldblVlrFPisCof = ldblVlrFPisCof * alngLimite_0
                        ldblVlrFPisCof = ldblVlrFPisCof / (1 - ((doubleAliqPIS + doubleAliqCOF + dblAliqICMS) / 100))
                        ldblVlrFPisCof2 = ldblVlrSubv_ / ldblConsumoAuxiliarSubV
                        ldblVlrFPisCof2 = ldblVlrFPisCof2 * alngLimite_1
                        ldblVlrFPisCof2 = ldblVlrFPisCof2 / (1 - ((doubleAliqPIS + doubleAliqCOF + dblAliqICMS_2) / 100))
                    End If
                    ' The third value grosses the full subsidy over PIS+COFINS only and feeds only
                    ' the first PIS/COFINS total.
                    ldblVlrFPisCof3 = ldblVlrSubv_ / (1 - ((doubleAliqPIS + doubleAliqCOF) / 100))
                End If

                ' Either outcome of the limit test adds the same terms. For these classes the
                ' PIS/COFINS totals accumulate with +=.
                If Left(astrClasse, 1) = "9" And Right(astrClasse, 1) <> "1" Then
                    If adblLimiteFinal >= alngLimiteClasse Then
                        doubleTotalBICMS = doubleTotalBICMS + ldblModBCICMSTEConex + ldblVlrFPisCof
                        doubleTotalBICMS1 = doubleTotalBICMS1 + ldblModBCICMSTE2Conex + ldblVlrFPisCof2
                        doubleTotalBICMSPISCOFINS += ldblTotalBPisCof_1 + ldblModBCPisCof + ldblVlrFPisCof3
                        doubleTotalBICMSPISCOFINS1 += ldblTotalBPisCof_2 + ldblModBCPisCof2
                    Else
                        doubleTotalBICMS = doubleTotalBICMS + ldblModBCICMSTEConex + ldblVlrFPisCof
                        doubleTotalBICMS1 = doubleTotalBICMS1 + ldblModBCICMSTE2Conex + ldblVlrFPisCof2
                        doubleTotalBICMSPISCOFINS += ldblTotalBPisCof_1 + ldblModBCPisCof + ldblVlrFPisCof3
                        doubleTotalBICMSPISCOFINS1 += ldblTotalBPisCof_2 + ldblModBCPisCof2
                    End If
                Else
                    doubleTotalBICMS = doubleTotalBICMS + ldblModBCICMSTEConex + ldblVlrFPisCof
                    doubleTotalBICMS1 = doubleTotalBICMS1 + ldblModBCICMSTE2Conex + ldblVlrFPisCof2
                    ' For all other classes the PIS/COFINS totals are replaced rather than added
                    ' to, so earlier values in them are discarded.
                    doubleTotalBICMSPISCOFINS = ldblTotalBPisCof_1 + ldblModBCPisCof + ldblVlrFPisCof3
                    doubleTotalBICMSPISCOFINS1 = ldblTotalBPisCof_2 + ldblModBCPisCof2
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Appends one calculated item with its code, value, reference, description, sequence label and
    ''' the totalizing and taxing flags. It writes to dataTableCalcular in API mode or to the form
    ''' grid in FORM mode, with the same seven columns in the same order.
    ''' </summary>
    Public Sub AdicionaGridItem(ByVal astrCodigo As String, ByVal adblValor As Double, Optional ByVal astrReferecia As String = "", Optional ByVal astrTotaliza As String = "N", Optional ByVal astrTributa As String = "N")
        Dim astrFormat As String
        ' Any exception while adding the row is caught and dropped, so the caller continues
        ' without the item and gets no signal.
        Try

            ' For PIS or COFINS references, or codes whose third character is "B" or "A", the
            ' reference column is written empty.
            If astrReferecia = "PIS" Or astrReferecia = "COFINS" Or Mid$(astrCodigo, 3, 1) = "B" Or Mid$(astrCodigo, 3, 1) = "A" Then
                astrFormat = "#,#####0.00000"
                astrReferecia = ""
            Else
                astrFormat = "#,##0.00"
            End If

            If stringLocalProjeto.ToUpper = "API" Then
                ' The counter is incremented before the row is added and the label uses counter
                ' minus one. Starting from 0, the first row is labelled "000 - <code>".
                integerCalcular = integerCalcular + 1

                dataTableCalcular.Rows.Add(astrCodigo, Format(adblValor, ""), astrReferecia, codTodescri(astrCodigo), Format(integerCalcular - 1, "000") & " - " & astrCodigo, astrTotaliza, astrTributa)
            Else
                If stringLocalProjeto.ToUpper = "FORM" Then
                    ' The grid grows by one row and is filled at index Rows-1. The label uses that
                    ' same index, so numbering depends on rows already in the grid, header
                    ' included.
                    With frmVerifContaGBNovo.mfg_GradeItensTarifab
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = astrCodigo
                        .TextMatrix(.Rows - 1, 1) = Format(adblValor, "")
                        .TextMatrix(.Rows - 1, 2) = astrReferecia
                        .TextMatrix(.Rows - 1, 3) = codTodescri(astrCodigo)
                        .TextMatrix(.Rows - 1, 4) = Format(.Rows - 1, "000") & " - " & astrCodigo
                        .TextMatrix(.Rows - 1, 5) = astrTotaliza
                        .TextMatrix(.Rows - 1, 6) = astrTributa
                    End With
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
