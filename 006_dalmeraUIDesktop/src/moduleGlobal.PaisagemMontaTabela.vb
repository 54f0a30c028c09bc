' Fills a report table named by astrTabela, plus its "_itens" companion, from the invoice rows
' returned by NFQuery.SelectOthersTables_9. That query is filtered by period, reserve flag and
' micro-generation options. Each row may first pass an overdue-days and reserve check when ablnPdd
' is set. Its item string is then summed through BuscaVlrItem into header columns and appended as
' one tuple of a multi-row INSERT that is flushed every 300 tuples and once at the end. While
' walking the same item string with BuscaCodItem, selected item codes are also written one by one
' into the "_itens" table.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Module moduleGlobal

    ''' <summary>
    ''' aintTipoRel 1 writes the payment date into both tables, any other value writes the literal
    ''' '0000-00-00'. adteIni and aDdteFim bound the query. adteBase is the reference date for
    ''' overdue days and the reserve lookup. The adblDias* thresholds apply per class prefix only
    ''' when ablnPdd is True. astrSituacao is the set of letters strUf must belong to.
    ''' </summary>
    Public Sub RelatorioPaisagemMontaTabela(ByVal aintTipoRel As Short, ByRef astrTabela As String, ByRef aProgressBar As System.Windows.Forms.ProgressBar, ByRef alblInfo As Label, ByRef alblPerc As Label, Optional ByVal adteBase As Date = #12:00:00 AM#, Optional ByVal adteFim As Date = #12:00:00 AM#, Optional ByVal ablnPdd As Boolean = False, Optional ByVal adblDiasRe As Double = 0, Optional ByVal adblDiasBx As Double = 0, Optional ByVal adblDiasRu As Double = 0, Optional ByVal adblDiasIn As Double = 0, Optional ByVal adblDiasCo As Double = 0, Optional ByVal adblDiasPP As Double = 0, Optional ByVal adblDiasIP As Double = 0, Optional ByVal adblDiasSP As Double = 0, Optional ByVal adblDiasCP As Double = 0, Optional ByVal astrSituacao As String = "LDCI", Optional ByVal aintSomenteMicroGeradoras As Short = 0, Optional ByVal adteIni As Date = #12:00:00 AM#, Optional ByVal aDdteFim As Date = #12:00:00 AM#, Optional ByVal ablnReserva As Boolean = False, Optional ByVal ablnSomenteMicroGeradoras As Boolean = False, Optional ByVal ablnSomenteMicroGeradorasSefaz As Boolean = False, Optional ByVal ablnSomenteMicroGeradorasNaoSefaz As Boolean = False)
        Dim absAtuBanco As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim abc As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()

        Dim absAtuBancoExec As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim abcexec As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()

        Dim sqlRs1 As DataTable

        ' Holds one single-row INSERT into the "_itens" table, rebuilt and executed for each
        ' flagged item.
        Dim sqlStmFicha As String
        ' Accumulates the batched multi-row INSERT into astrTabela, one parenthesised tuple per
        ' qualifying row.
        Dim sqlStmFichaItens As String
        ' Counts the tuples currently held in sqlStmFichaItens; drives the 300-tuple flush and the
        ' final flush.
        Dim intPosItens As Integer
        Dim blnDataOK As Boolean
        Dim blnLista As Boolean
        Dim sqlTipo As Short
        Dim dblCons As Double
        Dim preNumdoc As String
        Dim dblVlrHdr115, dblVlrHdr116, dblVlrHdr117, dblVlrHdr118 As Double
        Dim sValor140 As Double, sValor150 As Double, sValor260 As Double
        Dim dblVlrCons As Double, VlrAmpliacao As Double
        Dim dblVlrLiq As Double
        Dim dblVlrItem2310, dblVlrItem23102 As Double
        Dim sVlrFixoHdr201, sVlrFixoHdr301 As Double
        Dim dblVlrHdr11073, dblVlrHdr11072 As Double
        Dim dblVlrHdr113, dblVlrHdr114, dblVlrHdr11071, dblVlrFicms401 As Double
        Dim dblVlrImposto10101, dblVlrImposto10102, dblVlrImposto10104 As Double
        Dim dblVlrHdr219011, dblVlrHdr219012, dblVlrImposto200011 As Double
        Dim dblVlr9080, dblVlr9040, dblVlr9030, dblVlr9070, dblVlr9090, dblVlr0302020032 As Double
        Dim sValorItem As Double
        Dim dblVlrHdr30208 As Double, dblVlrHdr30209 As Double, dblVlrhdr302010 As Double, dblVlrHdr302011 As Double
        Dim dblRecNumNf As Double
        Dim strMesAno As String
        Dim intMesAnoRef As Integer
        Dim strUf As String
        Dim xsNomeConsumidor As String
        Dim ex_Conta, ex_Livro, ex_Zona As String
        Dim intNumCadUc As Integer
        Dim sqlCons As String
        Dim dteData As Date
        Dim dteDataVenc As Date
        Dim strClasse As String
        Dim strCodigoSt As String
        Dim iDiasDifVenc As Integer
        Dim strAlumAP As String
        Dim sqlDataST As Date
        Dim sqlFlgST As String
        Dim strIdBanco, strSefaz As String
        Dim dblVlr0602020001, dblVlr0602020002, dblVlr0602020003 As Double
        Dim dblVlr0302020010, dblVlr0302020011, dblVlr0302020021, dblVlr0302020023 As Double
        Dim dblVlr0302020029 As Double, dblVlr0302020030 As Double
        Dim intConvSefaz As Short
        Dim dblAtual As Double
        Dim sqlRs As Object
        Dim sqlRsPdd As Object
        Dim sqlMesAno As String

        ' NF only carries the filter values for SelectOthersTables_9; the returned rows are
        ' separate entidadeNf instances.
        Dim NF As entidadeNf = New entidadeNf()
        Dim NFQuery As repositorioNf = New repositorioNf()

        ' The TABLE property of both temp entities carries a table name for Execute_1 and Execute,
        ' but a complete SQL statement for Execute_2, so its meaning depends on which call
        ' follows.
        Dim tempRecbtosItens As entidadeTempRecbtosItens = New entidadeTempRecbtosItens()
        Dim absQueryTempRecbtosItens As repositorioTempRecbtosItens = New repositorioTempRecbtosItens()

        Dim tempRecbtos As entidadeTempRecbtos = New entidadeTempRecbtos()
        Dim absQueryTempRecbtos As repositorioTempRecbtos = New repositorioTempRecbtos()

        Dim recpdd As entidadeReserva = New entidadeReserva()
        Dim absRecpdd As repositorioReserva = New repositorioReserva()

        Try
            intPosItens = 0

            alblInfo.Text = " Preparando as tabelas auxiliares..."
            alblInfo.Refresh()

            ' Captured once, so every row with a null payment or due date falls back to the same
            ' moment rather than to slightly different times during a long run.
            dblAtual = Date.Now.ToOADate()

            ' blnDataOK only changes inside the ablnPdd branch, so when ablnPdd is False it stays
            ' True and every returned row is written.
            blnDataOK = True

            ' Both tables are passed through Execute_1 and then Execute before any INSERT runs;
            ' the statements built later assume the tables exist with their expected column order.
            tempRecbtos.TABLE = astrTabela
            tempRecbtosItens.TABLE = astrTabela & "_itens"
            absQueryTempRecbtos.Execute_1(tempRecbtos)
            absQueryTempRecbtosItens.Execute_1(tempRecbtosItens)

            tempRecbtos.TABLE = astrTabela
            absQueryTempRecbtos.Execute(tempRecbtos)

            tempRecbtosItens.TABLE = astrTabela & "_itens"
            absQueryTempRecbtosItens.Execute(tempRecbtosItens)

            sqlMesAno = ""

            ' Only the status flag differs between the two branches: "P" without reserve, "R" with
            ' reserve. The period is the same, formatted with the VB6 Support.Format pattern.
            If ablnReserva = False Then
                NF.FLGST = "P"
                NF.DATAINICIAL = Support.Format(adteIni, "YYYY-MM-DD")
                NF.DATAFINAL = Support.Format(aDdteFim, "YYYY-MM-DD")
            Else
                NF.FLGST = "R"
                NF.DATAINICIAL = Support.Format(adteIni, "YYYY-MM-DD")
                NF.DATAFINAL = Support.Format(aDdteFim, "YYYY-MM-DD")
            End If

            ' Micro-generation filter: when requested, both generation flags are 1. The SEFAZ
            ' agreement flag is 1 if ablnSomenteMicroGeradorasSefaz is set, else 0 if
            ' ablnSomenteMicroGeradorasNaoSefaz is set, and is left untouched if neither is set.
            ' When both are True, the Sefaz option wins.
            If ablnSomenteMicroGeradoras = True Then
                NF.MICRO_GERACAO = 1
                NF.MICRO_GERACAO_DISTRIBUIDA = 1
                If ablnSomenteMicroGeradorasSefaz = True Then
                    NF.MICRO_GERACAO_CONVENIO_SEFAZ = 1
                ElseIf ablnSomenteMicroGeradorasNaoSefaz = True Then
                    NF.MICRO_GERACAO_CONVENIO_SEFAZ = 0
                End If
            Else
                NF.MICRO_GERACAO = 0
                NF.MICRO_GERACAO_DISTRIBUIDA = 0
            End If

            ' sqlRs is declared As Object, so Count and the For Each enumeration below are
            ' late-bound.
            sqlRs = NFQuery.SelectOthersTables_9(NF)

            ' With no rows, the tables stay as prepared above and nothing is inserted.
            If sqlRs.Count > 0 Then
                ' Initialises the bar with the total row count; each iteration later advances it
                ' by one.
                BarraProgresso(aProgressBar, alblPerc, alblInfo, 0, sqlRs.Count, "")

                For Each itens As entidadeNf In sqlRs

                    ' Every nullable field is defaulted with IIf, which evaluates both branches,
                    ' so the property is read even when it is DBNull.
                    dblRecNumNf = IIf(IsDBNull(itens.NUMNF), 0, itens.NUMNF)

                    strMesAno = Trim(IIf(IsDBNull(itens.MESANO), "", itens.MESANO))
                    intMesAnoRef = IIf(IsDBNull(itens.MESANO_REF), 0, itens.MESANO_REF)

                    ex_Zona = Trim(IIf(IsDBNull(itens.ZONA), "", itens.ZONA))
                    ex_Livro = Trim(IIf(IsDBNull(itens.LIVRO), "", itens.LIVRO))
                    ex_Conta = Trim(IIf(IsDBNull(itens.CONTA), "", itens.CONTA))
                    intNumCadUc = IIf(IsDBNull(itens.UNID_ID), 0, itens.UNID_ID)
                    sqlCons = CInt(IIf(IsDBNull(itens.CONS_ID), 0, itens.CONS_ID))

                    ' Null dates fall back to the run start time captured in dblAtual, so a
                    ' missing due date yields zero overdue days when adteBase is that same day.
                    dteData = IIf(IsDBNull(itens.DATAPAG), Date.FromOADate(dblAtual), itens.DATAPAG)
                    dteDataVenc = IIf(IsDBNull(itens.DATAVENC), Date.FromOADate(dblAtual), itens.DATAVENC)

                    ' A null class becomes "0000", whose first digit 0 falls into the "<= 3"
                    ' threshold branch of the overdue check.
                    strClasse = Trim(IIf(IsDBNull(itens.CODCLAS), "0000", itens.CODCLAS))

                    ' Takes characters 3 and 4 of the trimmed TA value, upper-cased, so "12al"
                    ' gives "AL" and a null TA gives "I0" from the default "00I0". The later "A",
                    ' "AL", "AV", "AX" and "B" tests all work on this two-character code.
                    strCodigoSt = UCase(Mid(Trim(IIf(IsDBNull(itens.TA), "00I0", itens.TA)), 3, 2))

                    sqlFlgST = Trim(IIf(IsDBNull(itens.FLGST), "", itens.FLGST))
                    sqlDataST = IIf(IsDBNull(itens.DATAST), "1900-01-01", itens.DATAST)

                    intConvSefaz = IIf(IsDBNull(itens.MICRO_GERACAO_CONVENIO_SEFAZ), 0, itens.MICRO_GERACAO_CONVENIO_SEFAZ)
                    ' Defaults to "000" when null; the name looked up by BuscaNMBanco goes into
                    ' the header row as text.
                    strIdBanco = Trim(IIf(IsDBNull(itens.BANARREC), "000", itens.BANARREC))
                    strSefaz = BuscaNMBanco(strIdBanco, "")

                    preNumdoc = Trim(IIf(IsDBNull(itens.ITENSSERV), "", itens.ITENSSERV))
                    dblCons = IIf(IsDBNull(itens.CADERNO), 0, itens.CADERNO)
                    ' sqlTipo is the first column of both tables: 2 when CADERNO is positive,
                    ' otherwise 1.
                    sqlTipo = IIf(dblCons > 0, 2, 1)

                    ' A null or zero net value falls back to the total value, so the last header
                    ' column is never zero while VALORTOT is nonzero.
                    dblVlrLiq = IIf(IsDBNull(itens.VALORLIQ), 0, itens.VALORLIQ)
                    If dblVlrLiq = 0 Then dblVlrLiq = IIf(IsDBNull(itens.VALORTOT), 0, itens.VALORTOT)

                    If ablnPdd Then

                        ' strUf is not assigned anywhere else in this method, and the situation
                        ' check below reads it after this call.
                        xsNomeConsumidor = RetornaNomeConsumidor(ex_Zona, ex_Livro, ex_Conta, intNumCadUc, sqlCons, strCodigoSt, strUf)

                        ' Days from due date to the base date. For example, due on the 10th with a
                        ' base date of the 25th of the same month gives 15; a due date after the
                        ' base date gives a negative count.
                        iDiasDifVenc = DateDiff(DateInterval.Day, dteDataVenc, adteBase)
                        recpdd.NUMNF = dblRecNumNf
                        recpdd.MESANO = strMesAno
                        recpdd.ZONA = ex_Zona
                        recpdd.LIVRO = ex_Livro
                        recpdd.CONTA = ex_Conta
                        recpdd.DATARES = Support.Format(adteBase, "yyyy-MM-dd")
                        ' The row is only kept if a reserve record exists for this invoice number,
                        ' month, zone, book and account on the base date. Otherwise blnDataOK
                        ' becomes False and the row is skipped.
                        sqlRsPdd = absRecpdd.Select(recpdd)

                        If sqlRsPdd.Count > 0 Then
                            blnDataOK = True
                        Else
                            blnDataOK = False
                        End If

                        If blnDataOK Then

                            ' The first digit of the class picks the threshold: "9101" uses
                            ' adblDiasRe, other 9s adblDiasBx, 0 to 3 adblDiasIn, 4 adblDiasCo, 5
                            ' adblDiasRu, 6 adblDiasIP when the prefix is 64 and adblDiasPP
                            ' otherwise, 7 adblDiasSP, 8 adblDiasCP. A negative threshold excludes
                            ' the row. The comparison is strict: with 90 days configured, 91
                            ' overdue days pass and 90 do not.
                            If CShort(Left(strClasse, 1)) = 9 Then
                                If strClasse = "9101" Then
                                    blnDataOK = adblDiasRe >= 0 And iDiasDifVenc > adblDiasRe
                                Else
                                    blnDataOK = adblDiasBx >= 0 And iDiasDifVenc > adblDiasBx
                                End If
                            ElseIf CShort(Left(strClasse, 1)) <= 3 Then
                                blnDataOK = adblDiasIn >= 0 And iDiasDifVenc > adblDiasIn
                            ElseIf CShort(Left(strClasse, 1)) = 4 Then
                                blnDataOK = adblDiasCo >= 0 And iDiasDifVenc > adblDiasCo
                            ElseIf CShort(Left(strClasse, 1)) = 5 Then
                                blnDataOK = adblDiasRu >= 0 And iDiasDifVenc > adblDiasRu
                            ElseIf CShort(Left(strClasse, 1)) = 6 Then
                                If CShort(Left(strClasse, 2)) = 64 Then
                                    blnDataOK = adblDiasIP >= 0 And iDiasDifVenc > adblDiasIP
                                Else
                                    blnDataOK = adblDiasPP >= 0 And iDiasDifVenc > adblDiasPP
                                End If
                            ElseIf CShort(Left(strClasse, 1)) = 7 Then
                                blnDataOK = adblDiasSP >= 0 And iDiasDifVenc > adblDiasSP
                            ElseIf CShort(Left(strClasse, 1)) = 8 Then
                                blnDataOK = adblDiasCP >= 0 And iDiasDifVenc > adblDiasCP
                            End If
                            If blnDataOK Then
                                ' The row's situation letter must appear in astrSituacao, whose
                                ' default is "LDCI".
                                blnDataOK = InStr(1, astrSituacao, strUf) > 0
                            End If
                        End If

                    End If

                    If blnDataOK Then

                        ' These four values are fetched before batching and written near the end
                        ' of the tuple, after the 9090 column.
                        dblVlrHdr30208 = BuscaVlrItem(preNumdoc, "0302020041")
                        dblVlrHdr30209 = BuscaVlrItem(preNumdoc, "0302020042")
                        dblVlrhdr302010 = BuscaVlrItem(preNumdoc, "0302020043")
                        dblVlrHdr302011 = BuscaVlrItem(preNumdoc, "0302020044")

                        ' The flush runs at the start of the next qualifying row, so a batch never
                        ' holds more than 300 tuples. After it, the counter and the statement text
                        ' are reset so a new INSERT header is started.
                        If intPosItens >= 300 Then

                            tempRecbtos.TABLE = sqlStmFichaItens
                            absQueryTempRecbtos.Execute_2(tempRecbtos)

                            intPosItens = 0
                            sqlStmFichaItens = ""
                        End If
                        ' The first tuple of a batch opens the INSERT; later ones are appended
                        ' after a comma, building a single multi-row VALUES list.
                        If intPosItens = 0 Then
                            sqlStmFichaItens = "INSERT INTO " & astrTabela & " VALUES ("
                        Else
                            sqlStmFichaItens = sqlStmFichaItens & "," & "("
                        End If

                        ' No column list is given, so the order appended from here must match the
                        ' table: tipo, date, class, code plus suffix, bank id, bank name, then the
                        ' numeric columns in the sequence that follows.
                        sqlStmFichaItens = sqlStmFichaItens & sqlTipo & ","

                        If aintTipoRel = 1 Then
                            sqlStmFichaItens = sqlStmFichaItens & "'" & Support.Format(dteData, "yyyy-MM-dd") & "',"
                        Else
                            sqlStmFichaItens = sqlStmFichaItens & "'" & "0000-00-00" & "',"
                        End If

                        sqlStmFichaItens = sqlStmFichaItens & "'" & strClasse & "',"

                        ' Only "AL" codes get the extra suffix from BuscaLivreEspecial,
                        ' concatenated directly onto the two-letter code.
                        If Left(strCodigoSt, 2) = "AL" Then
                            strAlumAP = BuscaLivreEspecial(intNumCadUc)
                        Else
                            strAlumAP = ""
                        End If

                        sqlStmFichaItens = sqlStmFichaItens & "'" & strCodigoSt & strAlumAP & "',"

                        ' A non-numeric bank id is written as '0'. A numeric one loses its leading
                        ' zeros through CShort, so "001" is written as '1'.
                        sqlStmFichaItens = sqlStmFichaItens & "'" & CShort(IIf(IsNumeric(strIdBanco), strIdBanco, 0)) & "',"
                        sqlStmFichaItens = sqlStmFichaItens & "'" & strSefaz & "',"

                        ' For "A" codes this column sums item 0302010009 with the pairs
                        ' 0302010010/0302010060 and 0302010011/0302010061. Other codes use the
                        ' four nine-digit items instead.
                        dblVlrHdr115 = 0

                        If Left(strCodigoSt, 1) = "A" Then

                            dblVlrHdr115 = BuscaVlrItem(preNumdoc, "0302010009")
                            dblVlrItem2310 = BuscaVlrItem(preNumdoc, "0302010010") + BuscaVlrItem(preNumdoc, "0302010060") ' Licença e Autorisação
                            dblVlrItem23102 = BuscaVlrItem(preNumdoc, "0302010011") + BuscaVlrItem(preNumdoc, "0302010061") ' Licença e Autorisação
                            dblVlrHdr115 = dblVlrHdr115 + dblVlrItem2310 + dblVlrItem23102

                        Else
                            dblVlrHdr115 = dblVlrHdr115 + BuscaVlrItem(preNumdoc, "030201009") + BuscaVlrItem(preNumdoc, "030201019") + BuscaVlrItem(preNumdoc, "030201029") + BuscaVlrItem(preNumdoc, "030201039")
                        End If
                        ' The Double becomes text in the current culture; replacing the comma with
                        ' a dot turns 12,5 into the SQL literal 12.5. The same pattern is repeated
                        ' for every numeric column.
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr115, ",", ".") & ","

                        ' RECEITAS

                        dblVlrHdr116 = 0
                        ' All per-row accumulators are reset here so values from the previous
                        ' qualifying row cannot leak into this tuple.
                        dblVlrCons = 0
                        VlrAmpliacao = 0
                        dblVlrHdr117 = 0
                        dblVlrHdr118 = 0
                        dblVlrHdr11073 = 0
                        dblVlrHdr11072 = 0

                        ' For "A" codes, column 116 gathers the consumption item with the fixed
                        ' items and several other charges. Items 0302120010 and 0302120011 feed
                        ' the separate column written after it.
                        If Left(strCodigoSt, 1) = "A" Then

                            sVlrFixoHdr201 = 0
                            sVlrFixoHdr301 = 0

                            sVlrFixoHdr201 = BuscaVlrItem(preNumdoc, "0302020010") + BuscaVlrItem(preNumdoc, "0302020060") ' Licença e Autorisação
                            sVlrFixoHdr301 = BuscaVlrItem(preNumdoc, "0302020011") + BuscaVlrItem(preNumdoc, "0302020061") ' Licença e Autorisação

                            dblVlrHdr11073 = BuscaVlrItem(preNumdoc, "0302120010")
                            dblVlrHdr11072 = BuscaVlrItem(preNumdoc, "0302120011")

                            dblVlrHdr116 = BuscaVlrItem(preNumdoc, "0302020009") 'consumo
                            dblVlrHdr118 = BuscaVlrItem(preNumdoc, "0302120009")
                            dblVlrHdr116 = dblVlrHdr116 + sVlrFixoHdr201
                            dblVlrHdr116 = dblVlrHdr116 + sVlrFixoHdr301
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020015") 'Reg. de Tempo Integral
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020021") 'Carga Intermitente - CI
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020023") 'Assinatura Serv. de Telecomunicação
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020018") ' Des. de 5ª e 6 ª Feiras
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020022") ' Carga Intermitente - CF
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020026") ' outros fixos
                            ' The six amplification, interconnection and provisional-installation
                            ' items go to column 117 only when the row has no SEFAZ agreement.
                            If intConvSefaz = 0 Then

                                dblVlrHdr117 = BuscaVlrItem(preNumdoc, "0302020994") ' nova ampliação medidor
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302020993") ' nova taxa de locação ampliação
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022010") ' interligação medidor
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022110") ' interligação taxa locação
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022011") ' Instalações Provisórias medidor
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022111") ' Instalações Provisórias taxa locação
                            End If

                        Else
                            ' modalidade tarifária
                            sValor140 = BuscaVlrItem(preNumdoc, "030302009") ' demanda
                            sValor150 = BuscaVlrItem(preNumdoc, "030402009")
                            sValor260 = BuscaVlrItem(preNumdoc, "030412009")
                            dblVlrCons = BuscaVlrItem(preNumdoc, "030202009") + BuscaVlrItem(preNumdoc, "030202019") + BuscaVlrItem(preNumdoc, "030202029") + BuscaVlrItem(preNumdoc, "030202039")
                            dblVlrHdr118 = BuscaVlrItem(preNumdoc, "030212009") + BuscaVlrItem(preNumdoc, "0302120190") + BuscaVlrItem(preNumdoc, "0302120290") + BuscaVlrItem(preNumdoc, "0302120390")
                            If intConvSefaz = 0 Then
                                dblVlrHdr117 = BuscaVlrItem(preNumdoc, "0302020994") ' nova ampliação medidor
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302020993") ' nova taxa de locação ampliação
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022010") ' interligação medidor
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022110") ' interligação taxa locação
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022011") ' Instalações Provisórias medidor
                                dblVlrHdr117 = dblVlrHdr117 + BuscaVlrItem(preNumdoc, "0302022111") ' Instalações Provisórias taxa locação
                            Else
                                ' This uses the Short parameter aintSomenteMicroGeradoras, not the
                                ' Boolean ablnSomenteMicroGeradoras used in the query filter.
                                ' Agreement rows only take the two amplification items when it is
                                ' 1.
                                If aintSomenteMicroGeradoras = 1 Then
                                    VlrAmpliacao = BuscaVlrItem(preNumdoc, "0302020994") ' nova ampliação medidor
                                    VlrAmpliacao = VlrAmpliacao + BuscaVlrItem(preNumdoc, "0302020993") ' nova taxa de locação ampliação
                                End If
                            End If

                            ' Without a direct amplification value, it is derived as consumption
                            ' minus (140 + 150), plus 118 minus 260 when that difference is
                            ' positive. For example, consumption 100, 140 = 30, 150 = 20 gives 50,
                            ' then 118 = 10 and 260 = 4 give 56. Consumption 40 leaves -10 with no
                            ' further additions.
                            If VlrAmpliacao = 0 Then
                                If sValor140 + sValor150 > 0 Then
                                    VlrAmpliacao = dblVlrCons - (sValor140 + sValor150)
                                    If dblVlrCons - (sValor140 + sValor150) > 0 Then VlrAmpliacao = VlrAmpliacao + dblVlrHdr118 - sValor260
                                End If
                            End If
                            ' Outside micro-generation mode, any reference month from 201601 on
                            ' zeroes the amplification. The string is converted to a number for
                            ' the comparison, so 201512 keeps the value and 201601 clears it.
                            If aintSomenteMicroGeradoras = 0 Then
                                If intMesAnoRef >= "201601" Then
                                    VlrAmpliacao = 0
                                End If
                            End If
                            dblVlrHdr116 = dblVlrHdr116 + dblVlrCons
                        End If
                        ' For "AL", two items are added and the 0302020051 to 0302020058 items are
                        ' subtracted, except those ending in 4 or 8, which are added. The item
                        ' loop below applies the same sign rule.
                        If Left(strCodigoSt, 2) = "AL" Then

                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302060021")
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302060025")

                            dblVlrHdr116 = dblVlrHdr116 - BuscaVlrItem(preNumdoc, "0302020051")
                            dblVlrHdr116 = dblVlrHdr116 - BuscaVlrItem(preNumdoc, "0302020052")
                            dblVlrHdr116 = dblVlrHdr116 - BuscaVlrItem(preNumdoc, "0302020053")
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020054")
                            dblVlrHdr116 = dblVlrHdr116 - BuscaVlrItem(preNumdoc, "0302020055")
                            dblVlrHdr116 = dblVlrHdr116 - BuscaVlrItem(preNumdoc, "0302020056")
                            dblVlrHdr116 = dblVlrHdr116 - BuscaVlrItem(preNumdoc, "0302020057")
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302020058")

                        End If

                        If Left(strCodigoSt, 2) = "AV" Then
                            dblVlrHdr116 = dblVlrHdr116 + BuscaVlrItem(preNumdoc, "0302060023")
                        End If

                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr116, ",", ".") & ","

                        ' The two 1107x values are only set in the "A" branch, so for other codes
                        ' this column is just dblVlrHdr118.
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr11073 + dblVlrHdr11072 + dblVlrHdr118, ",", ".") & ","

                        dblVlrHdr113 = 0
                        dblVlrHdr113 = BuscaVlrItem(preNumdoc, "0302030009") + BuscaVlrItem(preNumdoc, "0302062009")
                        dblVlrHdr113 = dblVlrHdr113 + BuscaVlrItem(preNumdoc, "0302030010")

                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr113, ",", ".") & ","

                        dblVlrHdr114 = 0

                        ' Item 0302020012 enters column 114 only for codes starting with "A" or
                        ' "B"; the other items are added for every code.
                        If Left(strCodigoSt, 1) = "A" Then
                            dblVlrHdr114 = BuscaVlrItem(preNumdoc, "0302020012")
                        End If

                        dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302020031")
                        dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302020013")
                        dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302020014")
                        dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302020027")
                        dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302020028")
                        dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302990044")

                        If Left(strCodigoSt, 1) = "B" Then
                            dblVlrHdr114 = dblVlrHdr114 + BuscaVlrItem(preNumdoc, "0302020012")
                        End If
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr114, ",", ".") & ","

                        dblVlrHdr11071 = 0
                        dblVlrHdr11071 = BuscaVlrItem(preNumdoc, "0301000003") 'abono concessionária
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr11071, ",", ".") & ","

                        dblVlrFicms401 = 0
                        dblVlrFicms401 = BuscaVlrItem(preNumdoc, "0302990041")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrFicms401, ",", ".") & ","

                        ' The next columns each take one item, or the sum of an item pair, in the
                        ' fixed order the table expects.
                        dblVlrImposto10101 = 0
                        dblVlrImposto10101 = BuscaVlrItem(preNumdoc, "0302070002")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrImposto10101, ",", ".") & ","

                        dblVlrImposto10102 = 0
                        dblVlrImposto10102 = BuscaVlrItem(preNumdoc, "0302030006")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrImposto10102, ",", ".") & ","

                        dblVlrImposto10104 = 0
                        dblVlrImposto10104 = BuscaVlrItem(preNumdoc, "0302050004")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrImposto10104, ",", ".") & ","

                        dblVlrHdr219011 = 0
                        dblVlrHdr219011 = BuscaVlrItem(preNumdoc, "0302020029") + BuscaVlrItem(preNumdoc, "0302062029")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr219011, ",", ".") & ","

                        dblVlrHdr219012 = 0
                        dblVlrHdr219012 = BuscaVlrItem(preNumdoc, "0302020030") + BuscaVlrItem(preNumdoc, "0302062030")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr219012, ",", ".") & ","

                        dblVlrImposto200011 = 0
                        dblVlrImposto200011 = BuscaVlrItem(preNumdoc, "0302030012")
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrImposto200011, ",", ".") & ","

                        ' These loop accumulators are reset per row because the loop only adds to
                        ' them.
                        dblVlr9080 = 0
                        dblVlr9040 = 0
                        dblVlr9030 = 0
                        dblVlr9070 = 0
                        dblVlr9090 = 0
                        dblVlr0302020032 = 0
                        dblVlr0602020001 = 0
                        dblVlr0602020002 = 0
                        dblVlr0602020003 = 0
                        dblVlr0302020010 = 0
                        dblVlr0302020011 = 0
                        dblVlr0302020021 = 0
                        dblVlr0302020023 = 0
                        dblVlr0302020029 = 0
                        dblVlr0302020030 = 0

                        ' The bound is the character length of the item string, so BuscaCodItem
                        ' runs once per character position. It sets CodServ and VlrCodServ, which
                        ' are not declared in this method and are read right after the call.
                        For IndCodServ = 1 To Len(Trim(preNumdoc))
                            blnLista = False
                            BuscaCodItem(IndCodServ, preNumdoc)

                            ' Non-numeric values become 0. The dot is swapped for a comma before
                            ' the implicit conversion to Double, matching the comma-decimal
                            ' culture that the later Replace calls assume.
                            sValorItem = Replace(IIf(IsNumeric(VlrCodServ), VlrCodServ, 0), ".", ",")

                            ' Negative values are made positive, except for 9080-prefixed codes or
                            ' when the code is "AX". For example, -5 on a 9040 item becomes 5,
                            ' while -5 on a 9080 item stays -5.
                            If sValorItem < 0 And Mid(CodServ, 1, 4) <> "9080" And strCodigoSt <> "AX" Then sValorItem = sValorItem * (-1)

                            ' Each matching rule adds to its column and sets blnLista so the item
                            ' is also written to "_itens". Item 9070000088 is kept out of the 9070
                            ' total and counted under 9090 instead.
                            If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
                                dblVlr9040 = dblVlr9040 + sValorItem
                                blnLista = True
                            End If

                            If CodServ = "0302020032" Then
                                dblVlr0302020032 = dblVlr0302020032 + sValorItem
                                blnLista = True
                            End If

                            If Mid(CodServ, 1, 4) = "9080" Then
                                dblVlr9080 = dblVlr9080 + sValorItem
                                blnLista = True
                            End If

                            If Mid(CodServ, 1, 4) = "9030" Then
                                dblVlr9030 = dblVlr9030 + sValorItem
                                blnLista = True
                            End If

                            If Mid(CodServ, 1, 4) = "9070" And CodServ <> "9070000088" Then
                                dblVlr9070 = dblVlr9070 + sValorItem
                                blnLista = True
                            End If

                            If CodServ = "9070000088" Or Mid(CodServ, 1, 4) = "9090" Then
                                dblVlr9090 = dblVlr9090 + sValorItem
                                blnLista = True
                            End If

                            ' These codes are only written to "_itens", not summed into a header
                            ' column. Their value is forced negative unless the last digit is 4 or
                            ' 8, so a stored 3,20 on 0302020051 is written as -3.2.
                            If CodServ = "0302020051" Or CodServ = "0302020052" Or CodServ = "0302020053" Or CodServ = "0302020054" Or CodServ = "0302020055" Or CodServ = "0302020056" Or CodServ = "0302020057" Or CodServ = "0302020058" Then
                                If Right(CodServ, 1) <> 4 And Right(CodServ, 1) <> 8 Then
                                    If sValorItem > 0 Then sValorItem = sValorItem * (-1)
                                End If
                                blnLista = True
                            End If

                            ' Each time one of these codes is met, its own value and the matching
                            ' 0604 item are added again through BuscaVlrItem. If a code appears
                            ' twice, the total therefore doubles.
                            If CodServ = "0602020001" Or CodServ = "0602020002" Or CodServ = "0602020003" Then
                                If CodServ = "0602020001" Then
                                    dblVlr0602020001 = dblVlr0602020001 + BuscaVlrItem(preNumdoc, "0602020001") + BuscaVlrItem(preNumdoc, "0604020001")
                                ElseIf CodServ = "0602020002" Then
                                    dblVlr0602020002 = dblVlr0602020002 + BuscaVlrItem(preNumdoc, "0602020002") + BuscaVlrItem(preNumdoc, "0604020002")
                                ElseIf CodServ = "0602020003" Then
                                    dblVlr0602020003 = dblVlr0602020003 + BuscaVlrItem(preNumdoc, "0602020003") + BuscaVlrItem(preNumdoc, "0604020003")
                                End If
                                blnLista = True
                            End If

                            ' For class 5201, every item code met in the loop sets blnLista, so
                            ' all of that class's items are written to "_itens", not only the
                            ' listed codes.
                            If strClasse = 5201 Then
                                If CodServ = "0302020010" Then
                                    dblVlr0302020010 = sVlrFixoHdr201 + BuscaVlrItem(preNumdoc, "0302020010")
                                ElseIf CodServ = "0302020011" Then
                                    dblVlr0302020011 = sVlrFixoHdr301 + BuscaVlrItem(preNumdoc, "0302020011") + BuscaVlrItem(preNumdoc, "0302020008")
                                ElseIf CodServ = "0302020021" Then
                                    dblVlr0302020021 = dblVlr0302020021 + BuscaVlrItem(preNumdoc, "0302020021")
                                ElseIf CodServ = "0302020023" Then
                                    dblVlr0302020023 = dblVlr0302020023 + BuscaVlrItem(preNumdoc, "0302020023") + BuscaVlrItem(preNumdoc, "0302020015")
                                ElseIf CodServ = "0302020029" Then
                                    dblVlr0302020029 = dblVlr0302020029 + BuscaVlrItem(preNumdoc, "0302020029")
                                ElseIf CodServ = "0302020030" Then
                                    dblVlr0302020030 = dblVlr0302020030 + BuscaVlrItem(preNumdoc, "0302020030")
                                End If
                                blnLista = True
                            End If

                            ' Item rows are not batched: each flagged item runs its own INSERT
                            ' through Execute_2 immediately. Its columns are tipo, date, item code
                            ' and the signed value.
                            If blnLista Then
                                sqlStmFicha = "INSERT INTO " & astrTabela & "_itens VALUES ( "
                                sqlStmFicha = sqlStmFicha & sqlTipo & ","
                                If aintTipoRel = 1 Then
                                    sqlStmFicha = sqlStmFicha & "'" & Support.Format(dteData, "yyyy-MM-dd") & "',"
                                Else
                                    sqlStmFicha = sqlStmFicha & "'" & "0000-00-00" & "',"
                                End If
                                sqlStmFicha = sqlStmFicha & "'" & CodServ & "'," & Replace(sValorItem, ",", ".") & ")"
                                tempRecbtosItens.TABLE = sqlStmFicha
                                absQueryTempRecbtosItens.Execute_2(tempRecbtosItens)
                            End If

                        Next

                        ' The closing columns are, in order: 9040 total, 9080 plus 0302020032
                        ' minus 9070, 9030, 9090, the four values fetched before batching, the
                        ' three 0602 sums, amplification, column 117 and the net value, which
                        ' closes the tuple.
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr9040, ",", ".") & ","
                        ' For example, 9080 = 50, 0302020032 = 10 and 9070 = 15 give 45 in this
                        ' column.
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr9080 + dblVlr0302020032 - dblVlr9070, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr9030, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr9090, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr30208, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr30209, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrhdr302010, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr302011, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr0602020001, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr0602020002, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlr0602020003, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(VlrAmpliacao, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrHdr117, ",", ".") & ","
                        sqlStmFichaItens = sqlStmFichaItens & " " & Replace(dblVlrLiq, ",", ".") & ")"

                        ' Counted only after the tuple is closed, so the flush check at the start
                        ' of the next qualifying row sees complete tuples.
                        intPosItens = intPosItens + 1

                    End If

                    ' Advanced for every source row, including rows rejected by the overdue check,
                    ' so the bar tracks rows read rather than rows written.
                    BarraProgresso(aProgressBar, alblPerc, alblInfo, 1, 0, "")

                Next

                ' Writes the remaining tuples. With 650 qualifying rows, batches of 300 are
                ' flushed at rows 301 and 601, and the last 50 are flushed here.
                If intPosItens > 0 And Len(Trim(sqlStmFichaItens)) > 0 Then

                    tempRecbtos.TABLE = sqlStmFichaItens
                    absQueryTempRecbtos.Execute_2(tempRecbtos)

                End If

            End If

        Catch ex As Exception
            ' An exception raised mid-run skips the final flush, so up to 300 pending header
            ' tuples are not written. Item rows already executed are not undone by this method.
            Throw
        End Try

    End Sub

End Module
