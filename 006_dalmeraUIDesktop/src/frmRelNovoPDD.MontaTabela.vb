' Fills a work table for a landscape receivables (PDD) report from open invoices, and fills a
' companion table, named with the suffix _itens, with selected service items.
' RelatorioPaisagemMontaTabela reads the invoice rows returned through fRetornaView_Recebimentos.
' When ablnPdd is set, it can drop rows by reservation, by days overdue per consumer class, and by
' consumer situation. Each kept row becomes one parenthesised tuple of a multi-row INSERT into
' astrTabela; these tuples are flushed in batches, while service-item rows are inserted one
' statement at a time as each invoice is processed. Every text value goes through EscapaTextoSql,
' and every number has its decimal comma turned into a dot before it reaches SQL. The routine
' relies on form-level state: dtpBase, chkJudice, the shared query objects and repository, the dt
' and dt1 tables, bValida and CodServ.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelNovoPDD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' aintTipoRel 1 writes the payment date in the date column; any other value writes
    ''' '0000-00-00'. astrTabela is placed into the SQL as given, so it must be a valid table name,
    ''' and astrTabela &amp; "_itens" receives the service items. The values are appended without a
    ''' column list, so their order must match both tables. adteBase is the base date for days
    ''' overdue and the reservation lookup. The adblDias* thresholds apply only when ablnPdd is
    ''' True, and a negative threshold excludes its class. astrSituacao lists the accepted consumer
    ''' situation codes.
    ''' </summary>
    Public Sub RelatorioPaisagemMontaTabela(ByVal aintTipoRel As Integer, ByRef astrTabela As String,
                                                    ByRef aProgressBar As ProgressBar, ByRef alblInfo As Label,
                                                    ByRef alblPerc As Label,
                                                    Optional ByVal adteBase As String = "",
                                                    Optional ByVal adteFim As String = "",
                                                    Optional ByVal ablnPdd As Boolean = False,
                                                    Optional ByVal adblDiasRe As Double = 0,
                                                    Optional ByVal adblDiasBx As Double = 0,
                                                    Optional ByVal adblDiasRu As Double = 0,
                                                    Optional ByVal adblDiasIn As Double = 0,
                                                    Optional ByVal adblDiasCo As Double = 0,
                                                    Optional ByVal adblDiasPP As Double = 0,
                                                    Optional ByVal adblDiasIP As Double = 0,
                                                    Optional ByVal adblDiasSP As Double = 0,
                                                    Optional ByVal adblDiasCP As Double = 0,
                                                    Optional ByVal astrSituacao As String = "LDCI",
                                                    Optional aintSomenteMicroGeradoras As Integer = 0)

        ' Maximum number of row tuples held in one INSERT statement before it is executed and a
        ' new one is started. For example, 650 kept invoices give statements of 300, 300 and 50
        ' rows.
        Const lintMaxNumInserts As Long = 300

        Dim strSelect As String
        Dim strcommand As String
        Dim strcommand2 As String
        Dim strPesquisaReserva As String
        Dim lngCNT As Long
        Dim blnFound As Boolean
        Dim blnAchou As Boolean
        Dim intTipoServico As Integer
        Dim dblValST As Double
        Dim strListaSevicos As String
        Dim dblValorTotal As Double
        Dim dblReajuste As Double
        Dim dblIcmsReajuste As Double
        Dim dblCofinsReajuste As Double
        Dim dblKWhPonta As Double
        Dim dblBandeiraKWh As Double
        Dim dblPisReajuste As Double
        Dim dblValorReverso As Double
        Dim dblValorLiquido As Double
        Dim dblKWhFatPonta As Double
        Dim dblKWhFatForaPonta As Double
        Dim valorKwFaturadoPonta As Double
        Dim valorKwFaturadoForaPonta As Double
        Dim dblVlrKWhPonta As Double
        Dim dblVlrKWhForaPonta As Double
        Dim valorBandeiraKwhFatPonta As Double
        Dim valorBandeiraKwhFatForaPonta As Double
        Dim dblEncargos As Double
        Dim dblTaxados As Double
        Dim dblConvenios As Double
        Dim dblNotasDebito As Double
        Dim dblRetencao As Double
        Dim dblMust As Double
        Dim dblValorServico As Double
        Dim dblKWhDevolvidoPonta As Double
        Dim dblKWhDevolvidoForaPonta As Double
        Dim dblKWhUltrapassadoPonta As Double
        Dim dblKWhUltrapassadoForaPonta As Double
        Dim dblNumeroMulta As Double
        Dim strFatura As String
        Dim lngMesAnoReferencia As Long
        Dim strSituacaoConsumidor As String
        Dim strNomeConsumidor As String
        Dim strUnidadeTarifa As String
        Dim strLivro As String
        Dim strConta As String
        Dim lngACC_CHV As Long
        Dim strCliente As String
        Dim strClasse As String
        Dim strUnidade As String
        Dim datDataTarifa As Date
        Dim dtetmpBase As Date
        Dim lngDiasInadimplencia As Long
        Dim strLivreEspecial As String
        Dim strdatast As Date
        Dim strSituacao As String
        Dim strBanco As String
        Dim strNMBanco As String
        Dim dblValICMSST As Double
        Dim dblValPISST As Double
        Dim dblValCOFINSST As Double
        Dim dblValKWhFatPonta As Double
        Dim dblValKWhFatForaPonta As Double
        Dim dblValKWFatPonta As Double
        Dim dblValKWFatForaPonta As Double
        Dim dblValPIS As Double
        Dim dblValCOFINS As Double
        Dim intMicroGeracao As Integer
        Dim datPadrao As Object

        Try
            ' Fallback for null payment and due dates. It is set once per run, so every row with a
            ' null date shares the same value.
            datPadrao = Date.Now
            lngCNT = 0
            ' blnFound starts True and is only reassigned inside the ablnPdd branch, so with
            ' ablnPdd False every row returned by the query is written.
            blnFound = True
            ' bValida stays False when the query returns no rows or when an exception is raised
            ' before the row loop starts.
            bValida = False
            strcommand = ""

            strSelect = ""
            ' The filter fragment keeps invoices due on or before the form's dtpBase date. Note
            ' that the days overdue and the reservation lookup further down use the adteBase
            ' argument instead of the control.
            strSelect = strSelect & " AND  `nf`.`datavenc` <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "' " & vbCrLf

            ' Unpaid invoices carry one of two placeholder payment dates. An invoice paid after
            ' the base date still counts as open on that date.
            strSelect = strSelect & "   AND (`nf`.`datapag` = '0000-00-00' OR `nf`.`datapag` = '1900-01-01' OR `nf`.`datapag` > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "') " & vbCrLf

            ' Status C and R are always excluded, and J is excluded too unless chkJudice is
            ' checked. A C invoice is still kept when its status date falls after the base date.
            If chkJudice.CheckState = CheckState.Checked Then
                strSelect = strSelect & " AND (`nf`.`flgst` NOT IN('C','R') OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "')) " & vbCrLf
            Else
                strSelect = strSelect & " AND (`nf`.`flgst` NOT IN('C','R','J') OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "')) " & vbCrLf
            End If

            'montagem do cursor
            objAtualizaBancoDados.QUERY_NAME = fRetornaView_Recebimentos(strSelect, "NF", True)
            ' dt is form-level and holds the full result; each of its rows yields at most one
            ' tuple in astrTabela.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                bValida = True
                ' Sets the progress range to the row count. The step-1 call at the end of each
                ' iteration advances it whether or not the row was kept.
                BarraProgresso(aProgressBar, alblPerc, alblInfo, 0, dt.Rows.Count, "")

                For Each linha As DataRow In dt.Rows

                    ' Null columns are replaced by neutral defaults so the string and arithmetic
                    ' work below never meets DBNull.
                    dblNumeroMulta = IIf(IsDBNull(linha.Item("numero_fatura")), 0, linha.Item("numero_fatura"))
                    strFatura = Trim(IIf(IsDBNull(linha.Item("mesano_fatura")), "", linha.Item("mesano_fatura")))
                    lngMesAnoReferencia = IIf(IsDBNull(linha.Item("mesano_referencia")), 0, linha.Item("mesano_referencia"))
                    strUnidadeTarifa = Trim(IIf(IsDBNull(linha.Item("zona")), "", linha.Item("zona")))
                    strLivro = Trim(IIf(IsDBNull(linha.Item("livro")), "", linha.Item("livro")))
                    strConta = Trim(IIf(IsDBNull(linha.Item("conta")), "", linha.Item("conta")))
                    lngACC_CHV = IIf(IsDBNull(linha.Item("unid_id")), 0, linha.Item("unid_id"))
                    ' cons_id goes through CLng and is then stored in strCliente as its digit
                    ' string.
                    strCliente = CLng(IIf(IsDBNull(linha.Item("cons_id")), 0, linha.Item("cons_id")))
                    ' Null payment or due dates fall back to datPadrao, so a null due date
                    ' measures days overdue from the moment the run started.
                    datDataTarifa = IIf(IsDBNull(linha.Item("data_pagamento")), datPadrao, linha.Item("data_pagamento"))
                    dtetmpBase = IIf(IsDBNull(linha.Item("data_vencimento")), datPadrao, linha.Item("data_vencimento"))
                    ' A null class becomes "0000", whose leading 0 falls in the
                    ' first-digit-up-to-3 group of the threshold checks.
                    strClasse = Trim(IIf(IsDBNull(linha.Item("codigo_classe")), "0000", linha.Item("codigo_classe")))
                    ' Keeps characters 3 and 4 of ta, upper-cased, as the tariff group. For
                    ' example "12al34" gives "AL", and a null gives "I0". Its first letter (A or
                    ' B) and the two-letter codes AL, AV and AX steer the value sums and the sign
                    ' rule for service items.
                    strUnidade = UCase(Mid(Trim(IIf(IsDBNull(linha.Item("ta")), "00I0", linha.Item("ta"))), 3, 2))
                    strSituacao = Trim(IIf(IsDBNull(linha.Item("flgst")), "", linha.Item("flgst")))
                    ' A null status date becomes the string "1900-01-01", which is converted
                    ' implicitly to Date on assignment.
                    strdatast = IIf(IsDBNull(linha.Item("datast")), "1900-01-01", linha.Item("datast"))
                    intMicroGeracao = IIf(IsDBNull(linha.Item("micro_geracao_convenio_sefaz")), 0, linha.Item("micro_geracao_convenio_sefaz"))
                    strBanco = Trim(IIf(IsDBNull(linha.Item("banarrec")), "000", linha.Item("banarrec")))
                    strNMBanco = BuscaNMBanco(strBanco)

                    ' Raw service-item list for this invoice; it is parsed further down, after the
                    ' main tuple has most of its columns.
                    strListaSevicos = Trim(IIf(IsDBNull(linha.Item("itensserv")), "", linha.Item("itensserv")))

                    dblValST = 0

                    ' intTipoServico is written as the first column of both the main tuple and
                    ' each _itens row.
                    intTipoServico = IIf(dblValST > 0, 2, 1)

                    ' The net value column falls back to valor_total when valor_liquido is null or
                    ' exactly zero.
                    dblValorLiquido = IIf(IsDBNull(linha.Item("valor_liquido")), 0, linha.Item("valor_liquido"))
                    If dblValorLiquido = 0 Then
                        dblValorLiquido = IIf(IsDBNull(linha.Item("valor_total")), 0, linha.Item("valor_total"))
                    End If

                    ' Every step in this block narrows blnFound; a row must pass the reservation
                    ' check, the class threshold and the situation test, in that order.
                    If ablnPdd Then

                        ' strSituacaoConsumidor is handed to RetornaNomeConsumidor and tested
                        ' against astrSituacao further down. The days overdue computed next count
                        ' from the due date to adteBase; for example, a due date 40 days before
                        ' adteBase gives 40, and a due date after it gives a negative number.
                        strNomeConsumidor = RetornaNomeConsumidor(strUnidadeTarifa, strLivro, strConta, lngACC_CHV, strCliente, strUnidade, strSituacaoConsumidor)

                        'verifica se consumidor já acertou
                        lngDiasInadimplencia = DateDiff("d", dtetmpBase, adteBase)

                        strPesquisaReserva = ""
                        ' Looks for a reservation recorded on or before adteBase for the same
                        ' invoice number, period, zone, book and account. The text keys are
                        ' escaped, and the invoice number is written as a bare number.
                        strPesquisaReserva = strPesquisaReserva & "SELECT `numnf`,`mesano`,`zona`,`livro`,`conta`,`datares` " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & "  FROM `reserva` " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & " WHERE `numnf`    =  " & dblNumeroMulta & " " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & "   AND `mesano`   = '" & EscapaTextoSql(strFatura) & "' " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & "   AND `zona`     = '" & EscapaTextoSql(strUnidadeTarifa) & "' " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & "   AND `livro`    = '" & EscapaTextoSql(strLivro) & "' " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & "   AND `conta`    = '" & EscapaTextoSql(strConta) & "' " & vbCrLf
                        strPesquisaReserva = strPesquisaReserva & "   AND `datares` <= '" & Format(adteBase, "yyyy-MM-dd") & "' "

                        objAtualizaBancoDados.QUERY_NAME = strPesquisaReserva
                        dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        ' Any matching reservation row excludes the invoice; only when none exists
                        ' does the class threshold decide.
                        blnFound = (dt1.Rows.Count = 0)

                        If blnFound Then

                            ' The threshold is picked by the first digit of the class code, or by
                            ' the first two digits for the 64 group. The comparison is strict, and
                            ' a negative threshold always excludes. Example: class 4102 with
                            ' adblDiasCo = 30 keeps a row 31 days overdue and drops one 30 days
                            ' overdue. A class whose first character is not a digit makes CInt
                            ' raise, which ends the run in the Catch block.
                            If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) = 9 Then
                                ' Class 9101 has its own threshold (adblDiasRe); every other class
                                ' starting with 9 shares adblDiasBx.
                                If strClasse = "9101" Then
                                    blnFound = (adblDiasRe >= 0 And lngDiasInadimplencia > adblDiasRe)
                                Else
                                    blnFound = (adblDiasBx >= 0 And lngDiasInadimplencia > adblDiasBx)
                                End If
                            Else
                                ' Leading digits 0 to 3 share adblDiasIn, which also covers the
                                ' "0000" default for a null class.
                                If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) <= 3 Then
                                    blnFound = (adblDiasIn >= 0 And lngDiasInadimplencia > adblDiasIn)
                                Else
                                    If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) = 4 Then
                                        blnFound = (adblDiasCo >= 0 And lngDiasInadimplencia > adblDiasCo)
                                    Else
                                        If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) = 5 Then
                                            blnFound = (adblDiasRu >= 0 And lngDiasInadimplencia > adblDiasRu)
                                        Else
                                            If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) = 6 Then
                                                ' Classes starting with 64 use adblDiasIP; the rest
                                                ' of the 6 group use adblDiasPP.
                                                If CInt(Microsoft.VisualBasic.Left(strClasse, 2)) = 64 Then
                                                    blnFound = (adblDiasIP >= 0 And lngDiasInadimplencia > adblDiasIP)
                                                Else
                                                    blnFound = (adblDiasPP >= 0 And lngDiasInadimplencia > adblDiasPP)
                                                End If
                                            Else
                                                If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) = 7 Then
                                                    blnFound = (adblDiasSP >= 0 And lngDiasInadimplencia > adblDiasSP)
                                                Else
                                                    If CInt(Microsoft.VisualBasic.Left(strClasse, 1)) = 8 Then
                                                        blnFound = (adblDiasCP >= 0 And lngDiasInadimplencia > adblDiasCP)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If blnFound Then
                                ' The situation code must occur inside astrSituacao, and the match
                                ' is case-sensitive. With the default "LDCI", a situation "D"
                                ' passes and "X" fails.
                                blnFound = (InStr(1, astrSituacao, strSituacaoConsumidor, CompareMethod.Binary) > 0)
                            End If
                        End If
                    End If

                    If blnFound Then
                        ' These four amounts are read here but written near the end of the tuple,
                        ' after the service items are handled.
                        dblKWhDevolvidoPonta = IIf(IsDBNull(linha.Item("valor_kwh_devolvido_ponta")), 0, linha.Item("valor_kwh_devolvido_ponta"))
                        dblKWhDevolvidoForaPonta = IIf(IsDBNull(linha.Item("valor_kwh_devolvido_fora_ponta")), 0, linha.Item("valor_kwh_devolvido_fora_ponta"))
                        dblKWhUltrapassadoPonta = IIf(IsDBNull(linha.Item("valor_kwh_ultrapassado_ponta")), 0, linha.Item("valor_kwh_ultrapassado_ponta"))
                        dblKWhUltrapassadoForaPonta = IIf(IsDBNull(linha.Item("valor_kwh_ultrapassado_fora_ponta")), 0, linha.Item("valor_kwh_ultrapassado_fora_ponta"))

                        ' Flushes the pending statement before appending the next tuple once it
                        ' already holds lintMaxNumInserts tuples. lngCNT counts only the tuples in
                        ' the pending statement, so it returns to 0 after each flush.
                        If lngCNT >= lintMaxNumInserts Then
                            objExecAtualizaBancoDados.QUERY_NAME = strcommand
                            repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            lngCNT = 0
                            strcommand = ""

                        End If

                        ' The first tuple opens the INSERT, and later ones are appended as ,(...).
                        ' Because there is no column list, the order in which values are appended
                        ' below is the column order.
                        If lngCNT = 0 Then
                            strcommand = "INSERT INTO " & astrTabela & " VALUES ("
                        Else
                            strcommand = strcommand & ",("
                        End If

                        strcommand = strcommand & intTipoServico & ","

                        ' Column 2 holds the payment date when aintTipoRel is 1, and the zero date
                        ' otherwise.
                        If aintTipoRel = 1 Then
                            strcommand = strcommand & "'" & Format(datDataTarifa, "yyyy-MM-dd") & "',"
                        Else
                            strcommand = strcommand & "'0000-00-00',"
                        End If

                        ' Column 3 holds the class code as text, escaped.
                        strcommand = strcommand & "'" & EscapaTextoSql(strClasse) & "',"

                        ' For AL units, BuscaLivreEspecial supplies a suffix that is joined to the
                        ' unit code in the next column.
                        If Microsoft.VisualBasic.Left(strUnidade, 2) = "AL" Then
                            strLivreEspecial = BuscaLivreEspecial(lngACC_CHV)
                        Else
                            strLivreEspecial = ""
                        End If

                        strcommand = strcommand & "'" & EscapaTextoSql(strUnidade & strLivreEspecial) & "',"
                        ' Bank code, written quoted as an integer; a non-numeric code becomes 0.
                        strcommand = strcommand & "'" & CInt(IIf(IsNumeric(strBanco), strBanco, 0)) & "',"
                        ' The bank name comes from BuscaNMBanco and is escaped before being
                        ' quoted.
                        strcommand = strcommand & "'" & EscapaTextoSql(strNMBanco) & "',"

                        '***************************************************************************
                        dblValorTotal = 0
                        ' Billed kWh quantity. Group A adds the peak and off-peak quantities to
                        ' kwh_faturado, while other groups use kwh_faturado alone; for example,
                        ' 100 + 40 + 60 gives 200 for a group A unit.
                        If Microsoft.VisualBasic.Left(strUnidade, 1) = "A" Then
                            dblValorTotal = IIf(IsDBNull(linha.Item("kwh_faturado")), 0, linha.Item("kwh_faturado"))
                            dblKWhFatPonta = IIf(IsDBNull(linha.Item("kwh_faturado_ponta")), 0, linha.Item("kwh_faturado_ponta"))
                            dblKWhFatForaPonta = IIf(IsDBNull(linha.Item("kwh_faturado_fora_ponta")), 0, linha.Item("kwh_faturado_fora_ponta"))
                            dblValorTotal = dblValorTotal + dblKWhFatPonta + dblKWhFatForaPonta
                        Else
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("kwh_faturado")), 0, linha.Item("kwh_faturado")))
                        End If
                        ' CStr follows the current culture, so the decimal comma is swapped for
                        ' the dot SQL expects (12,5 becomes 12.5). Every numeric column below does
                        ' the same.
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","

                        '***************************************************************************

                        dblValorTotal = 0
                        ' These accumulators are reset for each row because only some branches
                        ' assign them, yet all of them are written to later columns.
                        dblKWhPonta = 0
                        dblPisReajuste = 0
                        dblValorReverso = 0
                        dblBandeiraKWh = 0
                        valorBandeiraKwhFatPonta = 0
                        valorBandeiraKwhFatForaPonta = 0

                        ' The group A energy value sums the general, peak and off-peak kWh values,
                        ' the three kW demand values and the three kW overrun values. Flag
                        ' (bandeira) amounts stay out of it and go to their own column.
                        If Microsoft.VisualBasic.Left(strUnidade, 1) = "A" Then

                            valorKwFaturadoPonta = 0
                            valorKwFaturadoForaPonta = 0

                            valorKwFaturadoPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_ponta")), 0, linha.Item("valor_kwh_faturado_ponta"))
                            valorKwFaturadoForaPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_fora_ponta")), 0, linha.Item("valor_kwh_faturado_fora_ponta"))

                            valorBandeiraKwhFatPonta = IIf(IsDBNull(linha.Item("bandeira_valor_kwh_fat_ponta")), 0, linha.Item("bandeira_valor_kwh_fat_ponta"))
                            valorBandeiraKwhFatForaPonta = IIf(IsDBNull(linha.Item("bandeira_valor_kwh_fat_fora_ponta")), 0, linha.Item("bandeira_valor_kwh_fat_fora_ponta"))

                            dblValorTotal = IIf(IsDBNull(linha.Item("vlr_kwh_faturado")), 0, linha.Item("vlr_kwh_faturado"))
                            dblBandeiraKWh = IIf(IsDBNull(linha.Item("bandeira_vlr_kwh_fat")), 0, linha.Item("bandeira_vlr_kwh_fat"))

                            dblValorTotal = dblValorTotal + valorKwFaturadoPonta
                            dblValorTotal = dblValorTotal + valorKwFaturadoForaPonta
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_kw_faturado")), 0, linha.Item("valor_kw_faturado")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_kw_faturado_ponta")), 0, linha.Item("valor_kw_faturado_ponta")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_kw_faturado_fora_ponta")), 0, linha.Item("valor_kw_faturado_fora_ponta")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_kw_ultrapassado")), 0, linha.Item("valor_kw_ultrapassado")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_kw_ultrapassagem_ponta")), 0, linha.Item("valor_kw_ultrapassagem_ponta")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_kw_ultrapassado_fora_ponta")), 0, linha.Item("valor_kw_ultrapassado_fora_ponta")))

                            ' The six reverse amounts feed the reverse column only for rows whose
                            ' micro-generation flag is 0.
                            If intMicroGeracao = 0 Then
                                dblValorReverso = IIf(IsDBNull(linha.Item("valor reverso")), 0, linha.Item("valor reverso"))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("valor reverso ban")), 0, linha.Item("valor reverso ban")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso ponta")), 0, linha.Item("reverso ponta")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso ponta bandeira")), 0, linha.Item("reverso ponta bandeira")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso fora de ponta")), 0, linha.Item("reverso fora de ponta")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso fora de ponta bandeira")), 0, linha.Item("reverso fora de ponta bandeira")))

                            End If

                        Else

                            dblReajuste = 0
                            dblIcmsReajuste = 0
                            dblCofinsReajuste = 0

                            dblKWhPonta = IIf(IsDBNull(linha.Item("vlr_kwh_faturado")), 0, linha.Item("vlr_kwh_faturado"))
                            dblBandeiraKWh = IIf(IsDBNull(linha.Item("bandeira_vlr_kwh_fat")), 0, linha.Item("bandeira_vlr_kwh_fat"))

                            ' Outside group A, rows without the micro-generation flag sum the six
                            ' reverse amounts. Flagged rows, when aintSomenteMicroGeradoras is 1,
                            ' put valor reverso plus valor reverso ban into the PIS adjustment
                            ' column instead.
                            If intMicroGeracao = 0 Then
                                dblValorReverso = IIf(IsDBNull(linha.Item("valor reverso")), 0, linha.Item("valor reverso"))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("valor reverso ban")), 0, linha.Item("valor reverso ban")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso ponta")), 0, linha.Item("reverso ponta")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso ponta bandeira")), 0, linha.Item("reverso ponta bandeira")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso fora de ponta")), 0, linha.Item("reverso fora de ponta")))
                                dblValorReverso = dblValorReverso + CDbl(IIf(IsDBNull(linha.Item("reverso fora de ponta bandeira")), 0, linha.Item("reverso fora de ponta bandeira")))

                            Else

                                If aintSomenteMicroGeradoras = 1 Then
                                    dblPisReajuste = IIf(IsDBNull(linha.Item("valor reverso")), 0, linha.Item("valor reverso"))
                                    dblPisReajuste = dblPisReajuste + CDbl(IIf(IsDBNull(linha.Item("valor reverso ban")), 0, linha.Item("valor reverso ban")))
                                End If

                            End If

                            If dblPisReajuste = 0 Then
                                If dblReajuste + dblIcmsReajuste > 0 Then
                                    dblPisReajuste = dblKWhPonta - (dblReajuste + dblIcmsReajuste)
                                    If dblKWhPonta - (dblReajuste + dblIcmsReajuste) > 0 Then
                                        dblPisReajuste += dblBandeiraKWh - dblCofinsReajuste
                                    End If
                                End If
                            End If

                            ' When aintSomenteMicroGeradoras is 0, the PIS adjustment column is
                            ' zeroed for reference periods at or above 201601. The Long is
                            ' compared with the string after it is converted to a number.
                            If aintSomenteMicroGeradoras = 0 Then
                                If lngMesAnoReferencia >= "201601" Then
                                    dblPisReajuste = 0
                                End If
                            End If

                            ' Outside group A, the energy value is vlr_kwh_faturado alone.
                            dblValorTotal = dblValorTotal + dblKWhPonta

                        End If

                        If Microsoft.VisualBasic.Left(strUnidade, 2) = "AL" Then
                            dblValorTotal = dblValorTotal + 0
                            dblValorTotal = dblValorTotal + 0
                            ' AL units subtract the provisional and realized discounts and the
                            ' returned differences, and add the charged differences. This is done
                            ' for both the value and the energy variants before the energy value
                            ' is written.
                            dblValorTotal = dblValorTotal - CDbl(IIf(IsDBNull(linha.Item("valor_desconto_provisorio")), 0, linha.Item("valor_desconto_provisorio")))
                            dblValorTotal = dblValorTotal - CDbl(IIf(IsDBNull(linha.Item("valor_desconto_realizado")), 0, linha.Item("valor_desconto_realizado")))
                            dblValorTotal = dblValorTotal - CDbl(IIf(IsDBNull(linha.Item("valor_devolucao_diferenca_ccee")), 0, linha.Item("valor_devolucao_diferenca_ccee")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_cobranca_diferenca_ccee")), 0, linha.Item("valor_cobranca_diferenca_ccee")))
                            dblValorTotal = dblValorTotal - CDbl(IIf(IsDBNull(linha.Item("valor_energia_desconto_provisorio")), 0, linha.Item("valor_energia_desconto_provisorio")))
                            dblValorTotal = dblValorTotal - CDbl(IIf(IsDBNull(linha.Item("valor_energia_desconto_realizado")), 0, linha.Item("valor_energia_desconto_realizado")))
                            dblValorTotal = dblValorTotal - CDbl(IIf(IsDBNull(linha.Item("valor_energia_devolucao_diferenca_ccee")), 0, linha.Item("valor_energia_devolucao_diferenca_ccee")))
                            dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_energia_cobranca_diferenca_ccee")), 0, linha.Item("valor_energia_cobranca_diferenca_ccee")))
                        End If
                        If Microsoft.VisualBasic.Left(strUnidade, 2) = "AV" Then
                            dblValorTotal = dblValorTotal + 0
                        End If
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        ' Flag column. For group A it holds the peak, off-peak and general flag
                        ' amounts; other groups write only bandeira_vlr_kwh_fat, since the peak
                        ' and off-peak parts were reset to 0 above.
                        strcommand = strcommand & " " & Replace(CStr(valorBandeiraKwhFatPonta + valorBandeiraKwhFatForaPonta + dblBandeiraKWh), ",", ".") & ","

                        dblValorTotal = 0
                        ' The ICMS column is the sum of the two ICMS fields.
                        dblValorTotal = IIf(IsDBNull(linha.Item("valor_icms")), 0, linha.Item("valor_icms"))
                        dblValorTotal = dblValorTotal + CDbl(IIf(IsDBNull(linha.Item("valor_icms_2")), 0, linha.Item("valor_icms_2")))

                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","

                        dblValorTotal = 0
                        ' Reactive column. Every group gets the demand reactive value and the peak
                        ' and off-peak consumption and demand reactive values.
                        ' valor_consumo_reativo is added once, and only for groups whose first
                        ' letter is A or B.
                        If Microsoft.VisualBasic.Left(strUnidade, 1) = "A" Then dblValorTotal = IIf(IsDBNull(linha.Item("valor_consumo_reativo")), 0, linha.Item("valor_consumo_reativo"))
                        dblValorTotal = dblValorTotal + IIf(IsDBNull(linha.Item("valor_demanda_reativo")), 0, linha.Item("valor_demanda_reativo"))
                        dblValorTotal = dblValorTotal + IIf(IsDBNull(linha.Item("valor_consumo_reativo_ponta")), 0, linha.Item("valor_consumo_reativo_ponta"))
                        dblValorTotal = dblValorTotal + IIf(IsDBNull(linha.Item("valor_consumo_reativo_fora_ponta")), 0, linha.Item("valor_consumo_reativo_fora_ponta"))
                        dblValorTotal = dblValorTotal + IIf(IsDBNull(linha.Item("valor_demanda_reativo_ponta")), 0, linha.Item("valor_demanda_reativo_ponta"))
                        dblValorTotal = dblValorTotal + IIf(IsDBNull(linha.Item("valor_demanda_reativo_fora_ponta")), 0, linha.Item("valor_demanda_reativo_fora_ponta"))
                        dblValorTotal = dblValorTotal + 0

                        If Microsoft.VisualBasic.Left(strUnidade, 1) = "B" Then
                            dblValorTotal = dblValorTotal + IIf(IsDBNull(linha.Item("valor_consumo_reativo")), 0, linha.Item("valor_consumo_reativo"))
                        End If
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","

                        '****************************************************************
                        dblValorTotal = 0
                        ' The CIP, subsidy and ECE columns follow, then two columns always written
                        ' as 0.
                        dblValorTotal = IIf(IsDBNull(linha.Item("valor_cip")), 0, linha.Item("valor_cip"))
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        dblValorTotal = 0
                        dblValorTotal = IIf(IsDBNull(linha.Item("valor_subvencao")), 0, linha.Item("valor_subvencao"))
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        dblValorTotal = 0
                        dblValorTotal = IIf(IsDBNull(linha.Item("valor_ece")), 0, linha.Item("valor_ece"))
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        dblValorTotal = 0

                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        dblValorTotal = 0

                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","

                        '****************************************************************
                        dblValorTotal = 0
                        ' The PIS and COFINS columns follow, then another column always written as
                        ' 0.
                        dblValorTotal = IIf(IsDBNull(linha.Item("valor_pis")), 0, linha.Item("valor_pis"))
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        dblValorTotal = 0
                        dblValorTotal = IIf(IsDBNull(linha.Item("valor_cofins")), 0, linha.Item("valor_cofins"))
                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","
                        dblValorTotal = 0

                        strcommand = strcommand & " " & Replace(CStr(dblValorTotal), ",", ".") & ","

                        dblEncargos = 0
                        ' Charges and debit notes both include receitas_financeiras and
                        ' valor_encargo_uso_sis_trans, and the column written later is charges +
                        ' must - debit notes, so those two cancel. Example: financial charges 10,
                        ' sundry 5, receitas 3, usage 2, must 8, must discount 1 and devolution 4
                        ' give 20 + 8 - 10 = 18.
                        dblEncargos = IIf(IsDBNull(linha.Item("valor_encargos_financeiros")), 0, linha.Item("valor_encargos_financeiros")) + IIf(IsDBNull(linha.Item("valor_diversos")), 0, linha.Item("valor_diversos")) + IIf(IsDBNull(linha.Item("receitas_financeiras")), 0, linha.Item("receitas_financeiras")) + IIf(IsDBNull(linha.Item("valor_encargo_uso_sis_trans")), 0, linha.Item("valor_encargo_uso_sis_trans"))
                        If dblEncargos > 0 Then
                            blnAchou = True
                        End If
                        dblTaxados = 0
                        dblTaxados = IIf(IsDBNull(linha.Item("valor_taxados")), 0, linha.Item("valor_taxados"))
                        If dblTaxados > 0 Then
                            blnAchou = True
                        End If
                        dblConvenios = 0
                        dblConvenios = IIf(IsDBNull(linha.Item("valor_convenios")), 0, linha.Item("valor_convenios"))
                        If dblConvenios > 0 Then
                            blnAchou = True
                        End If
                        dblNotasDebito = 0
                        dblNotasDebito = IIf(IsDBNull(linha.Item("receitas_financeiras")), 0, linha.Item("receitas_financeiras")) + IIf(IsDBNull(linha.Item("desconto_must")), 0, linha.Item("desconto_must")) + IIf(IsDBNull(linha.Item("valor_encargo_uso_sis_trans")), 0, linha.Item("valor_encargo_uso_sis_trans")) + IIf(IsDBNull(linha.Item("valor_devolucao")), 0, linha.Item("valor_devolucao"))
                        If dblNotasDebito > 0 Then
                            blnAchou = True
                        End If
                        dblRetencao = 0
                        dblRetencao = IIf(IsDBNull(linha.Item("valor_retencao")), 0, linha.Item("valor_retencao"))
                        If dblRetencao > 0 Then
                            blnAchou = True
                        End If
                        dblMust = 0
                        dblMust = IIf(IsDBNull(linha.Item("valor_must")), 0, linha.Item("valor_must"))
                        If dblMust > 0 Then
                            blnAchou = True
                        End If
                        ' The three ST tax amounts are written as separate columns after the
                        ' service items.
                        dblValICMSST = 0
                        dblValICMSST = IIf(IsDBNull(linha.Item("icms_st")), 0, linha.Item("icms_st"))
                        If dblValICMSST > 0 Then
                            blnAchou = True
                        End If
                        dblValPISST = 0
                        dblValPISST = IIf(IsDBNull(linha.Item("pis_st")), 0, linha.Item("pis_st"))
                        If dblValPISST > 0 Then
                            blnAchou = True
                        End If
                        dblValCOFINSST = 0
                        dblValCOFINSST = IIf(IsDBNull(linha.Item("cofins_st")), 0, linha.Item("cofins_st"))
                        If dblValCOFINSST > 0 Then
                            blnAchou = True
                        End If

                        If CDbl(strClasse) = 5201 Then

                            dblValKWhFatPonta = 0
                            dblValKWhFatPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_ponta")), 0, linha.Item("valor_kwh_faturado_ponta"))
                            If dblValKWhFatPonta > 0 Then
                                blnAchou = True
                            End If

                            dblValKWhFatForaPonta = 0
                            dblValKWhFatForaPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_fora_ponta")), 0, linha.Item("valor_kwh_faturado_fora_ponta"))
                            If dblValKWhFatForaPonta > 0 Then
                                blnAchou = True
                            End If

                            dblValKWFatPonta = 0
                            dblValKWFatPonta = IIf(IsDBNull(linha.Item("valor_kw_faturado_ponta")), 0, linha.Item("valor_kw_faturado_ponta"))
                            If dblValKWFatPonta > 0 Then
                                blnAchou = True
                            End If

                            dblValKWFatForaPonta = 0
                            dblValKWFatForaPonta = IIf(IsDBNull(linha.Item("valor_kw_faturado_fora_ponta")), 0, linha.Item("valor_kw_faturado_fora_ponta"))
                            If dblValKWFatForaPonta > 0 Then
                                blnAchou = True
                            End If

                            dblValPIS = 0
                            dblValPIS = IIf(IsDBNull(linha.Item("valor_pis")), 0, linha.Item("valor_pis"))
                            If dblValPIS > 0 Then
                                blnAchou = True
                            End If

                            dblValCOFINS = 0
                            dblValCOFINS = IIf(IsDBNull(linha.Item("valor_cofins")), 0, linha.Item("valor_cofins"))
                            If dblValCOFINS > 0 Then
                                blnAchou = True
                            End If

                        End If

                        'inclusão de itens de serviço 19/08/2011
                        Dim arrlista
                        ' itensserv holds items separated by ";", each "code?value", where the
                        ' value may be followed by "$" and further text. The loop stops at UBound
                        ' - 1, so the segment after the last ";" is never read: "X?1,5;Y?2;"
                        ' yields two items, while "X?1,5;Y?2" yields only X.
                        arrlista = Split(strListaSevicos, ";")

                        For I As Integer = 0 To UBound(arrlista) - 1
                            ' blnAchou is reset for each item, so only the code rules below decide
                            ' whether that item is written.
                            blnAchou = False
                            Dim arrPrdServico
                            Dim intPosValor As Long
                            Dim strValor As String
                            ' An item without "?" has no element 1 and raises, which ends the run
                            ' in the Catch block.
                            arrPrdServico = Split(arrlista(I), "?")
                            CodServ = arrPrdServico(0)
                            ' The value is the text before the first "$", if there is one. Commas
                            ' become dots for the IsNumeric test, and non-numeric text becomes 0.
                            ' Dots then go back to commas before the implicit conversion to
                            ' Double, which reads the text in the current culture.
                            intPosValor = InStr(1, arrPrdServico(1), "$")
                            If intPosValor > 0 Then
                                strValor = Mid(arrPrdServico(1), 1, InStr(1, arrPrdServico(1), "$") - 1)
                                strValor = strValor.Replace(",", ".")
                                dblValorServico = Replace(IIf(IsNumeric(strValor), strValor, 0), ".", ",")
                            Else
                                strValor = arrPrdServico(1)
                                strValor = strValor.Replace(",", ".")
                                dblValorServico = Replace(IIf(IsNumeric(strValor), strValor, 0), ".", ",")
                            End If

                            'caso o valor do item de serviço seja negativo, e diferente de defensoria (9080)
                            'o mesmo sera apresentado em modulo positivo no cliente
                            If dblValorServico < 0 And Mid(CodServ, 1, 4) <> "9080" And strUnidade <> "AX" Then
                                ' AX units keep their negative values, just as the 9080 items do.
                                dblValorServico = dblValorServico * -1
                            End If

                            ' An item is written only when its code matches one of the tests
                            ' below; the prefix tests look at the first four characters.
                            If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
                                blnAchou = True
                            End If

                            If CodServ = "0302020032" Then
                                blnAchou = True
                            End If

                            '<partilhas de Defesoria
                            If Mid(CodServ, 1, 4) = "9080" Then
                                blnAchou = True
                            End If
                            '>

                            '<serviço Iluminação Pública
                            If Mid(CodServ, 1, 4) = "9030" And CodServ <> "90303" And CodServ <> "90304" Then
                                ' Codes 90303 and 90304 are the only 9030 codes left out.
                                blnAchou = True
                            End If
                            '>

                            If Mid(CodServ, 1, 4) = "9070" And CodServ <> "9070000088" Then
                                ' Together with the next test, every 9070 code is written,
                                ' including 9070000088.
                                blnAchou = True
                            End If

                            If CodServ = "9070000088" Or Mid(CodServ, 1, 4) = "9090" Then
                                blnAchou = True
                            End If

                            If CodServ = "0302020051" Or CodServ = "0302020052" Or _
                               CodServ = "0302020053" Or CodServ = "0302020054" Or _
                               CodServ = "0302020055" Or CodServ = "0302020056" Or _
                               CodServ = "0302020057" Or CodServ = "0302020058" Then
                                ' Within 0302020051 to 0302020058, every code not ending in 4 or 8
                                ' is forced negative, and negatives were already made positive
                                ' above. So 0302020051 with 25 or -25 is written as -25, while
                                ' 0302020054 with -25 is written as 25.
                                If CDbl(Microsoft.VisualBasic.Right(CodServ, 1)) <> 4 And CDbl(Microsoft.VisualBasic.Right(CodServ, 1)) <> 8 Then
                                    If dblValorServico > 0 Then
                                        dblValorServico = dblValorServico * -1
                                    End If
                                End If
                                blnAchou = True
                            End If

                            If CodServ = "0602020001" Or _
                                CodServ = "0602020002" Or _
                                CodServ = "0602020003" Then

                                blnAchou = True

                            End If

                            ' For class 5201, every service item is written whatever its code.
                            If CDbl(strClasse) = 5201 Then
                                blnAchou = True
                            End If

                            If blnAchou Then
                                ' Each selected item is inserted at once with its own statement:
                                ' type, the same date rule as the main row, code and value. It
                                ' therefore reaches the _itens table before the batch holding its
                                ' invoice row is executed.
                                strcommand2 = "INSERT INTO " & astrTabela & "_itens VALUES ( "
                                strcommand2 = strcommand2 & intTipoServico & ","

                                If aintTipoRel = 1 Then
                                    strcommand2 = strcommand2 & "'" & VB6.Format(datDataTarifa, "yyyy-MM-dd") & "',"
                                Else
                                    strcommand2 = strcommand2 & "'0000-00-00',"
                                End If

                                strcommand2 = strcommand2 & "'" & EscapaTextoSql(CStr(CodServ)) & "'," & Replace(CStr(dblValorServico), ",", ".") & ")"

                                objExecAtualizaBancoDados.QUERY_NAME = strcommand2
                                repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            End If
                        Next

                        ' These columns close the tuple: taxed, combined charges, agreements,
                        ' retention, returned and exceeded kWh amounts, the three ST taxes, PIS
                        ' adjustment, reverse and net value.
                        strcommand = strcommand & " " & Replace(CStr(dblTaxados), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblEncargos + dblMust - dblNotasDebito), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblConvenios), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblRetencao), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblKWhDevolvidoPonta), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblKWhDevolvidoForaPonta), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblKWhUltrapassadoPonta), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblKWhUltrapassadoForaPonta), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblValICMSST), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblValPISST), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblValCOFINSST), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblPisReajuste), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblValorReverso), ",", ".") & ","
                        strcommand = strcommand & " " & Replace(CStr(dblValorLiquido), ",", ".") & ")"
                        ' The tuple is counted only once it is complete, so the flush test at the
                        ' top of the next kept row always sees whole tuples.
                        lngCNT = lngCNT + 1
                    End If

                    ' Advances the progress bar by one for every row read, kept or not.
                    BarraProgresso(aProgressBar, alblPerc, alblInfo, 1, 0, "")
                Next

                ' Executes the last partial batch; strcommand is still blank when no row was kept.
                If Trim(strcommand) <> "" Then

                    objExecAtualizaBancoDados.QUERY_NAME = strcommand
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
            Else
                ' With no rows, the user is told, LigDes(True) is called and focus returns to the
                ' date picker, while bValida stays False.
                MsgBox("Não existem faturas no mês/ano selecionado!", vbInformation, "Mensagem do Sistema")
                LigDes(True)
                dtpBase.Focus()
            End If
        Catch ex As Exception
            ' Any error ends the run with a message. Batches and item rows already executed stay
            ' in the tables, and the pending batch is not run.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelatorioPaisagemMontaTabela" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes, then single quotes,
    ''' so a'b\c becomes a''b\\c. Nothing is returned as a zero-length string, so callers always get
    ''' a usable value.
    ''' </summary>
    Private Function EscapaTextoSql(ByVal astrValor As String) As String
        If astrValor Is Nothing Then Return ""
        Return astrValor.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
