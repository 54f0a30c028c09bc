' Rebuilds two report staging tables for the month chosen in dtpMesAno. Both staging tables are
' emptied first. Then the month's detail rows and its totals rows are read from the source tables
' and copied, one INSERT per row, into the staging table and its "_total" companion. NULL columns
' become "0", and every value goes through EscapaLiteral before it is joined into the SQL text.
' The form's progress bar and info label are updated as each phase runs, and the Boolean-like
' result tells the caller whether the whole copy finished.
Option Strict Off
Option Explicit On
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True after both copies finish, or False after showing an error box; with no declared
    ''' return type the result is an Object holding that Boolean. Each INSERT runs on its own, so if
    ''' an exception is thrown part way, the rows already inserted stay in the staging tables.
    ''' </summary>
    Private Function sPopulaTabelaAux()

        ' Every column value is held as a String, so numeric source values reach the INSERTs as
        ' text and are quoted like any other literal.
        Dim strSQL, nomeCliente As String
        Dim anomes, numNota, ZLC, classe As String
        Dim nmclasse, qtdDiasLei, qtdDiasLeiNao As String
        Dim qtd_kwh, qtd_kwh_nao, vlr_kwh, vlr_kwh_nao As String
        Dim ban_kwh, ban_kwh_nao, qtd_kw, qtd_kw_nao, vlrkw As String
        Dim vlr_kw_nao, qtd_kwu, qtd_kwu_nao, vlrkwu, vlr_kwu_nao As String
        Dim codclasse As String

        Try

            strSQL = ""

            ' Both staging tables are wiped in full, not just for the chosen month, so only one
            ' month's data is ever staged at a time.
            strSQL = "DELETE FROM `" & istrTabelaAUX & "`"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""

            strSQL = "DELETE FROM `" & istrTabelaAUX & "_total`"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""

            ' The month is formatted as six digits, year then two-digit month, and compared
            ' unquoted, so the match on `anomes` is numeric.
            strSQL = strSQL & "SELECT * FROM `" & istrTabela & "` WHERE `anomes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") & ""

            objAtualizaBancoDados.QUERY_NAME = strSQL
            ' The result goes into dt, which is not declared here, so the loop below reads
            ' whatever that shared variable holds after this query.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblInfo.Text = "Populando tabela auxiliar...para impressão do Relatório"
            lblInfo.Refresh()

            ' On an empty month the progress bar is left untouched and the code goes straight to
            ' the totals phase.
            If dt.Rows.Count > 0 Then

                ' The first progress call passes the row count; each per-row call below passes 1
                ' instead.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each dr As DataRow In dt.Rows
                    ' IIf evaluates both branches, and a NULL column yields the Integer 0, which
                    ' is stored as the text "0". A NULL `anomes` is therefore staged as '0'.
                    anomes = IIf(IsDBNull(dr.Item("anomes")) = True, 0, dr.Item("anomes"))

                    ' Apostrophes in the customer name are turned into spaces before escaping, so
                    ' the staged name never holds a quote. A NULL name becomes "0".
                    nomeCliente = Replace(IIf(IsDBNull(dr.Item("nome")) = True, 0, dr.Item("nome")), "'", " ")

                    numNota = IIf(IsDBNull(dr.Item("numnf")) = True, 0, dr.Item("numnf"))
                    ZLC = IIf(IsDBNull(dr.Item("zlc")) = True, 0, dr.Item("zlc"))

                    ' With Option Strict Off, the String is converted to Double for this
                    ' comparison. A value equal to that number is rewritten as plain whole-number
                    ' text before it is inserted.
                    If numNota = 1.016756E+06 Then
                        numNota = 1016756
                    End If

                    classe = IIf(IsDBNull(dr.Item("classe")) = True, 0, dr.Item("classe"))
                    nmclasse = IIf(IsDBNull(dr.Item("nmclasse")) = True, 0, dr.Item("nmclasse"))
                    qtdDiasLei = IIf(IsDBNull(dr.Item("qtd_dias_leit")) = True, 0, dr.Item("qtd_dias_leit"))
                    qtdDiasLeiNao = IIf(IsDBNull(dr.Item("qtd_dias_leit_nao")) = True, 0, dr.Item("qtd_dias_leit_nao"))
                    qtd_kwh = IIf(IsDBNull(dr.Item("qtd_kwh")) = True, 0, dr.Item("qtd_kwh"))
                    qtd_kwh_nao = IIf(IsDBNull(dr.Item("qtd_kwh_nao")) = True, 0, dr.Item("qtd_kwh_nao"))

                    vlr_kwh = IIf(IsDBNull(dr.Item("vlr_kwh")) = True, 0, dr.Item("vlr_kwh"))
                    vlr_kwh_nao = IIf(IsDBNull(dr.Item("vlr_kwh_nao")) = True, 0, dr.Item("vlr_kwh_nao"))

                    ban_kwh = IIf(IsDBNull(dr.Item("ban_kwh")) = True, 0, dr.Item("ban_kwh"))
                    ban_kwh_nao = IIf(IsDBNull(dr.Item("ban_kwh_nao")) = True, 0, dr.Item("ban_kwh_nao"))

                    qtd_kw = IIf(IsDBNull(dr.Item("qtd_kw")) = True, 0, dr.Item("qtd_kw"))
                    qtd_kw_nao = IIf(IsDBNull(dr.Item("qtd_kw_nao")) = True, 0, dr.Item("qtd_kw_nao"))
                    vlrkw = IIf(IsDBNull(dr.Item("vlrkw")) = True, 0, dr.Item("vlrkw"))
                    vlr_kw_nao = IIf(IsDBNull(dr.Item("vlr_kw_nao")) = True, 0, dr.Item("vlr_kw_nao"))

                    qtd_kwu = IIf(IsDBNull(dr.Item("qtd_kwu")) = True, 0, dr.Item("qtd_kwu"))
                    qtd_kwu_nao = IIf(IsDBNull(dr.Item("qtd_kwu_nao")) = True, 0, dr.Item("qtd_kwu_nao"))
                    vlrkwu = IIf(IsDBNull(dr.Item("vlrkwu")) = True, 0, dr.Item("vlrkwu"))
                    vlr_kwu_nao = IIf(IsDBNull(dr.Item("vlr_kwu_nao")) = True, 0, dr.Item("vlr_kwu_nao"))

                    strSQL = ""

                    ' Columns are listed explicitly, so the staging table may carry further
                    ' columns as long as they accept defaults.
                    strSQL = strSQL & "INSERT INTO `" & istrTabelaAUX & "`("
                    strSQL = strSQL & "`anomes`,`nome`, `numnf`, `zlc`, `classe`, `nmclasse`, `qtd_dias_leit`, `qtd_dias_leit_nao`, "
                    strSQL = strSQL & "`qtd_kwh`, `qtd_kwh_nao`, `vlr_kwh`, `vlr_kwh_nao`, `ban_kwh`, `ban_kwh_nao`, "
                    strSQL = strSQL & "`qtd_kw` , `qtd_kw_nao` , `vlrkw`  , `vlr_kw_nao` , "
                    strSQL = strSQL & "`qtd_kwu`, `qtd_kwu_nao`, `vlrkwu` , `vlr_kwu_nao`) VALUES ( "
                    ' Every value, numeric ones included, is written as a quoted literal. Several
                    ' literals built on the lines below keep a space before the closing quote, so
                    ' those staged values end with that space.
                    strSQL = strSQL & " '" & EscapaLiteral(anomes) & "','" & EscapaLiteral(nomeCliente) & "' , '" & EscapaLiteral(numNota) & "', '" & EscapaLiteral(ZLC) & "', '" & EscapaLiteral(classe) & "', '" & EscapaLiteral(nmclasse) & "', '" & EscapaLiteral(qtdDiasLei) & "', '" & EscapaLiteral(qtdDiasLeiNao) & "', "
                    strSQL = strSQL & "'" & EscapaLiteral(qtd_kwh) & "', '" & EscapaLiteral(qtd_kwh_nao) & " ', '" & EscapaLiteral(vlr_kwh) & "', '" & EscapaLiteral(vlr_kwh_nao) & " ', '" & EscapaLiteral(ban_kwh) & " ', '" & EscapaLiteral(ban_kwh_nao) & "', "
                    strSQL = strSQL & "'" & EscapaLiteral(qtd_kw) & "' , '" & EscapaLiteral(qtd_kw_nao) & " ' , '" & EscapaLiteral(vlrkw) & " '  , '" & EscapaLiteral(vlr_kw_nao) & " ' , "
                    strSQL = strSQL & "'" & EscapaLiteral(qtd_kwu) & "', '" & EscapaLiteral(qtd_kwu_nao) & " ', '" & EscapaLiteral(vlrkwu) & " ' , '" & EscapaLiteral(vlr_kwu_nao) & "')"

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' Called once for each inserted row, and only after its INSERT has succeeded.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next
            End If

            'populo a tabela de totais
            strSQL = ""

            ' Same month filter as the detail query, applied to the source table's "_total"
            ' companion.
            strSQL = strSQL & "SELECT * FROM `" & istrTabela & "_total` WHERE `anomes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") & ""

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblInfo.Text = "Populando tabela auxiliar com totais...para Impressão do Relatório"
            lblInfo.Refresh()

            ' As with the detail phase, no totals rows means no inserts and no progress-bar reset.
            If dt1.Rows.Count > 0 Then

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt1.Rows.Count, "")

                For Each dr As DataRow In dt1.Rows

                    ' The totals rows carry `codclasse` but no name, note number, zone or
                    ' reading-day fields, so only these sixteen columns are copied.
                    anomes = IIf(IsDBNull(dr.Item("anomes")) = True, 0, dr.Item("anomes"))

                    nmclasse = IIf(IsDBNull(dr.Item("nmclasse")) = True, 0, dr.Item("nmclasse"))
                    codclasse = IIf(IsDBNull(dr.Item("codclasse")) = True, 0, dr.Item("codclasse"))

                    qtd_kwh = IIf(IsDBNull(dr.Item("qtd_kwh")) = True, 0, dr.Item("qtd_kwh"))
                    qtd_kwh_nao = IIf(IsDBNull(dr.Item("qtd_kwh_nao")) = True, 0, dr.Item("qtd_kwh_nao"))

                    vlr_kwh = IIf(IsDBNull(dr.Item("vlr_kwh")) = True, 0, dr.Item("vlr_kwh"))
                    vlr_kwh_nao = IIf(IsDBNull(dr.Item("vlr_kwh_nao")) = True, 0, dr.Item("vlr_kwh_nao"))

                    ban_kwh = IIf(IsDBNull(dr.Item("ban_kwh")) = True, 0, dr.Item("ban_kwh"))
                    ban_kwh_nao = IIf(IsDBNull(dr.Item("ban_kwh_nao")) = True, 0, dr.Item("ban_kwh_nao"))

                    qtd_kw = IIf(IsDBNull(dr.Item("qtd_kw")) = True, 0, dr.Item("qtd_kw"))
                    qtd_kw_nao = IIf(IsDBNull(dr.Item("qtd_kw_nao")) = True, 0, dr.Item("qtd_kw_nao"))
                    vlrkw = IIf(IsDBNull(dr.Item("vlrkw")) = True, 0, dr.Item("vlrkw"))
                    vlr_kw_nao = IIf(IsDBNull(dr.Item("vlr_kw_nao")) = True, 0, dr.Item("vlr_kw_nao"))

                    qtd_kwu = IIf(IsDBNull(dr.Item("qtd_kwu")) = True, 0, dr.Item("qtd_kwu"))
                    qtd_kwu_nao = IIf(IsDBNull(dr.Item("qtd_kwu_nao")) = True, 0, dr.Item("qtd_kwu_nao"))
                    vlrkwu = IIf(IsDBNull(dr.Item("vlrkwu")) = True, 0, dr.Item("vlrkwu"))
                    vlr_kwu_nao = IIf(IsDBNull(dr.Item("vlr_kwu_nao")) = True, 0, dr.Item("vlr_kwu_nao"))

                    strSQL = ""

                    ' Target is the staging "_total" table, which was emptied at the start of this
                    ' routine.
                    strSQL = strSQL & "INSERT INTO `" & istrTabelaAUX & "_total` ("
                    strSQL = strSQL & "`anomes`, `nmclasse`, `codclasse`, "
                    strSQL = strSQL & "`qtd_kwh`, `qtd_kwh_nao`, `vlr_kwh`, `vlr_kwh_nao`, `ban_kwh`, `ban_kwh_nao`, "
                    strSQL = strSQL & "`qtd_kw` , `qtd_kw_nao` , `vlrkw`  , `vlr_kw_nao` , "
                    strSQL = strSQL & "`qtd_kwu`, `qtd_kwu_nao`, `vlrkwu` , `vlr_kwu_nao`) VALUES ( "
                    ' Values are escaped the same way as in the detail insert. `codclasse` is the
                    ' only column here that the detail insert does not have.
                    strSQL = strSQL & " '" & EscapaLiteral(anomes) & "', '" & EscapaLiteral(nmclasse) & "', '" & EscapaLiteral(codclasse) & "', "
                    strSQL = strSQL & "'" & EscapaLiteral(qtd_kwh) & "', '" & EscapaLiteral(qtd_kwh_nao) & " ', '" & EscapaLiteral(vlr_kwh) & "', '" & EscapaLiteral(vlr_kwh_nao) & " ', '" & EscapaLiteral(ban_kwh) & " ', '" & EscapaLiteral(ban_kwh_nao) & "', "
                    strSQL = strSQL & "'" & EscapaLiteral(qtd_kw) & "' , '" & EscapaLiteral(qtd_kw_nao) & " ' , '" & EscapaLiteral(vlrkw) & " '  , '" & EscapaLiteral(vlr_kw_nao) & " ' , "
                    strSQL = strSQL & "'" & EscapaLiteral(qtd_kwu) & "', '" & EscapaLiteral(qtd_kwu_nao) & " ', '" & EscapaLiteral(vlrkwu) & " ' , '" & EscapaLiteral(vlr_kwu_nao) & "')"

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

            End If

            ' Reached only when both deletes, both queries and every insert ran without an
            ' exception.
            sPopulaTabelaAux = True
        Catch ex As Exception
            ' Err.Description reflects the caught exception's message, so the dialog shows the
            ' failing step's error text together with this routine's name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: sPopulaTabelaAux" & "" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sPopulaTabelaAux = False
        End Try
    End Function

    ''' <summary>
    ''' Turns any value into text that can sit inside single quotes in the SQL built above. For
    ''' example, a value O'Ne\ becomes O''Ne\\.
    ''' </summary>
    Private Function EscapaLiteral(ByVal valor As Object) As String
        Dim texto As String = Convert.ToString(valor)
        If texto Is Nothing Then Return ""
        ' Backslashes are doubled as well as quotes, so a trailing backslash in a value cannot be
        ' read as escaping the closing quote under backslash-escaping SQL dialects.
        Return texto.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
