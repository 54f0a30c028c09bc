' Builds a per-invoice table of consumption amounts that fall after each invoice's reading date
' within a chosen month, and looks up account codes from the contas_rnf table. MontaTabela_Reverso
' loads the chosen month's invoices and deletes that month's rows from the table named by
' istrTabela_REVERSO. For each invoice it gathers item quantities from the invoice and its two
' most recent earlier invoices, then prorates them by days. It writes all rows with one multi-row
' INSERT. fRetornaConta selects an account column from a contas_rnf row chosen by the class
' prefix.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelRendaNaoFaturadaNovo
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns one of eight account columns, chosen by reversal flag, debit ("D") or other type,
    ''' and the associated flag. A null column gives "0", no matching row gives "", and an exception
    ''' shows a message and leaves the result Nothing. If several rows match, the loop overwrites
    ''' sRetorno each time, so the last row wins.
    ''' </summary>
    Private Function fRetornaConta(ByVal sclasse As String, sTipo As String, sAssociados As Boolean, bReversao As Boolean) As String
        Dim sConta As String
        Dim sRetorno As String

        Try

            sConta = ""

            ' Only the first character of the class picks the lookup key, with one exception for
            ' class 6. "6101" matches CLASSE prefix "61". "2300" (first digit 1, 2 or 3) matches
            ' prefix "0". "4100" matches prefix "4".
            If Mid(sclasse, 1, 1) = "6" Then
                sConta = "SELECT * FROM contas_rnf WHERE left(CLASSE,2) = '" & Mid(sclasse, 1, 2) & "'"
            ElseIf Mid(sclasse, 1, 1) = "3" Or Mid(sclasse, 1, 1) = "2" Or Mid(sclasse, 1, 1) = "1" Then
                sConta = "SELECT * FROM contas_rnf WHERE left(CLASSE,1) = '0'"
            Else
                sConta = "SELECT * FROM contas_rnf WHERE left(CLASSE,1) = '" & Mid(sclasse, 1, 1) & "'"
            End If

            objAtualizaBancoDados.QUERY_NAME = sConta
            ' dt is a form-level field shared with MontaTabela_Reverso, which also reuses it, so a
            ' call here replaces whatever rows it held.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    If bReversao Then
                        If sTipo = "D" Then
                            If sAssociados Then
                                sRetorno = IIf(IsDBNull(dr("conta_associados_debito_rev")), "0", dr("conta_associados_debito_rev"))
                            Else
                                sRetorno = IIf(IsDBNull(dr("conta_Nassociados_debito_rev")), "0", dr("conta_Nassociados_debito_rev"))
                            End If
                        Else
                            If sAssociados Then
                                sRetorno = IIf(IsDBNull(dr("conta_associados_credito_rev")), "0", dr("conta_associados_credito_rev"))
                            Else
                                sRetorno = IIf(IsDBNull(dr("conta_Nassociados_credito_rev")), "0", dr("conta_Nassociados_credito_rev"))
                            End If
                        End If
                    Else
                        If sTipo = "D" Then
                            If sAssociados Then
                                sRetorno = IIf(IsDBNull(dr("conta_associados_debito")), "0", dr("conta_associados_debito"))
                            Else
                                sRetorno = IIf(IsDBNull(dr("conta_Nassociados_debito")), "0", dr("conta_Nassociados_debito"))
                            End If
                        Else
                            If sAssociados Then
                                sRetorno = IIf(IsDBNull(dr("conta_associados_credito")), "0", dr("conta_associados_credito"))
                            Else
                                sRetorno = IIf(IsDBNull(dr("conta_Nassociados_credito")), "0", dr("conta_Nassociados_credito"))
                            End If
                        End If
                    End If
                Next dr
            Else
                sRetorno = ""
            End If

            fRetornaConta = sRetorno

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: fRetornaConta" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when it finishes, including when the month has no invoices and nothing is
    ''' deleted or inserted. It returns False after showing an error message. The astrTabela
    ''' argument is not read; the target table comes from istrTabela_REVERSO.
    ''' </summary>
    Private Function MontaTabela_Reverso(ByVal astrTabela As String) As Boolean
        Try
            Dim sQuery As String

            Dim dblCodNf As Double
            Dim intcodCons As Integer
            Dim intcod_unid As Integer

            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim strClasse As String
            Dim strNomeClasse As String

            Dim strTA As String

            Dim strAnoMes_Ref As String

            Dim dtpData_Leitura As Date, dtpdata_leit_ant As Date
            Dim shrQtdEstorno As Short, shrQtdDiasRef As Short, shrQtdDiasMes As Short

            Dim shrFatComp As Short
            Dim shrQtdRegistros As Short

            Dim strGrupo As String

            Dim strItens As String
            Dim strData As Object
            Dim dtsql As String

            Dim strValor As String
            Dim strValor1 As String

            Dim dblQtdKWH As Double
            Dim dblQtdKWH_FP As Double

            Dim dblQtd_KW As Double
            Dim dblQtd_KWU As Double

            Dim dblBandeira_kwh As Double
            Dim dblBandeira_kwh_fp As Double
            Dim dblBandeira_kw As Double

            Dim dblQtdKWH_Nao As Double
            Dim dblQtdKWH_FP_Nao As Double

            Dim dblQtd_KW_Nao As Double
            Dim dblQtd_KWU_Nao As Double

            Dim dblBandeira_kwh_Nao As Double
            Dim dblBandeira_kwh_fp_Nao As Double
            Dim dblBandeira_kw_Nao As Double

            Dim strNome As String
            Dim strNome_Sacado As String

            Dim strInsert As String
            Dim strInsert_aux As String

            Dim vlrkwh As Double

            Dim dtp As Date


            Cursor = Cursors.WaitCursor

            Dim dtpReferencia As Date
            Dim dtpReferenciaAnterior As Date

            dtpReferencia = Format(dtpMesAnoReverso.Value, "dd/MM/yyyy")

            ' Subtracting one OLE-automation day from the first day of the chosen month gives the
            ' last day of the previous month. A value in March yields the last day of February.
            ' Its yyyyMM form caps which earlier invoices are read below.
            dtpReferenciaAnterior = System.DateTime.FromOADate(DateSerial(Year(dtpMesAnoReverso.Value), Month(dtpMesAnoReverso.Value), 1).ToOADate - 1)

            Dim strRef As String
            ' Invoices are matched on the mesano column in MM/yyyy text form, the same layout that
            ' the CONCAT expression in the earlier-invoice query splits apart.
            strRef = Format(dtpMesAnoReverso.Value, "MM/yyyy")

            lblInfo.Text = " Buscando as faturas para gerar o Reverso, aguarde..."
            lblInfo.Refresh()

            '==========================================================================================================================================
            ' Buscar as faturas
            '==========================================================================================================================================

            sQuery = ""
            sQuery = sQuery & "SELECT * " & vbNewLine
            sQuery = sQuery & "  FROM `nf` " & vbNewLine
            sQuery = sQuery & "  INNER Join consum ON nf.cons_id = consum.consreg " & vbNewLine
            sQuery = sQuery & " WHERE `mesano` = '" & strRef & "' " & vbNewLine

            ' Unless the checkbox is ticked, classes 8000 to 8999 are excluded. This is a text
            ' comparison on codclas.
            If chkConsProp.CheckState = False Then
                sQuery = sQuery & "   AND (`codclas` NOT BETWEEN '8000' AND '8999') " & vbNewLine
            End If

            sQuery = sQuery & "   AND `grupo` IN("
            If chkGrupoA.CheckState = CheckState.Checked Then
                sQuery = sQuery & "'A'"
            End If
            If chkGrupoB.CheckState = CheckState.Checked Then
                ' A comma is added only when group A was already written, so both boxes give
                ' IN('A','B').
                sQuery = sQuery & IIf(chkGrupoA.CheckState = CheckState.Checked, ",", "") & "'B'"
            End If
            sQuery = sQuery & ")"

            If optAssociado.Checked Then
                sQuery = sQuery & " AND consum.matricula > 0  " & vbNewLine
                ' The form-level Associado field records the same choice the WHERE clause uses,
                ' and the loop below writes 'SIM' or 'NÃO' from the same radio button.
                Associado = 1
            Else
                sQuery = sQuery & " AND consum.matricula = 0  " & vbNewLine
                Associado = 0
            End If

            ' Invoices not flagged 'C' are kept, and 'C' invoices are kept only when datast is
            ' after the reference date.
            sQuery = sQuery & "   And (`flgst` <> 'C' OR ((`flgst`='C' AND `datast` > '" & Format(dtpReferencia, "yyyy-MM-dd") & "'))) " & vbNewLine
            sQuery = sQuery & MontaFiltroClasse()

            objAtualizaBancoDados.QUERY_NAME = sQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then

                ' APAGAR OS REGISTROS GERADOS
                sQuery = ""
                ' Existing rows for the month are removed before new rows are built, so running
                ' the method twice for one month does not duplicate rows. This happens only when
                ' at least one invoice was found.
                sQuery = "DELETE FROM `" & istrTabela_REVERSO & "` WHERE `anomes` = " & Format(dtpMesAnoReverso.Value, "yyyyMM") & " "

                objExecAtualizaBancoDados.QUERY_NAME = sQuery
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                shrQtdRegistros = 0

                strInsert = ""
                strInsert = strInsert & "INSERT INTO `" & istrTabela_REVERSO & "`("
                strInsert = strInsert & "`anomes`,`nome`, `numnf`, `zlc`, `associado`,`classe`, `nmclasse`, `qtd_dias_leit`, `qtd_dias_leit_nao`, "
                strInsert = strInsert & "`qtd_kwh`, `qtd_kwh_nao`, `vlr_kwh`, `vlr_kwh_nao`, `ban_kwh`, `ban_kwh_nao`, "
                strInsert = strInsert & "`qtd_kw` , `qtd_kw_nao` , `vlrkw`  , `vlr_kw_nao` , "
                strInsert = strInsert & "`qtd_kwu`, `qtd_kwu_nao`, `vlrkwu` , `vlr_kwu_nao`) VALUES "

                strInsert_aux = ""

                ' The progress bar is first sized with the invoice count and then advanced by one
                ' at the end of each invoice.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                For Each dr As DataRow In dt.Rows

                    ' These totals are reset per invoice because they are passed again to
                    ' PegaItens for the earlier invoices, and the results for one invoice must not
                    ' mix with the next.
                    dblQtdKWH = 0
                    dblQtdKWH_FP = 0

                    dblQtd_KW = 0
                    dblQtd_KWU = 0

                    dblBandeira_kwh_fp = 0
                    dblBandeira_kwh = 0
                    dblBandeira_kw = 0

                    shrQtdDiasRef = 0

                    strData = Now

                    dblCodNf = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                    shrFatComp = IIf(IsDBNull(dr("fatura_complementar")) = True, 0, dr("fatura_complementar"))

                    ' strClasse keeps the Format "0000" text, and strValor1 below stores the raw
                    ' codclas value.
                    strClasse = Format(IIf(IsDBNull(dr("codclas")) = True, "0", dr("codclas")), "0000")
                    strNomeClasse = GetNomeCLasse(strClasse)

                    'PEGANDO OS DADOS DO CLIENTE PARA BUSCAR NOME
                    intcodCons = IIf(IsDBNull(dr("cons_id")) = True, 0, dr("cons_id"))
                    intcod_unid = IIf(IsDBNull(dr("unid_id")) = True, 0, dr("unid_id"))

                    strZona = IIf(IsDBNull(dr("zona")) = True, "", dr("zona"))
                    strLivro = IIf(IsDBNull(dr("livro")) = True, "", dr("livro"))
                    strConta = IIf(IsDBNull(dr("conta")) = True, "", dr("conta"))
                    strGrupo = IIf(IsDBNull(dr("grupo")) = True, "B", dr("grupo"))
                    strTA = Mid(IIf(IsDBNull(dr("ta")) = True, "01B100", dr("ta")), 3, 2)

                    strNome = RetornaNomeConsumidor(strZona, strLivro, strConta, intcod_unid, intcodCons, strGrupo, "")

                    dtpData_Leitura = IIf(IsDBNull(dr("dataleit")) = True, "1900-01-01", dr("dataleit"))
                    dtpdata_leit_ant = IIf(IsDBNull(dr("dataleitant")) = True, "1900-01-01", dr("dataleitant"))

                    ' The estorno day count is the value UltimoDiaMes returns for the chosen month
                    ' minus the day of this invoice's reading. If that value is 31 and the reading
                    ' was on day 20, the count is 11.
                    shrQtdEstorno = UltimoDiaMes(Month(dtpMesAnoReverso.Value), Year(dtpMesAnoReverso.Value)) - DateAndTime.Day(dtpData_Leitura)

                    ' The reference day count starts with this invoice's reading interval. Each
                    ' earlier invoice found below adds its own interval.
                    shrQtdDiasRef = DateDiff(DateInterval.Day, dtpdata_leit_ant, dtpData_Leitura)
                    strItens = IIf(IsDBNull(dr("itensserv")) = True, "", dr("itensserv"))

                    strValor1 = IIf(IsDBNull(dr("codclas")) = True, 0, dr("codclas"))

                    dtp = IIf(IsDBNull(dr("datapag")) = True, strData, dr("datapag"))

                    Call PegaItens(strGrupo, strItens, dblQtdKWH, dblQtdKWH_FP, dblQtd_KW, dblQtd_KWU, dblBandeira_kwh, dblBandeira_kwh_fp, dblBandeira_kw, False)

                    sQuery = ""
                    sQuery = sQuery & "SELECT * " & vbNewLine
                    sQuery = sQuery & "  FROM `nf` " & vbNewLine
                    ' Earlier invoices are limited to reference months up to the previous month.
                    ' They must match on unit, consumer, group, zona, livro, conta and the
                    ' complementary-invoice flag, with fatura_final = 0 and flgmedfat other than
                    ' 'S'.
                    sQuery = sQuery & " WHERE `mesano_ref` <= " & Format(dtpReferenciaAnterior, "yyyyMM") & " " & vbNewLine
                    ' A cancelled earlier invoice is still counted when its datast falls after the
                    ' last day of its own mesano month. That day is built as yyyy-MM-last day from
                    ' the MM/yyyy text.
                    sQuery = sQuery & "   AND (`flgst` <> 'C' OR ((`flgst`='C' AND `datast` > CONCAT(RIGHT(`mesano`, 4),'-',LEFT(`mesano`, 2),'-',DAY(LAST_DAY(CONCAT(RIGHT(`mesano`,4),'-',LEFT(`mesano`,2),'-01'))))))) " & vbNewLine
                    sQuery = sQuery & "   AND `unid_id` = " & intcod_unid & " " & vbNewLine
                    sQuery = sQuery & "   AND `cons_id` = " & intcodCons & " " & vbNewLine
                    sQuery = sQuery & "   AND `fatura_final` = 0 " & vbNewLine
                    sQuery = sQuery & "   AND `flgmedfat` <> 'S' " & vbNewLine
                    sQuery = sQuery & "   AND `grupo` = '" & strGrupo & "' " & vbNewLine
                    sQuery = sQuery & "   AND `zona` = '" & strZona & "' " & vbNewLine
                    sQuery = sQuery & "   AND `livro` = '" & strLivro & "' " & vbNewLine
                    sQuery = sQuery & "   AND `conta` = '" & strConta & "' " & vbNewLine
                    sQuery = sQuery & "   AND `fatura_complementar` = " & shrFatComp
                    ' Descending order with LIMIT 0, 2 keeps at most the two most recent
                    ' qualifying invoices.
                    sQuery = sQuery & "   ORDER BY `mesano_ref` DESC LIMIT 0, 2 "

                    objAtualizaBancoDados.QUERY_NAME = sQuery
                    ' dt1 is form-level state that is overwritten for every invoice in the outer
                    ' loop.
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt1.Rows.Count > 0 Then
                        For Each dr1 As DataRow In dt1.Rows
                            strItens = IIf(IsDBNull(dr1("itensserv")) = True, "", dr1("itensserv"))

                            dtpData_Leitura = IIf(IsDBNull(dr1("dataleit")) = True, "1900-01-01", dr1("dataleit"))
                            dtpdata_leit_ant = IIf(IsDBNull(dr1("dataleitant")) = True, "1900-01-01", dr1("dataleitant"))

                            shrQtdDiasRef = shrQtdDiasRef + DateDiff(DateInterval.Day, dtpdata_leit_ant, dtpData_Leitura)

                            ' The same total variables from the current invoice are passed again,
                            ' so the earlier invoices' items go through the same accumulators that
                            ' were reset at the top of the loop.
                            Call PegaItens(strGrupo, strItens, dblQtdKWH, dblQtdKWH_FP, dblQtd_KW, dblQtd_KWU, dblBandeira_kwh, dblBandeira_kwh_fp, dblBandeira_kw, False)
                        Next dr1
                    End If

                    ' Each total is turned into a daily rate over the reference days and
                    ' multiplied by the estorno days, then rounded to two places. 300 kWh over 30
                    ' reference days with 11 estorno days gives 300 / 30 * 11 = 110.
                    dblQtdKWH_Nao = Arredondar(dblQtdKWH / shrQtdDiasRef * shrQtdEstorno, 2)
                    dblQtdKWH_FP_Nao = Arredondar(dblQtdKWH_FP / shrQtdDiasRef * shrQtdEstorno, 2)

                    dblQtd_KW_Nao = Arredondar(dblQtd_KW / shrQtdDiasRef * shrQtdEstorno, 2)
                    dblQtd_KWU_Nao = Arredondar(dblQtd_KWU / shrQtdDiasRef * shrQtdEstorno, 2)

                    dblBandeira_kwh_Nao = Arredondar(dblBandeira_kwh / shrQtdDiasRef * shrQtdEstorno, 2)

                    dblBandeira_kwh_fp_Nao = Arredondar(dblBandeira_kwh_fp / shrQtdDiasRef * shrQtdEstorno, 2)

                    dblBandeira_kw_Nao = Arredondar(dblBandeira_kw / shrQtdDiasRef * shrQtdEstorno, 2)

                    ' The VALUES tuple is positional: the 23 values here go to the 23 columns
                    ' listed in strInsert in order, so any column change must change both lists
                    ' the same way.
                    strInsert_aux = strInsert_aux & "(" & Format(dtpMesAnoReverso.Value, "yyyyMM") & ","
                    ' Apostrophes in the name are backslash-escaped so they do not end the quoted
                    ' SQL string.
                    strInsert_aux = strInsert_aux & "'" & Replace(strNome, "'", "\'") & "',"
                    strInsert_aux = strInsert_aux & dblCodNf & ","
                    ' Zona, livro and conta are joined with dots into the single zlc column.
                    strInsert_aux = strInsert_aux & "'" & strZona & "." & strLivro & "." & strConta & "',"
                    If optAssociado.Checked Then
                        strInsert_aux = strInsert_aux & "'SIM', "
                    Else
                        strInsert_aux = strInsert_aux & "'NÃO', "
                    End If
                    strInsert_aux = strInsert_aux & "'" & strClasse & "', "
                    strInsert_aux = strInsert_aux & "'" & Replace(strNomeClasse, "'", "\'") & "',"
                    strInsert_aux = strInsert_aux & shrQtdDiasRef & ","
                    strInsert_aux = strInsert_aux & shrQtdEstorno & ","
                    ' Doubles are turned into text using the current culture, which may use a
                    ' comma as the decimal separator. Replacing the comma with a dot makes 12,5
                    ' into the SQL literal 12.5.
                    strInsert_aux = strInsert_aux & Replace(dblQtdKWH, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtdKWH_Nao, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtdKWH_FP, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtdKWH_FP_Nao, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtd_KW, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtd_KW_Nao, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtd_KWU, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblQtd_KWU_Nao, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblBandeira_kwh, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblBandeira_kwh_Nao, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblBandeira_kwh_fp, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblBandeira_kwh_fp_Nao, ",", ".") & ","
                    strInsert_aux = strInsert_aux & Replace(dblBandeira_kw, ",", ".") & ","
                    ' Every tuple ends with a comma, and the trailing one is cut off before
                    ' execution.
                    strInsert_aux = strInsert_aux & Replace(dblBandeira_kw_Nao, ",", ".") & "),"

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next dr

                If Len(strInsert_aux) > 0 Then
                    ' Strings.Left drops only the last character, the final comma, so all invoices
                    ' are inserted with a single statement.
                    objExecAtualizaBancoDados.QUERY_NAME = strInsert & Strings.Left(strInsert_aux, Len(strInsert_aux) - 1)
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If

            End If

            ' The cursor is restored here on success only. The Catch branch below shows a message
            ' box and returns False.
            Cursor = Cursors.Default
            MontaTabela_Reverso = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: MontaTabela_Reverso" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MontaTabela_Reverso = False
        End Try
    End Function
End Class
