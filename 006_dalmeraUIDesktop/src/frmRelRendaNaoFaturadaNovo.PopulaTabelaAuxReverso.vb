' Rebuilds two auxiliary report tables for the month chosen in dtpMesAnoReverso, for the "reverso"
' report. Both auxiliary tables, the detail one and its "_total" companion, are emptied first.
' Then every source row of that month is copied across with one INSERT per row, first from the
' detail source table and then from its "_total" companion. Each column value is read as a string,
' a database null becomes 0, and the value is escaped with fEscapaSql and quoted. The routine
' shares the form's dt and dt1 fields, repository objects and progress controls, and it reports
' success through its True/False result.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a return type, so it returns Object holding True or False. It needs
    ''' istrTabela_REVERSO and istrTabelaAUX_REVERSO set beforehand, because both name the tables
    ''' used in every statement.
    ''' </summary>
    Private Function sPopulaTabelaAux_Reverso()
        Try
            Dim sSQL As String
            Dim sAnoMesFat As String

            Dim sClasse As String
            Dim sNmClasse As String

            Dim dtQtdDiaLeit As String
            Dim dtQtdDiaLeitNao As String


            Dim dbQtdKwh As String
            Dim dbQtdKwhNao As String

            Dim dbVlrKwh As String
            Dim dbVlrKwhNao As String

            Dim dbBandeiraKwh As String
            Dim dbBandeiraKwhNao As String

            Dim dbQtdKw As String
            Dim dbQtdKwNao As String

            Dim dbVlrKw As String
            Dim dbVlrKwNao As String

            Dim dbQtdKwu As String
            Dim dbQtdKwuNao As String

            Dim dbVlrKwu As String
            Dim dbVlrKwuNao As String


            Dim sNome As String
            Dim sNumNF As String
            Dim sZlc As String


            sSQL = ""
            ' The DELETE has no WHERE clause, so the auxiliary table keeps only this run's month.
            ' Running it before the inserts means a second run replaces rows instead of
            ' duplicating them.
            sSQL = "DELETE FROM `" & istrTabelaAUX_REVERSO & "`"

            objExecAtualizaBancoDados.QUERY_NAME = (sSQL & "")
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSQL = ""
            ' The companion totals table is named by appending "_total" to the same base name.
            sSQL = "DELETE FROM `" & istrTabelaAUX_REVERSO & "_total`"

            objExecAtualizaBancoDados.QUERY_NAME = (sSQL & "")
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSQL = ""

            sSQL = sSQL & "SELECT * FROM `" & istrTabela_REVERSO & "` WHERE "
            ' The filter value goes in unquoted as the six digits of year then month. Any day
            ' picked inside a month selects the same rows.
            sSQL = sSQL & "`anomes` = " & Support.Format(dtpMesAnoReverso.Value, "yyyyMM") & ""

            objAtualizaBancoDados.QUERY_NAME = (sSQL & "")
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblInfo.Text = "Populando tabela auxiliar...para impressão do Relatório"
            lblInfo.Refresh()

            If dt.Rows.Count > 0 Then

                ' The first call passes 0 and the row count before the loop. Later calls pass 1
                ' and 0 once per inserted row.
                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count, "")

                For Each row As DataRow In dt.Rows

                    ' IIf evaluates both branches before choosing. A null column yields the number
                    ' 0, which becomes the string "0" when assigned.
                    sAnoMesFat = IIf(IsDBNull(row.Item("anomes")), 0, row.Item("anomes"))
                    ' Apostrophes in the name become spaces before escaping, so a name never
                    ' reaches the INSERT with doubled quotes. A null name ends up as "0".
                    sNome = Replace(IIf(IsDBNull(row.Item("nome")), 0, row.Item("nome")), "'", " ")
                    sNumNF = IIf(IsDBNull(row.Item("numnf")), 0, row.Item("numnf"))
                    sZlc = IIf(IsDBNull(row.Item("zlc")), 0, row.Item("zlc"))

                    ' CDbl throws on a non-numeric numnf, which sends the whole run to the Catch.
                    ' A value numerically equal to this constant is rewritten in its plain digit
                    ' form.
                    If CDbl(sNumNF) = 1016756 Then sNumNF = CStr(1016756)

                    dbQtdKwh = IIf(IsDBNull(row.Item("qtd_kwh")), 0, row.Item("qtd_kwh"))
                    dbQtdKwhNao = IIf(IsDBNull(row.Item("qtd_kwh_nao")), 0, row.Item("qtd_kwh_nao"))

                    dbVlrKwh = IIf(IsDBNull(row.Item("vlr_kwh")), 0, row.Item("vlr_kwh"))
                    dbVlrKwhNao = IIf(IsDBNull(row.Item("vlr_kwh_nao")), 0, row.Item("vlr_kwh_nao"))

                    dbBandeiraKwh = IIf(IsDBNull(row.Item("ban_kwh")), 0, row.Item("ban_kwh"))
                    dbBandeiraKwhNao = IIf(IsDBNull(row.Item("ban_kwh_nao")), 0, row.Item("ban_kwh_nao"))

                    dbQtdKw = IIf(IsDBNull(row.Item("qtd_kw")), 0, row.Item("qtd_kw"))
                    dbQtdKwNao = IIf(IsDBNull(row.Item("qtd_kw_nao")), 0, row.Item("qtd_kw_nao"))

                    dbVlrKw = IIf(IsDBNull(row.Item("vlrkw")), 0, row.Item("vlrkw"))
                    dbVlrKwNao = IIf(IsDBNull(row.Item("vlr_kw_nao")), 0, row.Item("vlr_kw_nao"))

                    dbQtdKwu = IIf(IsDBNull(row.Item("qtd_kwu")), 0, row.Item("qtd_kwu"))
                    dbQtdKwuNao = IIf(IsDBNull(row.Item("qtd_kwu_nao")), 0, row.Item("qtd_kwu_nao"))

                    dbVlrKwu = IIf(IsDBNull(row.Item("vlrkwu")), 0, row.Item("vlrkwu"))
                    dbVlrKwuNao = IIf(IsDBNull(row.Item("vlr_kwu_nao")), 0, row.Item("vlr_kwu_nao"))


                    ' The detail table supplies the class code as "classe", while the totals pass
                    ' reads "codclasse".
                    sClasse = IIf(IsDBNull(row.Item("classe")), 0, row.Item("classe"))

                    sNmClasse = IIf(IsDBNull(row.Item("nmclasse")), 0, row.Item("nmclasse"))


                    dtQtdDiaLeit = IIf(IsDBNull(row.Item("qtd_dias_leit")), 0, row.Item("qtd_dias_leit"))
                    dtQtdDiaLeitNao = IIf(IsDBNull(row.Item("qtd_dias_leit_nao")), 0, row.Item("qtd_dias_leit_nao"))


                    sSQL = ""
                    ' The column list must stay in the same order as the values appended below.
                    ' Adding a field means changing both the list and the values.
                    sSQL = sSQL & "INSERT INTO `" & istrTabelaAUX_REVERSO & "`("
                    sSQL = sSQL & "`anomes`,`nome`, `numnf`, `zlc`, `classe`, `nmclasse`, `qtd_dias_leit`, `qtd_dias_leit_nao`, "
                    sSQL = sSQL & "`qtd_kwh`, `qtd_kwh_nao`, `vlr_kwh`, `vlr_kwh_nao`, `ban_kwh`, `ban_kwh_nao`, "
                    sSQL = sSQL & "`qtd_kw` , `qtd_kw_nao` , `vlrkw`  , `vlr_kw_nao` , "
                    sSQL = sSQL & "`qtd_kwu`, `qtd_kwu_nao`, `vlrkwu` , `vlr_kwu_nao`) VALUES ( "

                    ' Every value, numeric ones included, goes in as a quoted string literal, so
                    ' the database converts them to the column types.
                    sSQL = sSQL & " '" & fEscapaSql(sAnoMesFat) & "','" & fEscapaSql(sNome) & "' , " & "'" & fEscapaSql(sNumNF) & "', " & "'" & fEscapaSql(sZlc) & "', "
                    sSQL = sSQL & "'" & fEscapaSql(sClasse) & "', '" & fEscapaSql(sNmClasse) & "', "
                    sSQL = sSQL & "'" & fEscapaSql(dtQtdDiaLeit) & "', '" & fEscapaSql(dtQtdDiaLeitNao) & "', "


                    sSQL = sSQL & "'" & fEscapaSql(dbQtdKwh) & "', '" & fEscapaSql(dbQtdKwhNao) & " ', "
                    sSQL = sSQL & "'" & fEscapaSql(dbVlrKwh) & "', '" & fEscapaSql(dbVlrKwhNao) & " ', "
                    sSQL = sSQL & "'" & fEscapaSql(dbBandeiraKwh) & " ', '" & fEscapaSql(dbBandeiraKwhNao) & "', "

                    sSQL = sSQL & "'" & fEscapaSql(dbQtdKw) & "' , '" & fEscapaSql(dbQtdKwNao) & " ' , "
                    sSQL = sSQL & "'" & fEscapaSql(dbVlrKw) & " '  , '" & fEscapaSql(dbVlrKwNao) & " ' , "

                    sSQL = sSQL & "'" & fEscapaSql(dbQtdKwu) & "', " & "'" & fEscapaSql(dbQtdKwuNao) & " ', "
                    sSQL = sSQL & "'" & fEscapaSql(dbVlrKwu) & " ' , " & "'" & fEscapaSql(dbVlrKwuNao) & "')"


                    objExecAtualizaBancoDados.QUERY_NAME = (sSQL & "")
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' Advances the progress display by one row after each successful insert.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")

                Next

            End If

            sSQL = ""
            ' The totals pass runs even when the detail query returned no rows, using the same
            ' month filter.
            sSQL = sSQL & "SELECT * FROM `" & istrTabela_REVERSO & "_total` WHERE "
            sSQL = sSQL & "`anomes` = " & Support.Format(dtpMesAnoReverso.Value, "yyyyMM") & ""

            objAtualizaBancoDados.QUERY_NAME = (sSQL & "")
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblInfo.Text = "Populando tabela auxiliar com totais...para Impressão do Relatório"
            lblInfo.Refresh()

            ' With no totals rows for the month, the "_total" auxiliary table stays empty after
            ' the earlier DELETE.
            If dt1.Rows.Count > 0 Then

                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt1.Rows.Count, "")

                For Each row As DataRow In dt1.Rows

                    Dim sTotAnoMes As String
                    Dim sTotNmClasse As String
                    Dim sTotCodClasse As String

                    Dim sTotQtdKwh As String
                    Dim sTotQtdKwhNao As String
                    Dim sTotVlrKwh As String
                    Dim sTotVlrKwhNao As String
                    Dim sTotBanKwh As String
                    Dim sTotBanKwhNao As String

                    Dim sTotQtdKw As String
                    Dim sTotQtdKwNao As String
                    Dim sTotVlrKw As String
                    Dim sTotVlrKwNao As String
                    Dim sTotQtdKwu As String
                    Dim sTotQtdKwuNao As String

                    Dim sTotVlrKwu As String
                    Dim sTotVlrKwuNao As String


                    ' Each total row carries its own anomes, which is copied unchanged rather than
                    ' taken from the picker.
                    sTotAnoMes = IIf(IsDBNull(row.Item("anomes")), 0, row.Item("anomes"))
                    sTotNmClasse = IIf(IsDBNull(row.Item("nmclasse")), 0, row.Item("nmclasse"))
                    sTotCodClasse = IIf(IsDBNull(row.Item("codclasse")), 0, row.Item("codclasse"))

                    sTotQtdKwh = IIf(IsDBNull(row.Item("qtd_kwh")), 0, row.Item("qtd_kwh"))
                    sTotQtdKwhNao = IIf(IsDBNull(row.Item("qtd_kwh_nao")), 0, row.Item("qtd_kwh_nao"))

                    sTotVlrKwh = IIf(IsDBNull(row.Item("vlr_kwh")), 0, row.Item("vlr_kwh"))
                    sTotVlrKwhNao = IIf(IsDBNull(row.Item("vlr_kwh_nao")), 0, row.Item("vlr_kwh_nao"))

                    sTotBanKwh = IIf(IsDBNull(row.Item("ban_kwh")), 0, row.Item("ban_kwh"))
                    sTotBanKwhNao = IIf(IsDBNull(row.Item("ban_kwh_nao")), 0, row.Item("ban_kwh_nao"))

                    sTotQtdKw = IIf(IsDBNull(row.Item("qtd_kw")), 0, row.Item("qtd_kw"))
                    sTotQtdKwNao = IIf(IsDBNull(row.Item("qtd_kw_nao")), 0, row.Item("qtd_kw_nao"))

                    sTotVlrKw = IIf(IsDBNull(row.Item("vlrkw")), 0, row.Item("vlrkw"))
                    sTotVlrKwNao = IIf(IsDBNull(row.Item("vlr_kw_nao")), 0, row.Item("vlr_kw_nao"))

                    sTotQtdKwu = IIf(IsDBNull(row.Item("qtd_kwu")), 0, row.Item("qtd_kwu"))
                    sTotQtdKwuNao = IIf(IsDBNull(row.Item("qtd_kwu_nao")), 0, row.Item("qtd_kwu_nao"))

                    sTotVlrKwu = IIf(IsDBNull(row.Item("vlrkwu")), 0, row.Item("vlrkwu"))
                    sTotVlrKwuNao = IIf(IsDBNull(row.Item("vlr_kwu_nao")), 0, row.Item("vlr_kwu_nao"))


                    sSQL = ""
                    ' The totals table uses codclasse in place of the detail table's classe and
                    ' qtd_dias_leit fields.
                    sSQL = sSQL & "INSERT INTO `" & istrTabelaAUX_REVERSO & "_total` ("
                    sSQL = sSQL & "`anomes`, `nmclasse`, `codclasse`, "
                    sSQL = sSQL & "`qtd_kwh`, `qtd_kwh_nao`, `vlr_kwh`, `vlr_kwh_nao`, `ban_kwh`, `ban_kwh_nao`, "
                    sSQL = sSQL & "`qtd_kw` , `qtd_kw_nao` , `vlrkw`  , `vlr_kw_nao` , "
                    sSQL = sSQL & "`qtd_kwu`, `qtd_kwu_nao`, `vlrkwu` , `vlr_kwu_nao`) VALUES ( "

                    sSQL = sSQL & " '" & fEscapaSql(sTotAnoMes) & "', '" & fEscapaSql(sTotNmClasse) & "', '" & fEscapaSql(sTotCodClasse) & "', "
                    ' The six energy columns go in the same order as in the column list above,
                    ' each escaped and quoted.
                    sSQL = sSQL & "'" & fEscapaSql(sTotQtdKwh) & "', '" & fEscapaSql(sTotQtdKwhNao) & " ', '" & fEscapaSql(sTotVlrKwh) & "', '" & fEscapaSql(sTotVlrKwhNao) & " ', '" & fEscapaSql(sTotBanKwh) & " ', '" & fEscapaSql(sTotBanKwhNao) & "', "


                    sSQL = sSQL & "'" & fEscapaSql(sTotQtdKw) & "' , '" & fEscapaSql(sTotQtdKwNao) & " ' , "
                    sSQL = sSQL & "'" & fEscapaSql(sTotVlrKw) & " '  , '" & fEscapaSql(sTotVlrKwNao) & " ' , "

                    sSQL = sSQL & "'" & fEscapaSql(sTotQtdKwu) & "', " & "'" & fEscapaSql(sTotQtdKwuNao) & " ', "
                    sSQL = sSQL & "'" & fEscapaSql(sTotVlrKwu) & " ' , " & "'" & fEscapaSql(sTotVlrKwuNao) & "')"


                    objExecAtualizaBancoDados.QUERY_NAME = (sSQL & "")
                    ' The statements run one by one with no shared transaction. An exception
                    ' partway through leaves the tables cleared and holding only the rows inserted
                    ' before it.
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")

                Next

            End If
            ' True is returned only after both passes finish without an exception.
            sPopulaTabelaAux_Reverso = True
        Catch ex As Exception
            ' Inside a Catch, Err.Description carries the caught exception's message. The user
            ' sees it together with the routine name, and the function then returns False for the
            ' caller to check.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina" & ": " & "sPopulaTabelaAux_Reverso" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sPopulaTabelaAux_Reverso = False
        End Try

    End Function

    ''' <summary>
    ''' Doubles each backslash and each single quote so the value can sit inside a single-quoted SQL
    ''' literal. For example, a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function fEscapaSql(ByVal sValor As String) As String
        ' Nothing is returned unchanged. When concatenated with &, it contributes an empty string
        ' to the statement.
        If sValor Is Nothing Then Return sValor
        Return sValor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
