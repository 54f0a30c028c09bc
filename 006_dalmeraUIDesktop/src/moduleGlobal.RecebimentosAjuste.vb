' Recomputes each open or late-paid invoice total from its component columns and records any
' mismatch as an adjustment, feeding a landscape receipts report. One query loads invoice rows
' filtered by the start date and year. A single routine walks every row, builds a value tuple for
' an INSERT into a caller-named table, and sums energy, flag, tax, reactive and other charges into
' a calculated total. When that total differs from the stored valor_total, the difference is
' written to temp_diferenca and appended as an item to the invoice's ITENSSERV text. Progress goes
' to the caller's progress bar and labels, and any exception ends the run with a message box.
Imports Microsoft.VisualBasic.Compatibility

Partial Module moduleGlobal

#Region "Relatórios"

    ''' <summary>
    ''' Runs the whole adjustment pass over the invoice query. The body reads aintTipoRel (date
    ''' column choice), astrTabela (target table of the INSERT text), the three progress controls,
    ''' adteIni (start month and the year in the cut-off date), aintSomenteMicroGeradoras
    ''' (reverse-value path for micro-generation invoices) and iAno. Per-row values live in locals
    ''' declared outside the loop, so each row's step resets the accumulators it reuses before
    ''' reading new columns.
    ''' </summary>
    Public Sub RelatorioPaisagemMontaTabelaRecebimentos_AJUSTE(ByVal aintTipoRel As Short, _
                                                        ByRef astrTabela As String, ByRef aProgressBar As System.Windows.Forms.ProgressBar, _
                                                        ByRef alblInfo As System.Windows.Forms.Label, ByRef alblPerc As System.Windows.Forms.Label, _
                                                        Optional ByVal adteBase As Date = #12:00:00 AM#, Optional _
                                                        ByVal adteFim As Date = #12:00:00 AM#, _
                                                        Optional ByVal ablnPdd As Boolean = False, _
                                                        Optional ByVal adblDiasRe As Double = 0, Optional ByVal adblDiasBx As Double = 0, _
                                                        Optional ByVal adblDiasRu As Double = 0, Optional ByVal adblDiasIn As Double = 0, _
                                                        Optional ByVal adblDiasCo As Double = 0, _
                                                        Optional ByVal adblDiasPP As Double = 0, Optional ByVal adblDiasIP As Double = 0, _
                                                        Optional ByVal adblDiasSP As Double = 0, Optional ByVal adblDiasCP As Double = 0, _
                                                        Optional ByVal astrSituacao As String = "LDCI", Optional ByVal aintSomenteMicroGeradoras As Short = 0, _
                                                        Optional ByVal adteIni As Date = #12:00:00 AM#, Optional ByVal aDdteFim As Date = #12:00:00 AM#, _
                                                        Optional ByVal ablnReserva As Boolean = False, Optional ByVal ablnSomenteMicroGeradoras As Boolean = False, _
                                                        Optional ByVal ablnSomenteMicroGeradorasSefaz As Boolean = False, Optional ByVal ablnSomenteMicroGeradorasNaoSefaz As Boolean = False, _
                                                        Optional ByVal sRelatorio As String = "", Optional iAno As Integer = 1900)


        ' oRepAtualizaBancoDados runs both the invoice query and every UPDATE or INSERT issued per
        ' row. entAtualizaGb carries the SQL text for each of those calls in its QUERY_NAME, so
        ' each call overwrites the previous text.
        Dim oEntAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim oRepAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Dim entAtualizaGb As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repAtualizaGb As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        'NF
        Dim dsNf As DataTable
        Dim drNf As DataRow
        Dim enNf As New dalmera.ENTIDADE.entidadeNf
        Dim oRepNf As New dalmera.BLL.Repositorio.repositorioNf

        'RECEBIMENTOS
        Dim oEntTempRecbtosItens As New dalmera.ENTIDADE.entidadeTempRecbtosItens
        Dim oRepTempRecbtosItens As New dalmera.BLL.Repositorio.repositorioTempRecbtosItens
        ' oEntTempRecbtos and oRepTempRecbtos are used only to send the pending multi-row INSERT
        ' once the row counter reaches its limit.
        Dim oEntTempRecbtos As New dalmera.ENTIDADE.entidadeTempRecbtos
        Dim oRepTempRecbtos As New dalmera.BLL.Repositorio.repositorioTempRecbtos
        'RESERVA
        Dim oEntReserva As New dalmera.ENTIDADE.entidadeReserva
        Dim oRepReserva As New dalmera.BLL.Repositorio.repositorioReserva

        Dim strInsert, strVarConta, strMsgValores As String
        ' Counter of value tuples in the pending INSERT text; the row step compares it with 300 to
        ' decide when to send the statement and with 0 to decide whether to start a new statement
        ' head.
        Dim intZero As Integer
        Dim dblVenc As Double
        Dim dblNotaServico As Double
        Dim strSerieLivro, strZona, lngLivroVDE, lngContaVDE, lngConsId, lngClasse, intTipoTarifaAtualTa, vFLGST As String
        Dim lngVZona, lngUnidId As Integer
        Dim datGeracao, datGeracaoVDE, datst As Date
        Dim bNF_MICROGERACAO_CONVENIO_SEFAZ As Short
        Dim strVarBanco, strBanco, strItemServ, strLivreEspecial As String
        Dim dblCaderno, dblFaturamento As Double
        Dim intTipoRelatorio As Short
        Dim blnPossuiSt As Boolean

        Dim dblAux As Double
        Dim dbKwhFaturadoPonta, dbKwhFaturadoFPonta As Double
        Dim dbKwhFaturadoReversoPonta, dbKwhFaturadoReversoFPonta As Double
        Dim dbUltrapassadoPonta, dbUltrapassadoFPonta As Double
        Dim SubTarifaPonta, SubTarifaFPonta, dblSubvencao As Double
        Dim dblVlr_consumo As Double
        Dim dbReversoPonta, dbReversoFPonta As Double
        Dim valor_kwh_faturado_ponta, valor_kwh_faturado_Fora_ponta, valor_dem_contr_retro As Double
        Dim bandei_valor_kwh_fat_ponta, bandei_valor_kwh_fat_fora_ponta, band_vlr_kw_faturado, Vlr_adcional_band_cred As Double
        Dim dblVlr_fornPonta, dblVlr_fornFPonta, Vlr_Faturado_PontaVD As Double
        Dim valor_encargos_financeiros, dblTaxados, vValor_Convenios, vlCalculadoDevolucao, dblRetencao, varFatMust As Double
        Dim dblValorIcmsSt, dblValorPisSt, dblValorCofinsSt As Double
        Dim dblChkKwhPonta, dblChkKwhFPonta, dblChkKwPonta, dblChkKwFPonta, dblChkPis, dblChkCofins As Double

        Dim strVALOR_COBRADO_ENERGIA_CONSUMO_ATIVO, strValorBandeira, strValorIcms, strtotal_Reativo_sem_Descontos_Acrescimos As String
        Dim strValorCip, strValorSubvencao, strValorEce, strCalculo4, strCalculo5 As String
        Dim vValor_pis_OUTROS_DEMAIS, vValor_cofins_OUTROS_DEMAIS, strCalculo6, strValorTaxados, strValorEncargos As String
        Dim Valor_Convenios, strVALOR_DESCONTO_RELATORIO_RECEITA, varResumoFaturaMust As String
        Dim Icms_St_OUTROS_DEMAIS, Pis_St_OUTROS_DEMAIS, Confins_St_OUTROS_DEMAIS, strCalculo7 As String

        Dim dblVlEnergia, dblVlBandeira, dblVlIcms, dblVlReativo, dblVlCip, dblVlSubvencao, dblVlEce As Double
        Dim dblVlOutros1, dblVlOutros2, dblVlPis, dblVlCofins, dblVlOutros3, dblVlTaxados, dblVlEncargos As Double
        Dim dblVlConvenios, dblVlDevolucao, dblVlMust, dblVlRetencao As Double
        Dim dblVlIcmsSt, dblVlPisSt, dblVlCofinsSt, dblVlStOutros, dblVlOutrosSt As Double
        Dim dblDifRelRec As Double

        Dim dblTotalFatura_Calculado, dblSub_TotalFatura_Calculado As Double
        Dim lDifFatura As Boolean
        Dim varItensServItem As Object

        ' Start date as day/month/year text, so that fixed character positions can be cut out of
        ' it below.
        Dim strMesInicio As Object = Format(adteIni, "dd/MM/yyyy")

        ' Year (characters 7 to 10) followed by month (characters 4 to 5), giving a yyyyMM number;
        ' e.g. day 15 of month 03 in year YYYY gives YYYY03, compared against NF.anomes_fat in the
        ' filter.
        Dim varMesInicio As Object = Mid$(strMesInicio, 7, 4) & Mid$(strMesInicio, 4, 2)
        Dim data21ini As String = CStr(iAno) & "-07-01"
        ' Last day of July in the year taken from the start date's final four characters; used as
        ' the cut-off for payments in the filter.
        Dim data21fim As String = Right$(strMesInicio, 4) & "-07-31"

        Try

            intZero = 0
            alblInfo.Text = " Preparando as tabelas auxiliares..."
            alblInfo.Refresh()

            ' Current moment as an OLE Automation number, taken once so all rows missing a date
            ' fall back to the same value.
            dblVenc = Date.Now.ToOADate

            ' Set to True and not changed in this routine, so the whole calculation block below
            ' runs for each row.
            Dim blnfcccd As Boolean = True

            strVarConta = ""
            ' Keeps invoices with an empty FLGST, or with FLGST = 'P' paid after the July cut-off,
            ' and billed in or before the start month. The July date is reformatted to yyyy-MM-dd
            ' for the SQL text.
            strVarConta = strVarConta & " AND (NF.FLGST = '' OR (NF.FLGST='P' And NF.datapag > '" & Format(CDate(data21fim), "yyyy-MM-dd") & "')) And NF.anomes_fat <=" & varMesInicio

            ' The filter is passed to ModuloGlobal.fRetornaView_Recebimentos and its result
            ' becomes the query text executed on the next line; the returned DataTable supplies
            ' every row processed below.
            entAtualizaGb.QUERY_NAME = ModuloGlobal.fRetornaView_Recebimentos(strVarConta, "NF", True)
            dsNf = oRepAtualizaBancoDados.Consultar_TimeOut(entAtualizaGb)

            ' With no rows, nothing is written and no message is shown; the routine simply
            ' returns.
            If dsNf.Rows.Count > 0 Then

                ' First progress call passes 0 and the total row count; each row afterwards makes
                ' a call with 1 and 0.
                BarraProgresso(aProgressBar, alblPerc, alblInfo, 0, dsNf.Rows.Count, "")

                For Each drNf In dsNf.Rows

                    ' CInt rounds the invoice number and raises an overflow outside the Int32
                    ' range, which ends the pass in the Catch. The value identifies the invoice in
                    ' temp_diferenca and in the UPDATE of nf.
                    dblNotaServico = CInt(IIf(IsDBNull(drNf.Item("numero_fatura")) = True, 0, drNf.Item("numero_fatura")))

                    strSerieLivro = Trim(IIf(IsDBNull(drNf.Item("mesano_fatura")) = True, "", drNf.Item("mesano_fatura")))

                    lngVZona = IIf(IsDBNull(drNf.Item("mesano_referencia")) = True, 0, drNf.Item("mesano_referencia"))

                    strZona = Trim(IIf(IsDBNull(drNf.Item("zona")) = True, "", drNf.Item("zona")))

                    lngLivroVDE = Trim(IIf(IsDBNull(drNf.Item("LIVRO")) = True, "", drNf.Item("LIVRO")))

                    lngContaVDE = Trim(IIf(IsDBNull(drNf.Item("CONTA")) = True, "", drNf.Item("CONTA")))

                    lngUnidId = IIf(IsDBNull(drNf.Item("UNID_ID")) = True, 0, drNf.Item("UNID_ID"))

                    lngConsId = IIf(IsDBNull(drNf.Item("CONS_ID")) = True, "", drNf.Item("CONS_ID"))

                    ' With no payment, due or ST date, the value becomes today's date, read back
                    ' from the OLE Automation number dblVenc.
                    datGeracao = IIf(IsDBNull(drNf.Item("data_pagamento")) = True, Date.FromOADate(dblVenc), drNf.Item("data_pagamento"))

                    datGeracaoVDE = IIf(IsDBNull(drNf.Item("data_vencimento")) = True, Date.FromOADate(dblVenc), drNf.Item("data_vencimento"))

                    ' Missing class becomes "0000", which CDbl later reads as 0, so such rows skip
                    ' the class 5201 checks.
                    lngClasse = Trim(IIf(IsDBNull(drNf.Item("codigo_classe")) = True, "0000", drNf.Item("codigo_classe")))

                    ' Only characters 3 and 4 of the trimmed TA value are kept and upper-cased;
                    ' the default "00I0" yields "I0". A first letter "A" selects the group A sums,
                    ' "AL" also adds the special suffix and discount adjustments, and "B" changes
                    ' where reactive consumption is added.
                    intTipoTarifaAtualTa = UCase(Mid(Trim(IIf(IsDBNull(drNf.Item("TA")) = True, "00I0", drNf.Item("TA"))), 3, 2))

                    vFLGST = Trim(IIf(IsDBNull(drNf.Item("FLGST")) = True, "", drNf.Item("FLGST")))

                    datst = IIf(IsDBNull(drNf.Item("DATAST")) = True, Date.FromOADate(dblVenc), drNf.Item("DATAST"))

                    ' A missing flag becomes 0, which sends the row down the path that sums all
                    ' six reverse-value columns.
                    bNF_MICROGERACAO_CONVENIO_SEFAZ = IIf(IsDBNull(drNf.Item("MICRO_GERACAO_CONVENIO_SEFAZ")) = True, 0, drNf.Item("MICRO_GERACAO_CONVENIO_SEFAZ"))

                    ' Missing bank code becomes "000"; the code is both looked up for its name and
                    ' written in numeric form.
                    strVarBanco = Trim(IIf(IsDBNull(drNf.Item("BANARREC")) = True, "000", drNf.Item("BANARREC")))

                    strBanco = BuscaNMBanco(strVarBanco, "")

                    ' Existing ITENSSERV text is kept so an adjustment item can be appended to it
                    ' when the totals differ.
                    strItemServ = Trim(IIf(IsDBNull(drNf.Item("ITENSSERV")) = True, "", drNf.Item("ITENSSERV")))

                    dblCaderno = IIf(IsDBNull(drNf.Item("CADERNO")) = True, 0, drNf.Item("CADERNO"))

                    ' Type column of the INSERT: 2 when CADERNO is positive, otherwise 1 (also
                    ' when CADERNO is null or zero).
                    intTipoRelatorio = IIf(dblCaderno > 0, 2, 1)

                    dblFaturamento = IIf(IsDBNull(drNf.Item("valor_total")) = True, 0, drNf.Item("valor_total"))

                    If blnfcccd Then

                        dbKwhFaturadoReversoPonta = IIf(IsDBNull(drNf.Item("valor_kwh_devolvido_ponta")) = True, 0, drNf.Item("valor_kwh_devolvido_ponta"))
                        dbKwhFaturadoReversoFPonta = IIf(IsDBNull(drNf.Item("valor_kwh_devolvido_fora_ponta")) = True, 0, drNf.Item("valor_kwh_devolvido_fora_ponta"))
                        dbUltrapassadoPonta = IIf(IsDBNull(drNf.Item("valor_kwh_ultrapassado_ponta")) = True, 0, drNf.Item("valor_kwh_ultrapassado_ponta"))
                        dbUltrapassadoFPonta = IIf(IsDBNull(drNf.Item("valor_kwh_ultrapassado_fora_ponta")) = True, 0, drNf.Item("valor_kwh_ultrapassado_fora_ponta"))

                        ' When 300 tuples have accumulated, the statement is executed through
                        ' Execute_2 and the counter and text are reset, so the next tuple opens a
                        ' new statement.
                        If intZero >= 300 Then
                            oEntTempRecbtos.TABLE = strInsert
                            oRepTempRecbtos.Execute_2(oEntTempRecbtos)
                            intZero = 0
                            strInsert = ""
                        End If

                        ' A zero counter starts a fresh "INSERT INTO <table> VALUES (" head;
                        ' otherwise the tuple is appended after a comma. Column order follows the
                        ' sequence of appends below.
                        If intZero = 0 Then
                            strInsert = "INSERT INTO " & astrTabela & " VALUES ("
                        Else
                            strInsert = strInsert & ",("
                        End If

                        strInsert = strInsert & CStr(intTipoRelatorio) & ","

                        ' Report type 1 writes the payment date (or the fallback date); any other
                        ' type writes the literal '0000-00-00' in that column.
                        If aintTipoRel = 1 Then
                            strInsert = strInsert & "'" & VB6.Format(datGeracao, "yyyy-MM-dd") & "',"
                        Else
                            strInsert = strInsert & "'0000-00-00',"
                        End If

                        ' Single quotes are doubled so the text stays one SQL string literal.
                        strInsert = strInsert & "'" & Replace(lngClasse, "'", "''") & "',"

                        ' Only "AL" tariffs get the text from BuscaLivreEspecial appended to the
                        ' tariff code written next.
                        If Left(intTipoTarifaAtualTa, 2) = "AL" Then
                            strLivreEspecial = BuscaLivreEspecial(lngUnidId)
                        Else
                            strLivreEspecial = ""
                        End If

                        strInsert = strInsert & "'" & Replace(intTipoTarifaAtualTa & strLivreEspecial, "'", "''") & "',"
                        ' Numeric bank codes are written without leading zeros, e.g. "007" becomes
                        ' "7" and the default "000" becomes "0"; non-numeric codes become 0.
                        ' CShort raises an overflow above 32767.
                        strInsert = strInsert & "'" & CStr(CShort(IIf(IsNumeric(strVarBanco), strVarBanco, 0))) & "',"
                        strInsert = strInsert & "'" & Replace(strBanco, "'", "''") & "',"

                        dblAux = 0

                        If Left(intTipoTarifaAtualTa, 1) = "A" Then

                            ' Group A kWh is the sum of the total, peak and off-peak billed kWh,
                            ' e.g. 100 + 30 + 70 = 200; other tariffs use kwh_faturado alone.
                            dblAux = IIf(IsDBNull(drNf.Item("kwh_faturado")) = True, 0, drNf.Item("kwh_faturado"))

                            dbKwhFaturadoPonta = IIf(IsDBNull(drNf.Item("kwh_faturado_ponta")) = True, 0, drNf.Item("kwh_faturado_ponta"))

                            dbKwhFaturadoFPonta = IIf(IsDBNull(drNf.Item("kwh_faturado_fora_ponta")) = True, 0, drNf.Item("kwh_faturado_fora_ponta"))

                            dblAux = dblAux + dbKwhFaturadoPonta + dbKwhFaturadoFPonta

                        Else

                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("kwh_faturado")) = True, 0, drNf.Item("kwh_faturado"))

                        End If

                        ' Converting the Double to text uses the current culture; swapping comma
                        ' for period keeps the decimal separator valid in SQL, e.g. 200,5 becomes
                        ' 200.5.
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        ' These accumulators are declared outside the loop, so they are zeroed
                        ' here to keep one row's amounts from leaking into the next.
                        dblAux = 0
                        dblVlr_consumo = 0
                        dbReversoFPonta = 0
                        dbReversoPonta = 0
                        band_vlr_kw_faturado = 0
                        valor_dem_contr_retro = 0
                        bandei_valor_kwh_fat_ponta = 0
                        bandei_valor_kwh_fat_fora_ponta = 0
                        Vlr_adcional_band_cred = 0
                        dblVlEnergia = 0
                        dblVlBandeira = 0
                        dblVlIcms = 0
                        dblVlReativo = 0
                        dblVlCip = 0
                        dblVlSubvencao = 0
                        dblVlEce = 0
                        dblVlOutros1 = 0
                        dblVlOutros2 = 0
                        dblVlPis = 0
                        dblVlCofins = 0
                        dblVlOutros3 = 0
                        dblVlTaxados = 0
                        dblVlEncargos = 0
                        dblVlConvenios = 0
                        dblVlRetencao = 0
                        dblVlIcmsSt = 0
                        dblVlPisSt = 0
                        dblVlCofinsSt = 0
                        dblVlStOutros = 0
                        dblVlOutrosSt = 0
                        dblVlr_fornPonta = 0
                        dblVlr_fornFPonta = 0
                        Vlr_Faturado_PontaVD = 0

                        ' The three supply amounts are read for every tariff and later form the
                        ' start of the energy total on both paths.
                        dblVlr_fornPonta = IIf(IsDBNull(drNf.Item("vlr_faturado__ponta")) = True, 0, drNf.Item("vlr_faturado__ponta"))
                        dblVlr_fornFPonta = IIf(IsDBNull(drNf.Item("vlr_faturado__Intermediaria")) = True, 0, drNf.Item("vlr_faturado__Intermediaria"))
                        Vlr_Faturado_PontaVD = IIf(IsDBNull(drNf.Item("vlr_faturado__Fora_Ponta")) = True, 0, drNf.Item("vlr_faturado__Fora_Ponta"))

                        ' Group A path: energy value is built from the supply amounts, peak and
                        ' off-peak kWh values, the contracted-demand difference and six demand and
                        ' overrun kW values.
                        If Left(intTipoTarifaAtualTa, 1) = "A" Then

                            valor_kwh_faturado_ponta = 0
                            valor_kwh_faturado_Fora_ponta = 0

                            valor_kwh_faturado_ponta = IIf(IsDBNull(drNf.Item("valor_kwh_faturado_ponta")) = True, 0, drNf.Item("valor_kwh_faturado_ponta"))
                            valor_kwh_faturado_Fora_ponta = IIf(IsDBNull(drNf.Item("valor_kwh_faturado_fora_ponta")) = True, 0, drNf.Item("valor_kwh_faturado_fora_ponta"))

                            bandei_valor_kwh_fat_ponta = IIf(IsDBNull(drNf.Item("bandeira_valor_kwh_fat_ponta")) = True, 0, drNf.Item("bandeira_valor_kwh_fat_ponta"))
                            bandei_valor_kwh_fat_fora_ponta = IIf(IsDBNull(drNf.Item("bandeira_valor_kwh_fat_fora_ponta")) = True, 0, drNf.Item("bandeira_valor_kwh_fat_fora_ponta"))

                            valor_dem_contr_retro = IIf(IsDBNull(drNf.Item("valor_dif dem contr")) = True, 0, drNf.Item("valor_dif dem contr"))
                            valor_dem_contr_retro = IIf(IsDBNull(drNf.Item("valor_dif dem contr")) = True, 0, drNf.Item("valor_dif dem contr"))
                            Vlr_adcional_band_cred = IIf(IsDBNull(drNf.Item("Valor_Adicional_Bandeira")) = True, 0, drNf.Item("Valor_Adicional_Bandeira"))
                            dblAux = IIf(IsDBNull(drNf.Item("vlr_kwh_faturado")) = True, 0, drNf.Item("vlr_kwh_faturado"))
                            band_vlr_kw_faturado = IIf(IsDBNull(drNf.Item("bandeira_vlr_kwh_fat")) = True, 0, drNf.Item("bandeira_vlr_kwh_fat"))

                            ' The energy sum starts here from the three supply amounts; e.g. 10 +
                            ' 20 + 30 plus kWh values 40 and 50 plus demand difference 5 gives 155
                            ' before the kW columns are added.
                            dblAux = dblVlr_fornPonta + dblVlr_fornFPonta + Vlr_Faturado_PontaVD
                            dblAux = dblAux + valor_kwh_faturado_ponta
                            dblAux = dblAux + valor_kwh_faturado_Fora_ponta
                            dblAux = dblAux + valor_dem_contr_retro

                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_kw_faturado")) = True, 0, drNf.Item("valor_kw_faturado"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_kw_faturado_ponta")) = True, 0, drNf.Item("valor_kw_faturado_ponta"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_kw_faturado_fora_ponta")) = True, 0, drNf.Item("valor_kw_faturado_fora_ponta"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_kw_ultrapassado")) = True, 0, drNf.Item("valor_kw_ultrapassado"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_kw_ultrapassagem_ponta")) = True, 0, drNf.Item("valor_kw_ultrapassagem_ponta"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_kw_ultrapassado_fora_ponta")) = True, 0, drNf.Item("valor_kw_ultrapassado_fora_ponta"))

                            ' Only non-micro-generation invoices get the six reverse columns
                            ' summed into dbReversoPonta; that sum is added to the subtotal and,
                            ' through dbReversoFPonta, subtracted again from the total.
                            If bNF_MICROGERACAO_CONVENIO_SEFAZ = 0 Then

                                dbReversoPonta = IIf(IsDBNull(drNf.Item("VALOR REVERSO")) = True, 0, drNf.Item("VALOR REVERSO"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("VALOR REVERSO BAN")) = True, 0, drNf.Item("VALOR REVERSO BAN"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO PONTA")) = True, 0, drNf.Item("REVERSO PONTA"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO PONTA BANDEIRA")) = True, 0, drNf.Item("REVERSO PONTA BANDEIRA"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO FORA DE PONTA")) = True, 0, drNf.Item("REVERSO FORA DE PONTA"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO FORA DE PONTA BANDEIRA")) = True, 0, drNf.Item("REVERSO FORA DE PONTA BANDEIRA"))

                            End If

                        Else

                            ' Group B (and other) path: energy is the supply amounts plus
                            ' vlr_kwh_faturado.
                            SubTarifaPonta = 0
                            SubTarifaFPonta = 0
                            dblSubvencao = 0

                            dblVlr_consumo = IIf(IsDBNull(drNf.Item("vlr_kwh_faturado")) = True, 0, drNf.Item("vlr_kwh_faturado"))
                            band_vlr_kw_faturado = IIf(IsDBNull(drNf.Item("bandeira_vlr_kwh_fat")) = True, 0, drNf.Item("bandeira_vlr_kwh_fat"))
                            Vlr_adcional_band_cred = IIf(IsDBNull(drNf.Item("Valor_Adicional_Bandeira")) = True, 0, drNf.Item("Valor_Adicional_Bandeira"))

                            ' A zero flag sums all six reverse columns as on the group A path.
                            If bNF_MICROGERACAO_CONVENIO_SEFAZ = 0 Then

                                dbReversoPonta = IIf(IsDBNull(drNf.Item("VALOR REVERSO")) = True, 0, drNf.Item("VALOR REVERSO"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("VALOR REVERSO BAN")) = True, 0, drNf.Item("VALOR REVERSO BAN"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO PONTA")) = True, 0, drNf.Item("REVERSO PONTA"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO PONTA BANDEIRA")) = True, 0, drNf.Item("REVERSO PONTA BANDEIRA"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO FORA DE PONTA")) = True, 0, drNf.Item("REVERSO FORA DE PONTA"))
                                dbReversoPonta = dbReversoPonta + IIf(IsDBNull(drNf.Item("REVERSO FORA DE PONTA BANDEIRA")) = True, 0, drNf.Item("REVERSO FORA DE PONTA BANDEIRA"))

                            ElseIf aintSomenteMicroGeradoras = 1 Then

                                dbReversoFPonta = IIf(IsDBNull(drNf.Item("VALOR REVERSO")) = True, 0, drNf.Item("VALOR REVERSO"))
                                dbReversoFPonta = dbReversoFPonta + IIf(IsDBNull(drNf.Item("VALOR REVERSO BAN")) = True, 0, drNf.Item("VALOR REVERSO BAN"))

                            End If

                            ' A reverse value is derived only when none was read and the two
                            ' subsidy tariffs sum above zero: consumption minus that sum, plus the
                            ' flag charge minus dblSubvencao when the difference is positive.
                            If dbReversoFPonta = 0 Then
                                If SubTarifaPonta + SubTarifaFPonta > 0 Then
                                    dbReversoFPonta = dblVlr_consumo - (SubTarifaPonta + SubTarifaFPonta)
                                    If dblVlr_consumo - (SubTarifaPonta + SubTarifaFPonta) > 0 Then dbReversoFPonta += band_vlr_kw_faturado - dblSubvencao
                                End If
                            End If

                            ' e.g. supply amounts 10 + 20 + 30 and consumption 80 give an energy
                            ' value of 140.
                            dblAux = dblVlr_fornPonta + dblVlr_fornFPonta + Vlr_Faturado_PontaVD
                            dblAux = dblAux + dblVlr_consumo

                        End If

                        ' For "AL" tariffs, provisional and realised discounts and CCEE difference
                        ' refunds are subtracted and CCEE difference charges added, both for the
                        ' value columns and the energy columns; e.g. 1000 - 50 - 30 - 20 + 10
                        ' gives 910 before the energy adjustments.
                        If Left(intTipoTarifaAtualTa, 2) = "AL" Then

                            dblAux = dblAux - IIf(IsDBNull(drNf.Item("valor_desconto_provisorio")) = True, 0, drNf.Item("valor_desconto_provisorio"))
                            dblAux = dblAux - IIf(IsDBNull(drNf.Item("valor_desconto_realizado")) = True, 0, drNf.Item("valor_desconto_realizado"))
                            dblAux = dblAux - IIf(IsDBNull(drNf.Item("valor_devolucao_diferenca_ccee")) = True, 0, drNf.Item("valor_devolucao_diferenca_ccee"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_cobranca_diferenca_ccee")) = True, 0, drNf.Item("valor_cobranca_diferenca_ccee"))
                            dblAux = dblAux - IIf(IsDBNull(drNf.Item("valor_energia_desconto_provisorio")) = True, 0, drNf.Item("valor_energia_desconto_provisorio"))
                            dblAux = dblAux - IIf(IsDBNull(drNf.Item("valor_energia_desconto_realizado")) = True, 0, drNf.Item("valor_energia_desconto_realizado"))
                            dblAux = dblAux - IIf(IsDBNull(drNf.Item("valor_energia_devolucao_diferenca_ccee")) = True, 0, drNf.Item("valor_energia_devolucao_diferenca_ccee"))
                            dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_energia_cobranca_diferenca_ccee")) = True, 0, drNf.Item("valor_energia_cobranca_diferenca_ccee"))

                        End If

                        ' Text copies of each component are kept with period decimals and parsed
                        ' back into Doubles further down to build the calculated totals.
                        strVALOR_COBRADO_ENERGIA_CONSUMO_ATIVO = Replace(dblAux, ",", ".")
                        ' Flag total is peak, off-peak and general flag amounts plus the
                        ' additional flag credit, e.g. 3 + 7 + 0 + 2 = 12.
                        strValorBandeira = Replace(bandei_valor_kwh_fat_ponta + bandei_valor_kwh_fat_fora_ponta + band_vlr_kw_faturado + Vlr_adcional_band_cred, ",", ".")
                        ' dblVlBandeira is assigned again from strValorBandeira before the totals
                        ' are built.
                        dblVlBandeira = CDbl(Replace(bandei_valor_kwh_fat_ponta + bandei_valor_kwh_fat_fora_ponta + band_vlr_kw_faturado + Vlr_adcional_band_cred, ",", "."))

                        ' Energy and flag values are appended as unquoted numbers, followed below
                        ' by ICMS, reactive, CIP, subvenção, ECE, two zero columns, PIS, COFINS
                        ' and a third zero column.
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","
                        strInsert = strInsert & " " & Replace(bandei_valor_kwh_fat_ponta + bandei_valor_kwh_fat_fora_ponta + band_vlr_kw_faturado + Vlr_adcional_band_cred, ",", ".") & ","

                        'ICMS
                        dblAux = 0
                        ' ICMS is the sum of the two ICMS columns, each null read as 0.
                        dblAux = IIf(IsDBNull(drNf.Item("valor_icms")) = True, 0, drNf.Item("valor_icms"))
                        dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_icms_2")) = True, 0, drNf.Item("valor_icms_2"))
                        strValorIcms = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        'REATIVO
                        dblAux = 0
                        ' Reactive consumption enters at the start for group A and at the end for
                        ' group B; tariffs starting with any other letter omit
                        ' valor_consumo_reativo and keep only the demand and peak or off-peak
                        ' reactive amounts.
                        If Left(intTipoTarifaAtualTa, 1) = "A" Then dblAux = IIf(IsDBNull(drNf.Item("valor_consumo_reativo")) = True, 0, drNf.Item("valor_consumo_reativo"))
                        dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_demanda_reativo")) = True, 0, drNf.Item("valor_demanda_reativo"))
                        dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_consumo_reativo_ponta")) = True, 0, drNf.Item("valor_consumo_reativo_ponta"))
                        dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_consumo_reativo_fora_ponta")) = True, 0, drNf.Item("valor_consumo_reativo_fora_ponta"))
                        dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_demanda_reativo_ponta")) = True, 0, drNf.Item("valor_demanda_reativo_ponta"))
                        dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_demanda_reativo_fora_ponta")) = True, 0, drNf.Item("valor_demanda_reativo_fora_ponta"))
                        If Left(intTipoTarifaAtualTa, 1) = "B" Then dblAux = dblAux + IIf(IsDBNull(drNf.Item("valor_consumo_reativo")) = True, 0, drNf.Item("valor_consumo_reativo"))
                        strtotal_Reativo_sem_Descontos_Acrescimos = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        ' This difference is subtracted from the calculated subtotal.
                        dblDifRelRec = IIf(IsDBNull(drNf.Item("dif.rel.rec")) = True, 0, drNf.Item("dif.rel.rec"))

                        'CIP
                        dblAux = 0
                        dblAux = IIf(IsDBNull(drNf.Item("valor_cip")) = True, 0, drNf.Item("valor_cip"))
                        strValorCip = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        'SUBVENÇÃO
                        dblAux = 0
                        dblAux = IIf(IsDBNull(drNf.Item("valor_subvencao")) = True, 0, drNf.Item("valor_subvencao"))
                        strValorSubvencao = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        'ECE
                        dblAux = 0
                        dblAux = IIf(IsDBNull(drNf.Item("valor_ece")) = True, 0, drNf.Item("valor_ece"))
                        strValorEce = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        ' Two zero-valued columns keep the column positions of the INSERT fixed.
                        dblAux = 0
                        strCalculo4 = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        dblAux = 0
                        strCalculo5 = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        'PIS
                        dblAux = 0
                        dblAux = IIf(IsDBNull(drNf.Item("valor_pis")) = True, 0, drNf.Item("valor_pis"))
                        vValor_pis_OUTROS_DEMAIS = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        'COFINS
                        dblAux = 0
                        dblAux = IIf(IsDBNull(drNf.Item("valor_cofins")) = True, 0, drNf.Item("valor_cofins"))
                        vValor_cofins_OUTROS_DEMAIS = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        ' Another zero-valued column follows COFINS.
                        dblAux = 0
                        strCalculo6 = Replace(dblAux, ",", ".")
                        strInsert = strInsert & " " & Replace(dblAux, ",", ".") & ","

                        valor_encargos_financeiros = 0
                        ' Charges sum four columns. receitas_financeiras and
                        ' valor_encargo_uso_sis_trans also appear in the refund value below, and
                        ' the total adds charges minus refund, so those two cancel; e.g. charges
                        ' 10 + 2 + 3 + 4 = 19, refund 3 + 1 + 4 + 5 = 13, must 6 gives 19 + 6 - 13
                        ' = 12.
                        valor_encargos_financeiros = IIf(IsDBNull(drNf.Item("valor_encargos_financeiros")) = True, 0, drNf.Item("valor_encargos_financeiros")) + IIf(IsDBNull(drNf.Item("valor_diversos")) = True, 0, drNf.Item("valor_diversos")) + IIf(IsDBNull(drNf.Item("receitas_financeiras")) = True, 0, drNf.Item("receitas_financeiras")) + IIf(IsDBNull(drNf.Item("valor_encargo_uso_sis_trans")) = True, 0, drNf.Item("valor_encargo_uso_sis_trans"))
                        strValorEncargos = Replace(valor_encargos_financeiros, ",", ".")

                        dblTaxados = 0
                        dblTaxados = IIf(IsDBNull(drNf.Item("valor_taxados")) = True, 0, drNf.Item("valor_taxados"))
                        strValorTaxados = Replace(dblTaxados, ",", ".")

                        vValor_Convenios = 0
                        ' Agreement amounts go straight into the total after the subtotal.
                        vValor_Convenios = IIf(IsDBNull(drNf.Item("valor_convenios")) = True, 0, drNf.Item("valor_convenios"))
                        dblVlConvenios = vValor_Convenios
                        Valor_Convenios = Replace(vValor_Convenios, ",", ".")

                        vlCalculadoDevolucao = 0
                        vlCalculadoDevolucao = IIf(IsDBNull(drNf.Item("receitas_financeiras")) = True, 0, drNf.Item("receitas_financeiras")) + IIf(IsDBNull(drNf.Item("desconto_must")) = True, 0, drNf.Item("desconto_must")) + IIf(IsDBNull(drNf.Item("valor_encargo_uso_sis_trans")) = True, 0, drNf.Item("valor_encargo_uso_sis_trans")) + IIf(IsDBNull(drNf.Item("valor_devolucao")) = True, 0, drNf.Item("valor_devolucao"))
                        strVALOR_DESCONTO_RELATORIO_RECEITA = Replace(vlCalculadoDevolucao, ",", ".")

                        dblRetencao = 0
                        dblRetencao = IIf(IsDBNull(drNf.Item("valor_retencao")) = True, 0, drNf.Item("valor_retencao"))

                        varFatMust = 0
                        ' valor_must is added to the total alongside the charges, before the
                        ' refund value is subtracted.
                        varFatMust = IIf(IsDBNull(drNf.Item("valor_must")) = True, 0, drNf.Item("valor_must"))
                        varResumoFaturaMust = Replace(varFatMust, ",", ".")

                        dblValorIcmsSt = 0
                        ' ICMS, PIS and COFINS substitution amounts enter the subtotal through
                        ' their text copies below.
                        dblValorIcmsSt = IIf(IsDBNull(drNf.Item("icms_st")) = True, 0, drNf.Item("icms_st"))

                        dblValorPisSt = 0
                        dblValorPisSt = IIf(IsDBNull(drNf.Item("pis_st")) = True, 0, drNf.Item("pis_st"))

                        dblValorCofinsSt = 0
                        dblValorCofinsSt = IIf(IsDBNull(drNf.Item("cofins_st")) = True, 0, drNf.Item("cofins_st"))

                        Icms_St_OUTROS_DEMAIS = Replace(dblValorIcmsSt, ",", ".")
                        Pis_St_OUTROS_DEMAIS = Replace(dblValorPisSt, ",", ".")
                        Confins_St_OUTROS_DEMAIS = Replace(dblValorCofinsSt, ",", ".")

                        ' blnPossuiSt becomes True when COFINS substitution is positive and, for
                        ' class 5201, when any of the six checked peak, off-peak, PIS or COFINS
                        ' values is positive.
                        If dblValorCofinsSt > 0 Then blnPossuiSt = True

                        ' CDbl raises an error for a non-numeric class, which ends the pass in the
                        ' Catch.
                        If CDbl(lngClasse) = 5201 Then

                            dblChkKwhPonta = 0
                            dblChkKwhPonta = IIf(IsDBNull(drNf.Item("valor_kwh_faturado_ponta")) = True, 0, drNf.Item("valor_kwh_faturado_ponta"))
                            If dblChkKwhPonta > 0 Then blnPossuiSt = True

                            dblChkKwhFPonta = 0
                            dblChkKwhFPonta = IIf(IsDBNull(drNf.Item("valor_kwh_faturado_fora_ponta")) = True, 0, drNf.Item("valor_kwh_faturado_fora_ponta"))
                            If dblChkKwhFPonta > 0 Then blnPossuiSt = True

                            dblChkKwPonta = 0
                            dblChkKwPonta = IIf(IsDBNull(drNf.Item("valor_kw_faturado_ponta")) = True, 0, drNf.Item("valor_kw_faturado_ponta"))
                            If dblChkKwPonta > 0 Then blnPossuiSt = True

                            dblChkKwFPonta = 0
                            dblChkKwFPonta = IIf(IsDBNull(drNf.Item("valor_kw_faturado_fora_ponta")) = True, 0, drNf.Item("valor_kw_faturado_fora_ponta"))
                            If dblChkKwFPonta > 0 Then blnPossuiSt = True

                            dblChkPis = 0
                            dblChkPis = IIf(IsDBNull(drNf.Item("valor_pis")) = True, 0, drNf.Item("valor_pis"))
                            If dblChkPis > 0 Then blnPossuiSt = True

                            dblChkCofins = 0
                            dblChkCofins = IIf(IsDBNull(drNf.Item("valor_cofins")) = True, 0, drNf.Item("valor_cofins"))
                            If dblChkCofins > 0 Then blnPossuiSt = True

                        End If

                        ' Each text copy is checked with IsNumeric, then periods are turned back
                        ' into commas before CDbl; a failing check gives 0 for that component.
                        dblVlEnergia = CDbl(Replace(IIf(IsNumeric(strVALOR_COBRADO_ENERGIA_CONSUMO_ATIVO), strVALOR_COBRADO_ENERGIA_CONSUMO_ATIVO, 0), ".", ","))
                        dblVlBandeira = CDbl(Replace(IIf(IsNumeric(strValorBandeira), strValorBandeira, 0), ".", ","))
                        dblVlIcms = CDbl(Replace(IIf(IsNumeric(strValorIcms), strValorIcms, 0), ".", ","))
                        dblVlPis = CDbl(Replace(IIf(IsNumeric(vValor_pis_OUTROS_DEMAIS), vValor_pis_OUTROS_DEMAIS, 0), ".", ","))
                        dblVlCofins = CDbl(Replace(IIf(IsNumeric(vValor_cofins_OUTROS_DEMAIS), vValor_cofins_OUTROS_DEMAIS, 0), ".", ","))
                        dblVlReativo = CDbl(Replace(IIf(IsNumeric(strtotal_Reativo_sem_Descontos_Acrescimos), strtotal_Reativo_sem_Descontos_Acrescimos, 0), ".", ","))
                        dblVlIcmsSt = CDbl(Replace(IIf(IsNumeric(Icms_St_OUTROS_DEMAIS), Icms_St_OUTROS_DEMAIS, 0), ".", ","))
                        dblVlPisSt = CDbl(Replace(IIf(IsNumeric(Pis_St_OUTROS_DEMAIS), Pis_St_OUTROS_DEMAIS, 0), ".", ","))
                        dblVlCofinsSt = CDbl(Replace(IIf(IsNumeric(Confins_St_OUTROS_DEMAIS), Confins_St_OUTROS_DEMAIS, 0), ".", ","))
                        dblVlOutrosSt = CDbl(Replace(IIf(IsNumeric(strCalculo7), strCalculo7, 0), ".", ","))
                        dblVlCip = CDbl(Replace(IIf(IsNumeric(strValorCip), strValorCip, 0), ".", ","))
                        dblVlTaxados = CDbl(Replace(IIf(IsNumeric(strValorTaxados), strValorTaxados, 0), ".", ","))
                        dblVlEncargos = CDbl(Replace(IIf(IsNumeric(strValorEncargos), strValorEncargos, 0), ".", ","))
                        dblVlConvenios = CDbl(Replace(IIf(IsNumeric(Valor_Convenios), Valor_Convenios, 0), ".", ","))
                        dblVlEce = CDbl(Replace(IIf(IsNumeric(strValorEce), strValorEce, 0), ".", ","))
                        dblVlDevolucao = CDbl(Replace(IIf(IsNumeric(strVALOR_DESCONTO_RELATORIO_RECEITA), strVALOR_DESCONTO_RELATORIO_RECEITA, 0), ".", ","))
                        dblVlMust = CDbl(Replace(IIf(IsNumeric(varResumoFaturaMust), varResumoFaturaMust, 0), ".", ","))

                        ' Net reverse value: whatever was read or derived into dbReversoFPonta
                        ' minus the six-column sum, e.g. 0 - 50 = -50 on the non-micro path.
                        dbReversoFPonta = dbReversoFPonta - dbReversoPonta
                        ' Formatting with two decimals and parsing back rounds to cents, e.g.
                        ' 1234.567 becomes 1234.57.
                        dbReversoFPonta = CDbl(VB6.Format(dbReversoFPonta, "#,##0.00"))

                        ' Subtotal adds energy, flag, ICMS, PIS, COFINS, reactive, the three
                        ' substitution amounts, the other substitution value and the six-column
                        ' reverse sum, then subtracts the report difference, rounded to cents.
                        dblSub_TotalFatura_Calculado = dblVlEnergia + dblVlBandeira + dblVlIcms + dblVlPis + dblVlCofins + dblVlReativo + dblVlIcmsSt + dblVlPisSt + dblVlCofinsSt + dblVlOutrosSt + dbReversoPonta - dblDifRelRec
                        dblSub_TotalFatura_Calculado = CDbl(VB6.Format(dblSub_TotalFatura_Calculado, "#,##0.00"))

                        ' Total adds CIP, taxed amounts, charges plus must minus refund,
                        ' agreements, ECE and the net reverse value; with a six-column reverse of
                        ' 50, the subtotal gains 50 and the net reverse removes it, so it does not
                        ' change the total.
                        dblTotalFatura_Calculado = dblSub_TotalFatura_Calculado + dblVlCip + dblVlTaxados + (dblVlEncargos + dblVlMust - dblVlDevolucao) + dblVlConvenios + dblVlEce + dbReversoFPonta
                        dblTotalFatura_Calculado = CDbl(VB6.Format(dblTotalFatura_Calculado, "#,##0.00"))

                        ' Reset for every row so only rows whose totals differ are flagged.
                        lDifFatura = False

                        Dim varItensServ, varItensServItemValor As String
                        Dim lApareceu As Boolean

                        ' Exact comparison of the stored total with the cent-rounded calculated
                        ' total.
                        If dblFaturamento <> dblTotalFatura_Calculado Then

                            ' With a positive stored total the difference is calculated minus
                            ' stored, e.g. 105.30 - 100.00 = 5.30; with a zero or negative stored
                            ' total the full calculated value is kept as the difference.
                            If dblFaturamento > 0 Then dblTotalFatura_Calculado = dblTotalFatura_Calculado - dblFaturamento

                            dblTotalFatura_Calculado = CDbl(VB6.Format(dblTotalFatura_Calculado, "#,##0.00"))

                            lDifFatura = True

                            ' One row per mismatched invoice goes into temp_diferenca, keyed by
                            ' the invoice number as text.
                            Dim strSqlDiferenca As String = "insert into temp_diferenca(numnf,valor)values('" & CStr(dblNotaServico) & "'," & Replace(dblTotalFatura_Calculado, ",", ".") & ")"
                            entAtualizaGb.QUERY_NAME = strSqlDiferenca
                            oRepAtualizaBancoDados.Execute(entAtualizaGb)

                        End If

                        If lDifFatura Then

                            varItensServ = ""
                            lApareceu = False

                            varItensServItem = Split(strItemServ, ";")

                            ' The adjustment item is the fixed code, a "?" separator and the
                            ' rounded difference with a period decimal, e.g. 5,3 becomes
                            ' "...?5.3".
                            varItensServItemValor = "0555020777?" & CStr(dblTotalFatura_Calculado)
                            varItensServItemValor = varItensServItemValor.Replace(",", ".")

                            ' Each item ends with ";", matching the separator used when ITENSSERV
                            ' is split.
                            strItemServ = strItemServ & varItensServItemValor & ";"

                            ' The whole ITENSSERV text, with the new item appended and quotes
                            ' doubled, is written back to the invoice matched by numnf.
                            entAtualizaGb.QUERY_NAME = "update nf set itensserv = '" & Replace(strItemServ, "'", "''") & "' where numnf = " & CStr(dblNotaServico)
                            oRepAtualizaBancoDados.Execute(entAtualizaGb)

                            ' Each adjusted invoice number is added on its own line.
                            strMsgValores = strMsgValores & CStr(dblNotaServico) & vbCrLf

                        End If

                    End If

                    ' Progress advances once per row, including rows whose totals matched.
                    BarraProgresso(aProgressBar, alblPerc, alblInfo, 1, 0, "")

                Next

                ' The table reference is released after the loop.
                dsNf = Nothing

            End If

        Catch ex As Exception
            ' Any exception stops the loop at the current row; the INSERT, UPDATE and
            ' temp_diferenca statements already executed for earlier rows stay in place, and only
            ' Err.Description is shown.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MD5_hash", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


End Module
