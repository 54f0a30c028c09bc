' Stores and loads meter readings for the billing form. Grava_Leitura writes the form's current
' reading to the `leitura` table as an INSERT, an UPDATE, or a delete-and-reinsert, and the shared
' flag iblnExisteLeitura decides which. Carr_Leit_Anterior fills the Ant_* fields with the
' previous reading, taken from `leitura` or, failing that, from `uc_faturamento`. For time-of-use
' tariffs it also adds contracted-demand shortfalls from recent invoices into the two adjustment
' boxes. Both methods expect txtMesAno with the month in its first two characters and the year in
' its last four, and both use idblConsId and idblUnidId to pick the consumer and unit.
' FormataDataSql turns date text into the escaped literals that both methods put into their SQL.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a single SQL statement by string concatenation from the form's text boxes and runs it
    ''' through the repository. iblnExisteLeitura, together with ablnRegrava, decides whether the
    ''' statement updates the stored row or inserts a new one. Exceptions are passed on to the
    ''' caller, so the caller has to handle failures.
    ''' </summary>
    Private Sub Grava_Leitura(Optional ByVal ablnRegrava As Boolean = False)
        Dim stSql As String
        ' The entity carries the SQL text in QUERY_NAME. The repository runs it with Execute for
        ' the transaction commands and with Consultar for the data statements.
        Dim myEntidade = New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim myQuery = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim lblnTransacao As Boolean = False

        Try
            ' A re-save of an existing reading deletes the row matched by consumer, unit, billing
            ' date and month, then inserts it again, both in one transaction: a failed insert rolls
            ' the delete back. The flag is cleared so that no WHERE clause is added to the INSERT.
            If (ablnRegrava And iblnExisteLeitura) Then
                myEntidade.QUERY_NAME = "START TRANSACTION"
                myQuery.Execute(myEntidade)
                lblnTransacao = True

                stSql = ""
                ' This DELETE matches on consumer, unit, billing date and month. The UPDATE below
                ' matches only on consumer, unit and billing date, so the two statements may
                ' select different rows.
                stSql = stSql & "DELETE FROM `leitura` "
                stSql = stSql & "      WHERE `id_consumidor` = " & idblConsId & " "
                stSql = stSql & "        AND `id_unid` = " & idblUnidId & " "
                stSql = stSql & "        AND `dt_faturamento` = '" & FormataDataSql(Me.txtDt_Faturamento.Text) & "' "
                stSql = stSql & "        AND `mesano` = '" & Replace(Replace(Me.txtMesAno.Text, "\", "\\"), "'", "''") & "' "

                myEntidade.QUERY_NAME = stSql
                myQuery.Consultar(myEntidade)

                stSql = "INSERT INTO "
                iblnExisteLeitura = False
            Else
                If iblnExisteLeitura Then
                    stSql = "UPDATE "
                Else
                    stSql = "INSERT INTO "
                End If
            End If
            ' MySQL's "INSERT ... SET" form takes the same column list as "UPDATE ... SET", so one
            ' column list serves both verbs.
            stSql = stSql & " `leitura` SET "
            stSql = stSql & "mesano           = '" & Replace(Replace(Me.txtMesAno.Text, "\", "\\"), "'", "''") & "', "
            ' Rebuilds the month as a yyyymm integer, for example "03/2024" becomes "2024" & "03"
            ' = 202403. Text that does not yield digits there makes CInt throw before any SQL
            ' runs.
            stSql = stSql & "anomes           =  " & CInt(VB.Right(Me.txtMesAno.Text, 4) & VB.Left(Me.txtMesAno.Text, 2)) & ", "
            stSql = stSql & "dt_leit_atual    = '" & FormataDataSql(Me.txtDt_Leit_Atual.Text) & "', "
            stSql = stSql & "dt_leit_anterior = '" & FormataDataSql(Me.txtDt_Leit_Anterior.Text) & "', "
            stSql = stSql & "dt_faturamento   = '" & FormataDataSql(Me.txtDt_Faturamento.Text) & "', "
            stSql = stSql & "dt_vencto        = '" & FormataDataSql(Me.txtDt_Vencto.Text) & "', "
            ' The registration date comes from idteBase and not from a text box, so a re-save
            ' stores whatever idteBase holds at that moment.
            stSql = stSql & "dt_cadastro      = '" & VB6.Format(idteBase, "yyyy-MM-dd") & "', "
            stSql = stSql & "dt_apresenta     = '" & FormataDataSql(Me.txtDt_Apresenta.Text) & "', "
            stSql = stSql & "dt_prox_leit     = '" & FormataDataSql(Me.txtDt_Prox_Leit.Text) & "', "
            ' Tariff type 0 reads only the three txtLeit_* boxes and writes 0 to the off-peak,
            ' excess-demand and par_cat columns. The reverso columns are not listed in this
            ' branch: an INSERT leaves them at the table default and an UPDATE leaves the stored
            ' values as they are.
            If iintTipoTarifa = 0 Then
                ' Text that is not numeric becomes 0. CDbl is then turned back into a string in
                ' the current culture, and the comma is replaced by a dot for SQL. For example,
                ' "12,5" on a comma-decimal culture gives 12.5, then "12,5", then "12.5".
                stSql = stSql & "consumo_p        = " & Replace(CDbl(IIf(IsNumeric(Me.txtLeit_Consumo.Text), Me.txtLeit_Consumo.Text, 0)), ",", ".") & ", "
                stSql = stSql & "consumo_fp       = 0, "
                stSql = stSql & "demanda_p        = " & Replace(CDbl(IIf(IsNumeric(Me.txtLeit_Demanda.Text), Me.txtLeit_Demanda.Text, 0)), ",", ".") & ", "
                stSql = stSql & "demanda_fp       = 0, "
                stSql = stSql & "kvarh            = " & Replace(CDbl(IIf(IsNumeric(Me.txtLeit_Kvarh.Text), Me.txtLeit_Kvarh.Text, 0)), ",", ".") & ", "
                stSql = stSql & "kvarh_fp         = 0, "
                stSql = stSql & "dem_exc_ponta    = 0, "
                stSql = stSql & "dem_exc_fp       = 0, "
                stSql = stSql & "par_cat_mwh_medio = 0, "
                stSql = stSql & "par_cat_horas     = 0, "
            Else
                stSql = stSql & "consumo_p        = " & Replace(CDbl(IIf(IsNumeric(Me.txtConsumo_p.Text), Me.txtConsumo_p.Text, 0)), ",", ".") & ", "
                stSql = stSql & "consumo_fp       = " & Replace(CDbl(IIf(IsNumeric(Me.txtConsumo_FP.Text), Me.txtConsumo_FP.Text, 0)), ",", ".") & ", "
                stSql = stSql & "demanda_p        = " & Replace(CDbl(IIf(IsNumeric(Me.txtDemanda_p.Text), Me.txtDemanda_p.Text, 0)), ",", ".") & ", "
                stSql = stSql & "demanda_fp       = " & Replace(CDbl(IIf(IsNumeric(Me.txtDemanda_FP.Text), Me.txtDemanda_FP.Text, 0)), ",", ".") & ", "
                stSql = stSql & "kvarh            = " & Replace(CDbl(IIf(IsNumeric(Me.txtKvarh_P.Text), Me.txtKvarh_P.Text, 0)), ",", ".") & ", "
                stSql = stSql & "kvarh_fp         = " & Replace(CDbl(IIf(IsNumeric(Me.txtKvarh_FP.Text), Me.txtKvarh_FP.Text, 0)), ",", ".") & ", "
                stSql = stSql & "dem_exc_ponta    = " & Replace(CDbl(IIf(IsNumeric(Me.txtDem_Exc_Ponta.Text), Me.txtDem_Exc_Ponta.Text, 0)), ",", ".") & ", "
                stSql = stSql & "dem_exc_fp       = " & Replace(CDbl(IIf(IsNumeric(Me.txtDem_Exc_FP.Text), Me.txtDem_Exc_FP.Text, 0)), ",", ".") & ", "
                stSql = stSql & "par_cat_mwh_medio = " & Replace(CDbl(IIf(IsNumeric(Me.txtParCatMWhMedio.Text), Me.txtParCatMWhMedio.Text, 0)), ",", ".") & ", "
                stSql = stSql & "par_cat_horas     = " & Replace(CDbl(IIf(IsNumeric(Me.txtParCatHoras.Text), Me.txtParCatHoras.Text, 0)), ",", ".") & ", "
                stSql = stSql & "reverso_p        = " & Replace(CDbl(IIf(IsNumeric(Me.txtReverso_p.Text), Me.txtReverso_p.Text, 0)), ",", ".") & ", "
                stSql = stSql & "reverso_fp       = " & Replace(CDbl(IIf(IsNumeric(Me.txtReverso_fp.Text), Me.txtReverso_fp.Text, 0)), ",", ".") & ", "
                stSql = stSql & "reverso_res_p        = " & Replace(CDbl(IIf(IsNumeric(Me.txtReverso_Residuo_p.Text), Me.txtReverso_Residuo_p.Text, 0)), ",", ".") & ", "
                stSql = stSql & "reverso_res_fp       = " & Replace(CDbl(IIf(IsNumeric(Me.txtReverso_Residuo_fp.Text), Me.txtReverso_Residuo_fp.Text, 0)), ",", ".") & ", "
            End If
            stSql = stSql & "id_consumidor    = " & idblConsId & ", "
            stSql = stSql & "id_unid          = " & idblUnidId & ", "
            ' The zone, book and account boxes are joined with no separator, so "01", "002" and
            ' "0003" are stored as "010020003".
            stSql = stSql & "zlc              = '" & Replace(Replace(Me.txtZona.Text & Me.txtLivro.Text & Me.txtConta.Text, "\", "\\"), "'", "''") & "' "
            ' The WHERE clause is added only for an UPDATE. A re-save has already cleared the
            ' flag, so its INSERT gets no WHERE clause.
            If iblnExisteLeitura Then
                stSql = stSql & "WHERE id_consumidor  = " & idblConsId & " "
                stSql = stSql & "  AND id_unid        = " & idblUnidId & " "
                stSql = stSql & "  AND dt_faturamento = '" & FormataDataSql(Me.txtDt_Faturamento.Text) & "' "
            End If
            myEntidade.QUERY_NAME = stSql
            myQuery.Consultar(myEntidade)
            ' COMMIT is sent only when this call opened the transaction. A plain INSERT or UPDATE
            ' runs without explicit transaction control.
            If lblnTransacao Then
                myEntidade.QUERY_NAME = "COMMIT"
                myQuery.Execute(myEntidade)
            End If
            ' The flag is set only after the statement runs without an exception, so the next save
            ' becomes an UPDATE. A failure is passed on to the caller; a rolled-back re-save keeps
            ' the stored reading, so the flag is set back.
            iblnExisteLeitura = True
        Catch ex As Exception
            If lblnTransacao Then
                myEntidade.QUERY_NAME = "ROLLBACK"
                myQuery.Execute(myEntidade)
                iblnExisteLeitura = True
            End If
            ' Throw without an argument rethrows the same exception with its original stack, after
            ' any rollback has been sent.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads the previous reading into the Ant_* fields, preferring the newest earlier `leitura`
    ''' row and falling back to `uc_faturamento`. If neither query returns a row, the Ant_* fields
    ''' keep whatever values they already held. It can then add demand shortfalls into
    ''' nAjuste_Demanda_P and nAjuste_Demanda_FP, which this method never resets, and copy them to
    ''' the adjustment boxes. The default date Nothing formats as 0001-01-01, so a call without a
    ''' contract date sets no practical lower bound on invoice dates. Any exception ends the method
    ''' quietly, and fields set before the failure keep their new values.
    ''' </summary>
    Private Sub Carr_Leit_Anterior(Optional ByVal adteContratoDemanda As Date = Nothing, Optional ByVal adblDemandaContratadaPonta As Double = 0, Optional ByVal adblDemandaContratadaForaPonta As Double = 0)

        Dim stSql As String
        Dim nAnoMes As Integer
        Dim dblMaxKwp(3) As Double
        Dim dblMaxKwfp(3) As Double
        Dim ldblMaiorLeitura As Double
        Dim intLaco As Integer


        Dim myEntidade = New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim myQuery = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            Dim rsLeituraAnterior As DataTable
            Dim rsLeitura As DataTable

            ' The yyyymm integer orders months across years numerically, so 202312 < 202401 and
            ' "anomes <" finds earlier months correctly.
            nAnoMes = CInt(VB.Right(Me.txtMesAno.Text, 4) & VB.Left(Me.txtMesAno.Text, 2))
            ' Descending order with LIMIT 0, 1 returns at most the single newest reading from a
            ' month before the current one, so the loop below runs once at most.
            stSql = "SELECT *  " &
                  " FROM `leitura` " &
                  " WHERE id_consumidor = " & idblConsId & " " &
                  "   AND id_unid = " & idblUnidId & " " &
                  "   AND anomes < " & nAnoMes & " " &
                  "ORDER BY anomes DESC " &
                  " LIMIT 0, 1 "

            myEntidade.QUERY_NAME = stSql
            rsLeituraAnterior = myQuery.Consultar(myEntidade)

            If rsLeituraAnterior.Rows.Count <> 0 Then
                For Each rsLeituraAnteriorRow As DataRow In rsLeituraAnterior.Rows
                    ' IIf evaluates both branches, but only a DBNull column is replaced by 0. Any
                    ' other value is assigned through an implicit conversion to the field's type.
                    Ant_consumo_p = IIf(IsDBNull(rsLeituraAnteriorRow.Item("consumo_p")), 0, rsLeituraAnteriorRow.Item("consumo_p"))
                    Ant_consumo_fp = IIf(IsDBNull(rsLeituraAnteriorRow.Item("consumo_fp")), 0, rsLeituraAnteriorRow.Item("consumo_fp"))
                    Ant_demanda_p = IIf(IsDBNull(rsLeituraAnteriorRow.Item("demanda_p")), 0, rsLeituraAnteriorRow.Item("demanda_p"))
                    Ant_demanda_fp = IIf(IsDBNull(rsLeituraAnteriorRow.Item("demanda_fp")), 0, rsLeituraAnteriorRow.Item("demanda_fp"))
                    Ant_kvarh = IIf(IsDBNull(rsLeituraAnteriorRow.Item("kvarh")), 0, rsLeituraAnteriorRow.Item("kvarh"))
                    Ant_kvarh_fp = IIf(IsDBNull(rsLeituraAnteriorRow.Item("kvarh_fp")), 0, rsLeituraAnteriorRow.Item("kvarh_fp"))

                    Ant_demanda_ultra_p = IIf(IsDBNull(rsLeituraAnteriorRow.Item("demanda_ultra_p")), 0, rsLeituraAnteriorRow.Item("demanda_ultra_p"))
                    Ant_demanda_ultra_fp = IIf(IsDBNull(rsLeituraAnteriorRow.Item("demanda_ultra_fp")), 0, rsLeituraAnteriorRow.Item("demanda_ultra_fp"))
                    Ant_reverso_p = IIf(IsDBNull(rsLeituraAnteriorRow.Item("reverso_p")), 0, rsLeituraAnteriorRow.Item("reverso_p"))
                    Ant_reverso_fp = IIf(IsDBNull(rsLeituraAnteriorRow.Item("reverso_fp")), 0, rsLeituraAnteriorRow.Item("reverso_fp"))
                    ' Only this branch reports the month that was found. The fallback branch
                    ' leaves the status label unchanged.
                    lblStatus.Text = "Última leitura encontrada " & rsLeituraAnteriorRow.Item("mesano") : lblStatus.Refresh()
                Next
            Else

                ' `uc_faturamento` supplies only the last kWh readings and the reverse readings,
                ' so the demand and kvarh fields below are set to 0. If several rows match, the
                ' last row read wins.
                stSql = "SELECT ult_leit_kwh_p, ult_leit_kwh_fp,ultleit_reverso_p,ultleit_reverso_fp  " &
                      " FROM `uc_faturamento` " &
                      " WHERE cons_id = " & idblConsId & " " &
                      "   AND unid_id = " & idblUnidId & " "

                myEntidade.QUERY_NAME = stSql
                rsLeitura = myQuery.Consultar(myEntidade)

                If rsLeitura.Rows.Count <> 0 Then
                    For Each rsLeituraRow As DataRow In rsLeitura.Rows
                        Ant_consumo_p = IIf(IsDBNull(rsLeituraRow.Item("ult_leit_kwh_p")), 0, rsLeituraRow.Item("ult_leit_kwh_p"))
                        Ant_consumo_fp = IIf(IsDBNull(rsLeituraRow.Item("ult_leit_kwh_fp")), 0, rsLeituraRow.Item("ult_leit_kwh_fp"))
                        Ant_demanda_p = 0
                        Ant_demanda_fp = 0
                        Ant_kvarh = 0
                        Ant_demanda_ultra_p = 0
                        Ant_demanda_ultra_fp = 0
                        Ant_kvarh_fp = 0
                        Ant_reverso_p = IIf(IsDBNull(rsLeituraRow.Item("ultleit_reverso_p")), 0, rsLeituraRow.Item("ultleit_reverso_p"))
                        Ant_reverso_fp = IIf(IsDBNull(rsLeituraRow.Item("ultleit_reverso_fp")), 0, rsLeituraRow.Item("ultleit_reverso_fp"))

                    Next
                End If
            End If
            ' Processes pending window messages so the status label and the form repaint before
            ' the invoice query runs.
            Application.DoEvents()
            ' The demand adjustment runs only for time-of-use tariffs (type above 0) and only when
            ' the company sigla is not "PRITAVEX". Otherwise the adjustment text boxes are left
            ' untouched.
            If gstrEmpresa_Sigla <> "PRITAVEX" Then
                If iintTipoTarifa > 0 Then
                    ' buscavlritem pulls the two numeric items out of itensserv, and "+0" makes
                    ' MySQL return them as numbers. Only non-complementary invoices are used,
                    ' dated from the contract date to the current reading date and with a month up
                    ' to the current one. The newest 12 by reading date are taken. The dates are
                    ' in double-quoted literals, which is why FormataDataSql also doubles double
                    ' quotes.
                    stSql = "SELECT buscavlritem(itensserv,""0302010019"")+0 kwp," &
                          "        buscavlritem(itensserv,""0302010023"")+0 kwfp   " &
                          "FROM `nf` USE INDEX (keycons, keyunid) " &
                          " WHERE cons_id = " & idblConsId & " " &
                          "  AND unid_id = " & idblUnidId & " " &
                          "  AND CONCAT(RIGHT(mesano, 4), LEFT(mesano, 2)) <= " & nAnoMes & " " &
                          "  AND (dataleit <= """ & FormataDataSql(Me.txtDt_Leit_Atual.Text) & """ AND " &
                          "        dataleit >= """ & VB6.Format(adteContratoDemanda, "yyyy-MM-dd") & """)  " &
                          "  AND `fatura_complementar` = 0 " &
                          "ORDER BY dataleit DESC " &
                          " LIMIT 0, 12 "
                    myEntidade.QUERY_NAME = stSql
                    rsLeitura = myQuery.Consultar(myEntidade)

                    If rsLeitura.Rows.Count <> 0 Then
                        For Each rsLeituraRow As DataRow In rsLeitura.Rows
                            ' The peak value is ranked first; the off-peak value below goes
                            ' through the same three-slot ranking into dblMaxKwfp.
                            ldblMaiorLeitura = IIf(IsDBNull(rsLeituraRow.Item("kwp")), 0, rsLeituraRow.Item("kwp"))
                            ' A value lands in the first slot it exceeds, and the smaller values
                            ' move down one slot. For example, kwp values 100 then 120 leave slot 1
                            ' at 120 and slot 2 at 100. Index 0 of
                            ' each array is never used.
                            If ldblMaiorLeitura > dblMaxKwp(1) Then
                                dblMaxKwp(3) = dblMaxKwp(2)
                                dblMaxKwp(2) = dblMaxKwp(1)
                                dblMaxKwp(1) = ldblMaiorLeitura
                            Else
                                If ldblMaiorLeitura > dblMaxKwp(2) Then
                                    dblMaxKwp(3) = dblMaxKwp(2)
                                    dblMaxKwp(2) = ldblMaiorLeitura
                                Else
                                    If ldblMaiorLeitura > dblMaxKwp(3) Then
                                        dblMaxKwp(3) = ldblMaiorLeitura
                                    End If
                                End If
                            End If
                            ldblMaiorLeitura = IIf(IsDBNull(rsLeituraRow.Item("kwfp")), 0, rsLeituraRow.Item("kwfp"))
                            If ldblMaiorLeitura > dblMaxKwfp(1) Then
                                dblMaxKwfp(3) = dblMaxKwfp(2)
                                dblMaxKwfp(2) = dblMaxKwfp(1)
                                dblMaxKwfp(1) = ldblMaiorLeitura
                            Else
                                If ldblMaiorLeitura > dblMaxKwfp(2) Then
                                    dblMaxKwfp(3) = dblMaxKwfp(2)
                                    dblMaxKwfp(2) = ldblMaiorLeitura
                                Else
                                    If ldblMaiorLeitura > dblMaxKwfp(3) Then
                                        dblMaxKwfp(3) = ldblMaiorLeitura
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' For each of the three largest values, adds the amount by which the
                    ' contracted demand exceeds it, and skips empty (zero) slots. For example, a
                    ' contracted peak demand of 500 with top values 450, 480 and 0 adds 50 + 20 =
                    ' 70. Values at or above the contract add nothing.
                    intLaco = 1
                    Do
                        If dblMaxKwp(intLaco) <> 0 Then
                            If adblDemandaContratadaPonta > dblMaxKwp(intLaco) Then
                                nAjuste_Demanda_P += (adblDemandaContratadaPonta - dblMaxKwp(intLaco))
                            End If
                        End If
                        If dblMaxKwfp(intLaco) <> 0 Then
                            If adblDemandaContratadaForaPonta > dblMaxKwfp(intLaco) Then
                                nAjuste_Demanda_FP += (adblDemandaContratadaForaPonta - dblMaxKwfp(intLaco))
                            End If
                        End If
                        intLaco = intLaco + 1
                    Loop Until intLaco > 3
                    ' The Double totals are written into the text boxes through an implicit
                    ' conversion to string in the current culture.
                    Me.txtAjusteDemandaP.Text = nAjuste_Demanda_P
                    Me.txtAjusteDemandaFP.Text = nAjuste_Demanda_FP
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Formats the text as yyyy-MM-dd with VB6.Format. It then doubles backslashes, single quotes
    ''' and double quotes, so the result can sit inside either kind of quoted SQL literal. Text that
    ''' is not a recognizable date is not rejected here, and the formatted result is used as it
    ''' comes out.
    ''' </summary>
    Private Function FormataDataSql(ByVal texto As String) As String
        Return Replace(Replace(Replace(VB6.Format(texto, "yyyy-MM-dd"), "\", "\\"), "'", "''"), """", """""")
    End Function

End Class
